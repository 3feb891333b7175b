''' <summary>
''' Holds one log record in memory as 35 private fields, each behind a read/write property named
''' like the field without its prefix: ten Longs, five Strings, five Dates, fourteen Doubles and one
''' Boolean. No property validates, converts or links values, and every getter returns exactly what
''' its setter last stored. Callers therefore own all consistency between fields, such as date order
''' or matching totals.
''' </summary>
Public Class clsRTILog
Private Const mstr_MODULE_NAME As String = "clsRTILog"
''' <summary>
''' This and the other Long identifiers read 0 until set, and nothing here tells 0 apart from an
''' assigned value, so a reader seeing 0 cannot know whether it was ever written.
''' </summary>
Private mlngPKRTILog As Long
Private mlngFKCompany As Long
Private mlngFKDivision As Long
Private mlngFKDepartment As Long
Private mlngFKLocation As Long
Private mlngFKEmployee As Long
''' <summary>
''' Message type, status and error text are free Strings that start as Nothing, which Len treats as
''' length 0; no list of allowed values is enforced here.
''' </summary>
Private mstrRTIMessageType As String
''' <summary>
''' The Date fields start at Date.MinValue until assigned, so an unset creation, submission or
''' response time compares earlier than any real one.
''' </summary>
Private mdtmDateCreated As Date
Private mdtmDateSubmitted As Date
Private mdtmDateResponseReceived As Date
''' <summary>
''' StartPeriod and EndPeriod are independent Longs; nothing checks that the start is not greater
''' than the end.
''' </summary>
Private mlngStartPeriod As Long
Private mlngEndPeriod As Long
Private mstrStatus As String
Private mstrErrorMessage As String
''' <summary>
''' The correlation ID is stored and returned verbatim, with no trimming or case change.
''' </summary>
Private mstrRTICorrelationID As String
Private mlngFKLUPayFrequency As Long
''' <summary>
''' A single String that the class never splits or parses, so its format is decided entirely by the
''' code that writes it and must match the code that reads it.
''' </summary>
Private mstrPKsOfCompaniesWithSameTaxRef As String
''' <summary>
''' The FPSYTD, FPSTP and EPS amounts are Doubles stored without rounding, sign or range checks. A
''' value such as 0.1 is kept in binary form, so exact equality between summed amounts can miss by a
''' tiny fraction.
''' </summary>
Private mdblFPSYTDTax As Double
Private mdblFPSYTDStudentLoan As Double
Private mdblFPSYTDErNI As Double
Private mdblFPSYTDEeNI As Double
''' <summary>
''' FPSYTDLiability and FPSTPLiability are plain fields, not computed from the neighbouring amounts,
''' so changing FPSTPTax alone leaves FPSTPLiability as it was.
''' </summary>
Private mdblFPSYTDLiability As Double
Private mdblFPSTPTax As Double
Private mdblFPSTPStudentLoan As Double
Private mdblFPSTPErNI As Double
Private mdblFPSTPEeNI As Double
Private mdblFPSTPLiability As Double
Private mdblEPSCISDedn As Double
Private mdblEPSNICHol As Double
Private mdblEPSTotalRecovery As Double
Private mdblEPSTotalCompensation As Double
''' <summary>
''' The two inactivity dates are set separately, and no check keeps the from date on or before the
''' to date.
''' </summary>
Private mdtmInactivityFromDate As Date
Private mdtmInactivityToDate As Date
''' <summary>
''' Starts False until set.
''' </summary>
Private mblnDeclarationsSubmitted As Boolean
Private mlngFKRTILogPreviousYear As Long
''' <summary>
''' Every property follows one pattern: the getter assigns the field to the property name, which
''' Visual Basic returns, and the setter copies value into the field.
''' </summary>
Public Property PKRTILog() As Long
    Get
        PKRTILog = mlngPKRTILog
    End Get
    Set(value As Long)
        mlngPKRTILog = value
    End Set
End Property
Public Property FKCompany() As Long
    Get
        FKCompany = mlngFKCompany
    End Get
    Set(value As Long)
        mlngFKCompany = value
    End Set
End Property
Public Property FKDivision() As Long
    Get
        FKDivision = mlngFKDivision
    End Get
    Set(value As Long)
        mlngFKDivision = value
    End Set
End Property
Public Property FKDepartment() As Long
    Get
        FKDepartment = mlngFKDepartment
    End Get
    Set(value As Long)
        mlngFKDepartment = value
    End Set
End Property
Public Property FKLocation() As Long
    Get
        FKLocation = mlngFKLocation
    End Get
    Set(value As Long)
        mlngFKLocation = value
    End Set
End Property
Public Property FKEmployee() As Long
    Get
        FKEmployee = mlngFKEmployee
    End Get
    Set(value As Long)
        mlngFKEmployee = value
    End Set
End Property
Public Property RTIMessageType() As String
    Get
        RTIMessageType = mstrRTIMessageType
    End Get
    Set(value As String)
        mstrRTIMessageType = value
    End Set
