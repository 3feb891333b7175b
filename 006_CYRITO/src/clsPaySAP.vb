''' <summary>
''' Holds the values of one SAP record in private fields, each behind a read-write property that
''' stores and returns the value unchanged, with no checks and nothing derived from another field.
''' clsPaySAPs.Add creates an instance in its default state, puts it in its Collection and returns
''' it, so the caller fills these fields through the properties after Add.
''' </summary>
Public Class clsPaySAP
    
    Private Const mstr_MODULE_NAME As String = "clsPaySAP"
    
    Private mlngPKPaySAP As Long
    
    Private mlngFKPay As Long
    
    ''' <summary>
    ''' Neither date setter looks at the other date, so an end date earlier than the start date is
    ''' stored as given. Both hold the default Date value until assigned.
    ''' </summary>
    Private mdtmSAPStartDate As Date
    
    Private mdtmSAPEndDate As Date
    
    Private mdblSAPAmount As Double
    
    ''' <summary>
    ''' The flag and its reason are independent. Setting the flag to True leaves the reason Nothing
    ''' unless a caller assigns one, and setting it back to False does not clear an existing reason.
    ''' </summary>
    Private mblnSAPNotDue As Boolean
    
    Private mstrSAPNotDueReason As String
    
    ''' <summary>
    ''' Both day counts are Double, so a value such as 0.5 is kept as is. Assigning KITDays never
    ''' adds anything to BFKITDays.
    ''' </summary>
    Private mdblBFKITDays As Double
    
    Private mdblKITDays As Double
    
    Private mlngWeekNo As Long
    
    ''' <summary>
    ''' Nothing sets this from the week number. With WeekNo set to 7, this still returns whatever
    ''' was last assigned, or False by default.
    ''' </summary>
    Private mblnFirstSixWeeks As Boolean
    
    ''' <summary>
    ''' clsPaySAPs.Add never assigns this, even when it is given a key. The collection key and this
    ''' value match only if the caller sets both.
    ''' </summary>
    Private mstrID As String
    
    Public Property PKPaySAP() As Long
        Get
            PKPaySAP = mlngPKPaySAP
        End Get
        Set(ByVal vlngPKPaySAP As Long)
            mlngPKPaySAP = vlngPKPaySAP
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
    
    Public Property SAPStartDate() As Date
        Get
            SAPStartDate = mdtmSAPStartDate
        End Get
        Set(ByVal vdtmSAPStartDate As Date)
            mdtmSAPStartDate = vdtmSAPStartDate
        End Set
    End Property
    
    Public Property SAPEndDate() As Date
        Get
            SAPEndDate = mdtmSAPEndDate
        End Get
        Set(ByVal vdtmSAPEndDate As Date)
            mdtmSAPEndDate = vdtmSAPEndDate
        End Set
    End Property
    
    Public Property SAPAmount() As Double
        Get
            SAPAmount = mdblSAPAmount
        End Get
        Set(ByVal vdblSAPAmount As Double)
            mdblSAPAmount = vdblSAPAmount
        End Set
    End Property
    
    Public Property SAPNotDue() As Boolean
        Get
            SAPNotDue = mblnSAPNotDue
        End Get
        Set(ByVal vblnSAPNotDue As Boolean)
            mblnSAPNotDue = vblnSAPNotDue
        End Set
    End Property
    
    Public Property SAPNotDueReason() As String
        Get
            SAPNotDueReason = mstrSAPNotDueReason
        End Get
        Set(ByVal vstrSAPNotDueReason As String)
            mstrSAPNotDueReason = vstrSAPNotDueReason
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
    
    Public Property FirstSixWeeks() As Boolean
        Get
            FirstSixWeeks = mblnFirstSixWeeks
        End Get
        Set(ByVal vblnFirstSixWeeks As Boolean)
            mblnFirstSixWeeks = vblnFirstSixWeeks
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
