''' <summary>
''' Holds the values of one sickness record: sick and PIW date ranges, hours, SSP amount and its
''' not-due flag and reason, and counts of qualifying and waiting days, along with average weekly
''' earnings and a week total. Each sits in a private field behind a read-write property that stores
''' and returns it unchanged, with no checks and no field computed from another. clsPaySicks.Add
''' creates an instance at its defaults inside a Collection and returns it for the caller to fill.
''' </summary>
Public Class clsPaySick
    
    Private Const mstr_MODULE_NAME As String = "clsPaySick"
    
    Private mlngPKPaySick As Long
    
    Private mlngFKPay As Long
    
    Private mdtmSickStartDate As Date
    
    ''' <summary>
    ''' The sick end date is never compared with the sick start date, or with either PIW date, so
    ''' any combination of the four dates is stored as given.
    ''' </summary>
    Private mdtmSickEndDate As Date
    
    ''' <summary>
    ''' Hours are a Long, so only whole numbers are held. The value is 0 until set.
    ''' </summary>
    Private mlngSickHours As Long
    
    Private mdtmStartPIW As Date
    
    ''' <summary>
    ''' StartPIW and EndPIW are separate from the sick dates, and nothing here keeps the sick period
    ''' inside them.
    ''' </summary>
    Private mdtmEndPIW As Date
    
    ''' <summary>
    ''' The amount is a Double with no rounding applied. Setting SSPNotDue does not reset it to 0.
    ''' </summary>
    Private mdblSSPDue As Double
    
    Private mblnSSPNotDue As Boolean
    
    ''' <summary>
    ''' The reason stays Nothing unless assigned, whatever SSPNotDue holds.
    ''' </summary>
    Private mstrSSPNotDueReason As String
    
    Private mlngQualifyingDays As Long
    
    ''' <summary>
    ''' Average weekly earnings and the number of weeks are both Double and unrelated here. Neither
    ''' is recalculated when the other or SSPDue changes.
    ''' </summary>
    Private mdblAverageWeeklyEarnings As Double
    
    Private mdblTotalNumberOfWeeks As Double
    
    Private mlngWaitingDays As Long
    
    ''' <summary>
    ''' TotalWaitingDays is not a sum of WaitingDays. For example, assigning 3 to WaitingDays leaves
    ''' this at its previous value, 0 by default.
    ''' </summary>
    Private mlngTotalWaitingDays As Long
    
    ''' <summary>
    ''' clsPaySicks.Add never fills this, so it stays Nothing unless the caller sets it.
    ''' </summary>
    Private mstrID As String
    
    Public Property PKPaySick() As Long
        Get
            PKPaySick = mlngPKPaySick
        End Get
        Set(ByVal vlngPKPaySick As Long)
            mlngPKPaySick = vlngPKPaySick
        End Set
    End Property
    
    Public Property FKPay() As Long
        Get
            FKPay = mlngFKPay
        End Get
        Set(ByVal vlngFKPay As Long)
            mlngFKPay = vlngFKPay
        End Set
    End Property
    
    Public Property SickStartDate() As Date
        Get
            SickStartDate = mdtmSickStartDate
        End Get
        Set(ByVal vdtmSickStartDate As Date)
            mdtmSickStartDate = vdtmSickStartDate
        End Set
    End Property
    
    Public Property SickEndDate() As Date
        Get
            SickEndDate = mdtmSickEndDate
        End Get
        Set(ByVal vdtmSickEndDate As Date)
            mdtmSickEndDate = vdtmSickEndDate
        End Set
    End Property
    
    Public Property SickHours() As Long
        Get
            SickHours = mlngSickHours
        End Get
        Set(ByVal vlngSickHours As Long)
            mlngSickHours = vlngSickHours
        End Set
    End Property
    
    Public Property StartPIW() As Date
        Get
            StartPIW = mdtmStartPIW
        End Get
        Set(ByVal vdtmStartPIW As Date)
            mdtmStartPIW = vdtmStartPIW
        End Set
    End Property
    
    Public Property EndPIW() As Date
        Get
            EndPIW = mdtmEndPIW
        End Get
        Set(ByVal vdtmEndPIW As Date)
            mdtmEndPIW = vdtmEndPIW
        End Set
    End Property
    
    Public Property SSPDue() As Double
        Get
            SSPDue = mdblSSPDue
        End Get
        Set(ByVal vdblSSPDue As Double)
            mdblSSPDue = vdblSSPDue
        End Set
    End Property
    
    Public Property SSPNotDue() As Boolean
        Get
            SSPNotDue = mblnSSPNotDue
        End Get
        Set(ByVal vblnSSPNotDue As Boolean)
            mblnSSPNotDue = vblnSSPNotDue
        End Set
    End Property
    
    Public Property SSPNotDueReason() As String
        Get
            SSPNotDueReason = mstrSSPNotDueReason
        End Get
        Set(ByVal vstrSSPNotDueReason As String)
            mstrSSPNotDueReason = vstrSSPNotDueReason
        End Set
    End Property
    
    Public Property QualifyingDays() As Long
        Get
            QualifyingDays = mlngQualifyingDays
        End Get
        Set(ByVal vlngQualifyingDays As Long)
            mlngQualifyingDays = vlngQualifyingDays
        End Set
    End Property
    
    Public Property AverageWeeklyEarnings() As Double
        Get
            AverageWeeklyEarnings = mdblAverageWeeklyEarnings
        End Get
        Set(ByVal vdblAverageWeeklyEarnings As Double)
            mdblAverageWeeklyEarnings = vdblAverageWeeklyEarnings
        End Set
    End Property
    
    Public Property TotalNumberOfWeeks() As Double
        Get
            TotalNumberOfWeeks = mdblTotalNumberOfWeeks
        End Get
        Set(ByVal vdblTotalNumberOfWeeks As Double)
            mdblTotalNumberOfWeeks = vdblTotalNumberOfWeeks
        End Set
    End Property
    
    Public Property WaitingDays() As Long
        Get
            WaitingDays = mlngWaitingDays
        End Get
        Set(ByVal vlngWaitingDays As Long)
            mlngWaitingDays = vlngWaitingDays
        End Set
    End Property
    
    Public Property TotalWaitingDays() As Long
        Get
            TotalWaitingDays = mlngTotalWaitingDays
        End Get
        Set(ByVal vlngTotalWaitingDays As Long)
            mlngTotalWaitingDays = vlngTotalWaitingDays
        End Set
    End Property
    
    Public Property ID() As String
        Get
            ID = mstrID
        End Get
        Set(ByVal vstrID As String)
            mstrID = vstrID
        End Set
    End Property
End Class