End Property
''' <summary>
''' Dates keep both date and time parts as given; the setter does not strip the time.
''' </summary>
Public Property DateCreated() As Date
    Get
        DateCreated = mdtmDateCreated
    End Get
    Set(value As Date)
        mdtmDateCreated = value
    End Set
End Property
Public Property DateSubmitted() As Date
    Get
        DateSubmitted = mdtmDateSubmitted
    End Get
    Set(value As Date)
        mdtmDateSubmitted = value
    End Set
End Property
Public Property DateResponseReceived() As Date
    Get
        DateResponseReceived = mdtmDateResponseReceived
    End Get
    Set(value As Date)
        mdtmDateResponseReceived = value
    End Set
End Property
Public Property StartPeriod() As Long
    Get
        StartPeriod = mlngStartPeriod
    End Get
    Set(value As Long)
        mlngStartPeriod = value
    End Set
End Property
Public Property EndPeriod() As Long
    Get
        EndPeriod = mlngEndPeriod
    End Get
    Set(value As Long)
        mlngEndPeriod = value
    End Set
End Property
Public Property Status() As String
    Get
        Status = mstrStatus
    End Get
    Set(value As String)
        mstrStatus = value
    End Set
End Property
Public Property ErrorMessage() As String
    Get
        ErrorMessage = mstrErrorMessage
    End Get
    Set(value As String)
        mstrErrorMessage = value
    End Set
End Property
Public Property RTICorrelationID() As String
    Get
        RTICorrelationID = mstrRTICorrelationID
    End Get
    Set(value As String)
        mstrRTICorrelationID = value
    End Set
End Property
''' <summary>
''' A bare Long; no lookup or range of valid codes is applied here.
''' </summary>
Public Property FKLUPayFrequency() As Long
    Get
        FKLUPayFrequency = mlngFKLUPayFrequency
    End Get
    Set(value As Long)
        mlngFKLUPayFrequency = value
    End Set
End Property
Public Property PKsOfCompaniesWithSameTaxRef() As String
    Get
        PKsOfCompaniesWithSameTaxRef = mstrPKsOfCompaniesWithSameTaxRef
    End Get
    Set(value As String)
        mstrPKsOfCompaniesWithSameTaxRef = value
    End Set
End Property
Public Property FPSYTDTax() As Double
    Get
        FPSYTDTax = mdblFPSYTDTax
    End Get
    Set(value As Double)
        mdblFPSYTDTax = value
    End Set
End Property
Public Property FPSYTDStudentLoan() As Double
    Get
        FPSYTDStudentLoan = mdblFPSYTDStudentLoan
    End Get
    Set(value As Double)
        mdblFPSYTDStudentLoan = value
    End Set
End Property
Public Property FPSYTDErNI() As Double
    Get
        FPSYTDErNI = mdblFPSYTDErNI
    End Get
    Set(value As Double)
        mdblFPSYTDErNI = value
    End Set
End Property
Public Property FPSYTDEeNI() As Double
    Get
        FPSYTDEeNI = mdblFPSYTDEeNI
    End Get
    Set(value As Double)
        mdblFPSYTDEeNI = value
    End Set
End Property
Public Property FPSYTDLiability() As Double
    Get
        FPSYTDLiability = mdblFPSYTDLiability
    End Get
    Set(value As Double)
        mdblFPSYTDLiability = value
    End Set
End Property
Public Property FPSTPTax() As Double
    Get
        FPSTPTax = mdblFPSTPTax
    End Get
    Set(value As Double)
        mdblFPSTPTax = value
    End Set
End Property
Public Property FPSTPStudentLoan() As Double
    Get
        FPSTPStudentLoan = mdblFPSTPStudentLoan
    End Get
    Set(value As Double)
        mdblFPSTPStudentLoan = value
    End Set
End Property
Public Property FPSTPErNI() As Double
    Get
        FPSTPErNI = mdblFPSTPErNI
    End Get
    Set(value As Double)
        mdblFPSTPErNI = value
    End Set
End Property
Public Property FPSTPEeNI() As Double
    Get
        FPSTPEeNI = mdblFPSTPEeNI
    End Get
    Set(value As Double)
        mdblFPSTPEeNI = value
    End Set
End Property
Public Property FPSTPLiability() As Double
    Get
        FPSTPLiability = mdblFPSTPLiability
    End Get
    Set(value As Double)
        mdblFPSTPLiability = value
    End Set
End Property
Public Property EPSCISDedn() As Double
    Get
        EPSCISDedn = mdblEPSCISDedn
    End Get
    Set(value As Double)
        mdblEPSCISDedn = value
    End Set
End Property
Public Property EPSNICHol() As Double
    Get
        EPSNICHol = mdblEPSNICHol
    End Get
    Set(value As Double)
        mdblEPSNICHol = value
    End Set
End Property
Public Property EPSTotalRecovery() As Double
    Get
        EPSTotalRecovery = mdblEPSTotalRecovery
    End Get
    Set(value As Double)
        mdblEPSTotalRecovery = value
    End Set
End Property
Public Property EPSTotalCompensation() As Double
    Get
        EPSTotalCompensation = mdblEPSTotalCompensation
    End Get
    Set(value As Double)
        mdblEPSTotalCompensation = value
    End Set
End Property
Public Property InactivityFromDate() As Date
    Get
        InactivityFromDate = mdtmInactivityFromDate
    End Get
    Set(value As Date)
        mdtmInactivityFromDate = value
    End Set
End Property
Public Property InactivityToDate() As Date
    Get
        InactivityToDate = mdtmInactivityToDate
    End Get
    Set(value As Date)
        mdtmInactivityToDate = value
    End Set
End Property
Public Property DeclarationsSubmitted() As Boolean
    Get
        DeclarationsSubmitted = mblnDeclarationsSubmitted
    End Get
    Set(value As Boolean)
        mblnDeclarationsSubmitted = value
    End Set
End Property
Public Property FKRTILogPreviousYear() As Long
    Get
        FKRTILogPreviousYear = mlngFKRTILogPreviousYear
    End Get
    Set(value As Long)
        mlngFKRTILogPreviousYear = value
    End Set
End Property
End Class
