''' <summary>
''' Holds one row of an EPS payroll status report as private fields, each behind a read/write
''' property that returns or stores the value with no checks or conversion.
''' clsReportEPSPayrollStatuss.Add creates each instance with New, stores it in its Collection and
''' returns that same reference. As a result, properties set after Add change the item already held
''' by the collection. The class has no methods, events or shared state, and nothing in it validates
''' ranges, ties the year-to-date amounts to each other or follows the numeric keys to other
''' records.
''' </summary>
Public Class clsReportEPSPayrollStatus

    Private Const mstr_MODULE_NAME = "clsReportEPSPayrollStatus"

    ''' <summary>
    ''' Long is 64-bit and starts at 0. The collection's Add takes its text key separately, so
    ''' finding a row by this number needs it passed as the key when added, e.g. Add(CStr(42)) then
    ''' Item("42"); Item(42) would fetch the 42nd position instead.
    ''' </summary>
    Private mlngPKReportEPSPayrollStatus As Long
    Private mlngFKCompany As Long
    Private mlngFKUser As Long
    ''' <summary>
    ''' String fields start as Nothing, not an empty string. VB's Len and = treat Nothing like "",
    ''' but calling a String method such as Trim on it before a value is set throws.
    ''' </summary>
    Private mstrCompanyName As String
    Private mstrClientNumber As String
    ''' <summary>
    ''' Section and the status fields are free text: the setters accept any string, including
    ''' Nothing, and no fixed list of values is enforced.
    ''' </summary>
    Private mstrSection As String
    Private mstrEPSStatus As String
    ''' <summary>
    ''' Stored as any Long with no range check, so the default 0 or a value such as 13 is kept and
    ''' returned unchanged.
    ''' </summary>
    Private mlngMonth As Long
    ''' <summary>
    ''' Amounts are Double, a binary type: 0.1 + 0.2 reads back as 0.30000000000000004, so equality
    ''' tests on summed totals can see differences that vanish when rounded to two places.
    ''' </summary>
    Private mdblSSPRecoveryYTD As Double
    Private mdblSMPRecoveryYTD As Double
    Private mdblSMPCompYTD As Double
    Private mdblOSPPRecoveryYTD As Double
    Private mdblOSPPCompYTD As Double
    Private mdblASPPRecoveryYTD As Double
    Private mdblASPPCompYTD As Double
    Private mdblSAPRecoveryYTD As Double
    Private mdblSAPCompYTD As Double
    Private mdblCISDeductionsYTD As Double
    Private mdblNICHolidayYTD As Double
    Private mstrRTIStatus As String
    Private mstrRTISubmissionType As String
    ''' <summary>
    ''' Date is a value type, so until set this holds Date.MinValue (00:00 on 1 January of year 1),
    ''' never Nothing; a test for "no date" has to compare against that value.
    ''' </summary>
    Private mdtmEPSInactivityDate As Date
    Private mdblSHPPRecoveryYTD As Double
    Private mdblSHPPCompYTD As Double
    Private mlngFKReportEPSPayrollStatusPreviousYear As Long

    Public Property PKReportEPSPayrollStatus() As Long
        Get
            ' Each getter returns its field by assigning to the property name, VB's implicit
            ' return variable, so reading never changes state.
            PKReportEPSPayrollStatus = mlngPKReportEPSPayrollStatus
        End Get
        Set(ByVal Value As Long)
            ' Each setter copies Value straight into the field; the last assignment wins and
            ' nothing is signalled to the owning collection.
            mlngPKReportEPSPayrollStatus = Value
        End Set
    End Property

    Public Property FKCompany() As Long
        Get
            FKCompany = mlngFKCompany
        End Get
        Set(ByVal Value As Long)
            mlngFKCompany = Value
        End Set
    End Property

    Public Property FKUser() As Long
        Get
            FKUser = mlngFKUser
        End Get
        Set(ByVal Value As Long)
            mlngFKUser = Value
        End Set
    End Property

    Public Property CompanyName() As String
        Get
            CompanyName = mstrCompanyName
        End Get
        Set(ByVal Value As String)
            mstrCompanyName = Value
        End Set
    End Property

    Public Property ClientNumber() As String
        Get
            ClientNumber = mstrClientNumber
        End Get
        Set(ByVal Value As String)
            mstrClientNumber = Value
        End Set
    End Property

    Public Property Section() As String
        Get
            Section = mstrSection
        End Get
        Set(ByVal Value As String)
            mstrSection = Value
        End Set
    End Property

    Public Property EPSStatus() As String
        Get
            EPSStatus = mstrEPSStatus
        End Get
        Set(ByVal Value As String)
            mstrEPSStatus = Value
        End Set
    End Property

    Public Property Month() As Long
        Get
            Month = mlngMonth
        End Get
        Set(ByVal Value As Long)
            mlngMonth = Value
        End Set
    End Property

    Public Property SSPRecoveryYTD() As Double
        Get
            SSPRecoveryYTD = mdblSSPRecoveryYTD
        End Get
        Set(ByVal Value As Double)
            mdblSSPRecoveryYTD = Value
        End Set
    End Property

    Public Property SMPRecoveryYTD() As Double
        Get
            SMPRecoveryYTD = mdblSMPRecoveryYTD
        End Get
        Set(ByVal Value As Double)
            mdblSMPRecoveryYTD = Value
        End Set
    End Property

    Public Property SMPCompYTD() As Double
        Get
            SMPCompYTD = mdblSMPCompYTD
        End Get
        Set(ByVal Value As Double)
            mdblSMPCompYTD = Value
        End Set
    End Property

    Public Property OSPPRecoveryYTD() As Double
        Get
            OSPPRecoveryYTD = mdblOSPPRecoveryYTD
        End Get
        Set(ByVal Value As Double)
            mdblOSPPRecoveryYTD = Value
        End Set
    End Property

    Public Property OSPPCompYTD() As Double
        Get
            OSPPCompYTD = mdblOSPPCompYTD
        End Get
        Set(ByVal Value As Double)
            mdblOSPPCompYTD = Value
        End Set
    End Property

    Public Property ASPPRecoveryYTD() As Double
        Get
            ASPPRecoveryYTD = mdblASPPRecoveryYTD
        End Get
        Set(ByVal Value As Double)
            mdblASPPRecoveryYTD = Value
        End Set
    End Property

    Public Property ASPPCompYTD() As Double
        Get
            ASPPCompYTD = mdblASPPCompYTD
        End Get
        Set(ByVal Value As Double)
            mdblASPPCompYTD = Value
        End Set
    End Property

    Public Property SAPRecoveryYTD() As Double
        Get
            SAPRecoveryYTD = mdblSAPRecoveryYTD
        End Get
        Set(ByVal Value As Double)
            mdblSAPRecoveryYTD = Value
        End Set
    End Property

    Public Property SAPCompYTD() As Double
        Get
            SAPCompYTD = mdblSAPCompYTD
        End Get
        Set(ByVal Value As Double)
            mdblSAPCompYTD = Value
        End Set
    End Property

    Public Property CISDeductionsYTD() As Double
        Get
            CISDeductionsYTD = mdblCISDeductionsYTD
        End Get
        Set(ByVal Value As Double)
            mdblCISDeductionsYTD = Value
        End Set
    End Property

    Public Property NICHolidayYTD() As Double
        Get
            NICHolidayYTD = mdblNICHolidayYTD
        End Get
        Set(ByVal Value As Double)
            mdblNICHolidayYTD = Value
        End Set
    End Property

    Public Property RTIStatus() As String
        Get
            RTIStatus = mstrRTIStatus
        End Get
        Set(ByVal Value As String)
            mstrRTIStatus = Value
        End Set
    End Property

    Public Property RTISubmissionType() As String
        Get
            RTISubmissionType = mstrRTISubmissionType
        End Get
        Set(ByVal Value As String)
            mstrRTISubmissionType = Value
        End Set
    End Property

    Public Property EPSInactivityDate() As Date
        Get
            EPSInactivityDate = mdtmEPSInactivityDate
        End Get
        Set(ByVal Value As Date)
            mdtmEPSInactivityDate = Value
        End Set
    End Property

    Public Property SHPPRecoveryYTD() As Double
        Get
            SHPPRecoveryYTD = mdblSHPPRecoveryYTD
        End Get
        Set(ByVal Value As Double)
            mdblSHPPRecoveryYTD = Value
        End Set
    End Property

    Public Property SHPPCompYTD() As Double
        Get
            SHPPCompYTD = mdblSHPPCompYTD
        End Get
        Set(ByVal Value As Double)
            mdblSHPPCompYTD = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the number is kept: no earlier-year object is loaded or checked, and an explicit 0
    ''' cannot be told apart from the default.
    ''' </summary>
    Public Property FKReportEPSPayrollStatusPreviousYear() As Long
        Get
            FKReportEPSPayrollStatusPreviousYear = mlngFKReportEPSPayrollStatusPreviousYear
        End Get
        Set(ByVal Value As Long)
            mlngFKReportEPSPayrollStatusPreviousYear = Value
        End Set
    End Property

End Class
