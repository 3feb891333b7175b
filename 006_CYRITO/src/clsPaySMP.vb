''' <summary>
''' Holds the values of one SMP record in private fields, each reached through a read-write property
''' that simply stores or returns it, with no validation and no value computed from another.
''' clsPaySMPs.Add makes an instance with every field at its default and files it in a Collection,
''' and the caller then sets the fields through these properties on the returned object.
''' </summary>
Public Class clsPaySMP
    
    Private Const mstr_MODULE_NAME As String = "clsPaySMP"
    
    Private mlngPKPaySMP As Long
    
    Private mlngFKPay As Long
    
    Private mdtmSMPStartDate As Date
    
    ''' <summary>
    ''' The end date is never compared with the start date, so any pair is accepted. Each stays at
    ''' the default Date value until set.
    ''' </summary>
    Private mdtmSMPEndDate As Date
    
    ''' <summary>
    ''' The amount is a Double with no rounding applied here. It is not changed when SMPNotDue is
    ''' set, so a record can hold both a nonzero amount and a True flag.
    ''' </summary>
    Private mdblSMPAmount As Double
    
    Private mblnSMPNotDue As Boolean
    
    ''' <summary>
    ''' The reason is a separate string that stays Nothing until assigned. Changing SMPNotDue
    ''' neither requires nor clears it.
    ''' </summary>
    Private mstrSMPNotDueReason As String
    
    ''' <summary>
    ''' This flag is stored independently of WeekNo. For example, a week number of 9 does not turn
    ''' it False; only an explicit assignment changes it.
    ''' </summary>
    Private mblnFirstSixWeeks As Boolean
    
    Private mdblBFKITDays As Double
    
    ''' <summary>
    ''' KITDays is not accumulated into BFKITDays. Both keep exactly the Double last assigned,
    ''' including fractions.
    ''' </summary>
    Private mdblKITDays As Double
    
    Private mlngWeekNo As Long
    
    ''' <summary>
    ''' clsPaySMPs.Add leaves this Nothing and keeps its own key only inside the Collection, so the
    ''' caller must assign this to relate the two.
    ''' </summary>
    Private mstrID As String
    
    Public Property PKPaySMP() As Long
        Get
            PKPaySMP = mlngPKPaySMP
        End Get
        Set(ByVal vlngPKPaySMP As Long)
            mlngPKPaySMP = vlngPKPaySMP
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
    
    Public Property SMPStartDate() As Date
        Get
            SMPStartDate = mdtmSMPStartDate
        End Get
        Set(ByVal vdtmSMPStartDate As Date)
            mdtmSMPStartDate = vdtmSMPStartDate
        End Set
    End Property
    
    Public Property SMPEndDate() As Date
        Get
            SMPEndDate = mdtmSMPEndDate
        End Get
        Set(ByVal vdtmSMPEndDate As Date)
            mdtmSMPEndDate = vdtmSMPEndDate
        End Set
    End Property
    
    Public Property SMPAmount() As Double
        Get
            SMPAmount = mdblSMPAmount
        End Get
        Set(ByVal vdblSMPAmount As Double)
            mdblSMPAmount = vdblSMPAmount
        End Set
    End Property
    
    Public Property SMPNotDue() As Boolean
        Get
            SMPNotDue = mblnSMPNotDue
        End Get
        Set(ByVal vblnSMPNotDue As Boolean)
            mblnSMPNotDue = vblnSMPNotDue
        End Set
    End Property
    
    Public Property SMPNotDueReason() As String
        Get
            SMPNotDueReason = mstrSMPNotDueReason
        End Get
        Set(ByVal vstrSMPNotDueReason As String)
            mstrSMPNotDueReason = vstrSMPNotDueReason
        End Set
    End Property
    
    Public Property FirstSixWeeks() As Boolean
        Get
            FirstSixWeeks = mblnFirstSixWeeks
        End Get
        Set(ByVal vblnFirstSixWeeks As Boolean)
            mblnFirstSixWeeks = vblnFirstSixWeeks
        End Set
    End Property
    
    Public Property BFKITDays() As Double
        Get
            BFKITDays = mdblBFKITDays
        End Get
        Set(ByVal vdblBFKITDays As Double)
            mdblBFKITDays = vdblBFKITDays
        End Set
    End Property
    
    Public Property KITDays() As Double
        Get
            KITDays = mdblKITDays
        End Get
        Set(ByVal vdblKITDays As Double)
            mdblKITDays = vdblKITDays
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
