''' <summary>
''' Holds the values of one SPP record as private fields behind read-write properties that store and
''' return values without any check. clsPaySPPs.Add creates one in its default state inside a
''' Collection, and the caller fills it through these properties.
''' </summary>
Public Class clsPaySPP
    
    Private Const mstr_MODULE_NAME As String = "clsPaySPP"
    
    Private mlngPKPaySPP As Long
    
    Private mlngFKPay As Long
    
    Private mdtmSPPStartDate As Date
    
    ''' <summary>
    ''' The two dates are set independently, so an end before the start is accepted. Both default to
    ''' the default Date value.
    ''' </summary>
    Private mdtmSPPEndDate As Date
    
    Private mdblSPPAmount As Double
    
    ''' <summary>
    ''' The flag does not touch SPPAmount or SPPNotDueReason. A record can carry a True flag with a
    ''' nonzero amount and no reason text.
    ''' </summary>
    Private mblnSPPNotDue As Boolean
    
    Private mstrSPPNotDueReason As String
    
    ''' <summary>
    ''' This starts as Nothing. Nothing in this class ties it to any collection key.
    ''' </summary>
    Private mstrID As String
    
    Public Property PKPaySPP() As Long
        Get
            PKPaySPP = mlngPKPaySPP
        End Get
        Set(ByVal vlngPKPaySPP As Long)
            mlngPKPaySPP = vlngPKPaySPP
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
    
    Public Property SPPStartDate() As Date
        Get
            SPPStartDate = mdtmSPPStartDate
        End Get
        Set(ByVal vdtmSPPStartDate As Date)
            mdtmSPPStartDate = vdtmSPPStartDate
        End Set
    End Property
    
    Public Property SPPEndDate() As Date
        Get
            SPPEndDate = mdtmSPPEndDate
        End Get
        Set(ByVal vdtmSPPEndDate As Date)
            mdtmSPPEndDate = vdtmSPPEndDate
        End Set
    End Property
    
    Public Property SPPAmount() As Double
        Get
            SPPAmount = mdblSPPAmount
        End Get
        Set(ByVal vdblSPPAmount As Double)
            mdblSPPAmount = vdblSPPAmount
        End Set
    End Property
    
    Public Property SPPNotDue() As Boolean
        Get
            SPPNotDue = mblnSPPNotDue
        End Get
        Set(ByVal vblnSPPNotDue As Boolean)
            mblnSPPNotDue = vblnSPPNotDue
        End Set
    End Property
    
    Public Property SPPNotDueReason() As String
        Get
            SPPNotDueReason = mstrSPPNotDueReason
        End Get
        Set(ByVal vstrSPPNotDueReason As String)
            mstrSPPNotDueReason = vstrSPPNotDueReason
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
