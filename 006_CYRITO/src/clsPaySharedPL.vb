''' <summary>
''' Holds the values of one SharedPL record for a period in private fields, each exposed by a
''' read-write property that keeps and returns exactly what was assigned, with no validation or
''' derived values. clsPaySharedPLs.Add creates an instance with all fields at their defaults inside
''' its Collection and returns it. The caller then populates it through the properties.
''' </summary>
Public Class clsPaySharedPL
    
    Private Const mstr_MODULE_NAME As String = "clsPaySharedPL"
    
    Private mlngPKPaySharedPL As Long
    
    Private mlngFKPay As Long
    
    ''' <summary>
    ''' This is a second Long reference held alongside FKPay. Both are 0 until set, and no check is
    ''' made that either is nonzero.
    ''' </summary>
    Private mlngFKPartnerDetails As Long
    
    Private mdtmSharedPLThisPeriodStartDate As Date
    
    ''' <summary>
    ''' The period end is stored without comparing it to the period start, so a reversed range is
    ''' kept as given. Both dates hold the default Date value until assigned.
    ''' </summary>
    Private mdtmSharedPLThisPeriodEndDate As Date
    
    Private mdblSharedPLThisPeriodAmount As Double
    
    ''' <summary>
    ''' The flag is independent of SharedPLThisPeriodAmount and of the reason text. Setting it to
    ''' True neither zeroes the amount nor requires a reason.
    ''' </summary>
    Private mblnSharedPLNotDue As Boolean
    
    Private mstrSharedPLNotDueReason As String
    
    Private mdblBFSplitDaysTaken As Double
    
    ''' <summary>
    ''' No running total is kept. With BFSplitDaysTaken at 3 and this field set to 2, the record
    ''' holds 3 and 2, never 5, and any sum must be formed by the caller. Both are Double, so half
    ''' days survive.
    ''' </summary>
    Private mdblSplitDaysTakenThisPeriod As Double
    
    ''' <summary>
    ''' The week number is a Long with no range check. It stays 0 unless assigned.
    ''' </summary>
    Private mlngWeekNo As Long
    
    ''' <summary>
    ''' clsPaySharedPLs.Add does not set this, even when a key is supplied. It stays Nothing until a
    ''' caller assigns it.
    ''' </summary>
    Private mstrID As String
    
    Public Property PKPaySharedPL() As Long
        Get
            PKPaySharedPL = mlngPKPaySharedPL
        End Get
        Set(ByVal vlngPKPaySharedPL As Long)
            mlngPKPaySharedPL = vlngPKPaySharedPL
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
    
    Public Property FKPartnerDetails() As Long
        Get
            FKPartnerDetails = mlngFKPartnerDetails
        End Get
        Set(ByVal vlngFKPartnerDetails As Long)
            mlngFKPartnerDetails = vlngFKPartnerDetails
        End Set
    End Property
    
    Public Property SharedPLThisPeriodStartDate() As Date
        Get
            SharedPLThisPeriodStartDate = mdtmSharedPLThisPeriodStartDate
        End Get
        Set(ByVal vdtmSharedPLThisPeriodStartDate As Date)
            mdtmSharedPLThisPeriodStartDate = vdtmSharedPLThisPeriodStartDate
        End Set
    End Property
    
    Public Property SharedPLThisPeriodEndDate() As Date
        Get
            SharedPLThisPeriodEndDate = mdtmSharedPLThisPeriodEndDate
        End Get
        Set(ByVal vdtmSharedPLThisPeriodEndDate As Date)
            mdtmSharedPLThisPeriodEndDate = vdtmSharedPLThisPeriodEndDate
        End Set
    End Property
    
    Public Property SharedPLThisPeriodAmount() As Double
        Get
            SharedPLThisPeriodAmount = mdblSharedPLThisPeriodAmount
        End Get
        Set(ByVal vdblSharedPLThisPeriodAmount As Double)
            mdblSharedPLThisPeriodAmount = vdblSharedPLThisPeriodAmount
        End Set
    End Property
    
    Public Property SharedPLNotDue() As Boolean
        Get
            SharedPLNotDue = mblnSharedPLNotDue
        End Get
        Set(ByVal vblnSharedPLNotDue As Boolean)
            mblnSharedPLNotDue = vblnSharedPLNotDue
        End Set
    End Property
    
    Public Property SharedPLNotDueReason() As String
        Get
            SharedPLNotDueReason = mstrSharedPLNotDueReason
        End Get
        Set(ByVal vstrSharedPLNotDueReason As String)
            mstrSharedPLNotDueReason = vstrSharedPLNotDueReason
        End Set
    End Property
    
    Public Property BFSplitDaysTaken() As Double
        Get
            BFSplitDaysTaken = mdblBFSplitDaysTaken
        End Get
        Set(ByVal vdblBFSplitDaysTaken As Double)
            mdblBFSplitDaysTaken = vdblBFSplitDaysTaken
        End Set
    End Property
    
    Public Property SplitDaysTakenThisPeriod() As Double
        Get
            SplitDaysTakenThisPeriod = mdblSplitDaysTakenThisPeriod
        End Get
        Set(ByVal vdblSplitDaysTakenThisPeriod As Double)
            mdblSplitDaysTakenThisPeriod = vdblSplitDaysTakenThisPeriod
        End Set
    End Property
    
    Public Property WeekNo() As Long
        Get
            WeekNo = mlngWeekNo
        End Get
        Set(ByVal vlngWeekNo As Long)
            mlngWeekNo = vlngWeekNo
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
