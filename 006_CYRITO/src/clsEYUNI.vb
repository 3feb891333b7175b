''' <summary>
''' Holds one set of band amounts and contribution totals, linked by FKEYU to another record, as
''' plain fields behind get/set pairs that store and return values unchanged. Instances come from
''' clsEYUNIs.Add with all keys and amounts at 0 and SCON at Nothing, and the caller fills them.
''' </summary>
Public Class clsEYUNI
    Private Const mstr_MODULE_NAME As String = "clsEYUNI"

  Private mlngPKEYUNI As Long
  Private mlngFKEYU As Long
  Private mlngFKLUNICode As Long
  ''' <summary>
  ''' The band fields UptoLEL, LELtoPT, PTtoUAP and UAPtoUEL are stored independently; nothing sums
  ''' them or checks them against GrossEarningsForNICs.
  ''' </summary>
  Private mdblUptoLEL As Double
  Private mdblLELtoPT As Double
  Private mdblPTtoUAP As Double
  Private mdblUAPtoUEL As Double
  ''' <summary>
  ''' EmployeeNI and EmployerNI are separate totals; neither setter adjusts the other.
  ''' </summary>
  Private mdblEmployeeNI As Double
  Private mdblEmployerNI As Double
  Private mstrSCON As String
  Private mdblGrossEarningsForNICs As Double
  ''' <summary>
  ''' PTtoUEL is not derived from PTtoUAP and UAPtoUEL: setting those to 100 and 50 leaves PTtoUEL
  ''' at 0 until it is assigned 150, or any other value, directly.
  ''' </summary>
  Private mdblPTtoUEL As Double
  Private mlngFKEYUNIPreviousYear As Long

  Public Property PKEYUNI() As Long
    Get
      Return mlngPKEYUNI
    End Get
    Set(ByVal value As Long)
      mlngPKEYUNI = value
    End Set
  End Property

  Public Property FKEYU() As Long
    Get
      Return mlngFKEYU
    End Get
    Set(ByVal value As Long)
      mlngFKEYU = value
    End Set
  End Property

  Public Property FKLUNICode() As Long
    Get
      Return mlngFKLUNICode
    End Get
    Set(ByVal value As Long)
      mlngFKLUNICode = value
    End Set
  End Property

  Public Property UptoLEL() As Double
    Get
      Return mdblUptoLEL
    End Get
    Set(ByVal value As Double)
      mdblUptoLEL = value
    End Set
  End Property

  Public Property LELtoPT() As Double
    Get
      Return mdblLELtoPT
    End Get
    Set(ByVal value As Double)
      mdblLELtoPT = value
    End Set
  End Property

  Public Property PTtoUAP() As Double
    Get
      Return mdblPTtoUAP
    End Get
    Set(ByVal value As Double)
      mdblPTtoUAP = value
    End Set
  End Property

  Public Property UAPtoUEL() As Double
    Get
      Return mdblUAPtoUEL
    End Get
    Set(ByVal value As Double)
      mdblUAPtoUEL = value
    End Set
  End Property

  Public Property EmployeeNI() As Double
    Get
      Return mdblEmployeeNI
    End Get
    Set(ByVal value As Double)
      mdblEmployeeNI = value
    End Set
  End Property

  Public Property EmployerNI() As Double
    Get
      Return mdblEmployerNI
    End Get
    Set(ByVal value As Double)
      mdblEmployerNI = value
    End Set
  End Property

  ''' <summary>
  ''' SCON is stored as the text given; no length or format rule is applied.
  ''' </summary>
  Public Property SCON() As String
    Get
      Return mstrSCON
    End Get
    Set(ByVal value As String)
      mstrSCON = value
    End Set
  End Property

  Public Property GrossEarningsForNICs() As Double
    Get
      Return mdblGrossEarningsForNICs
    End Get
    Set(ByVal value As Double)
      mdblGrossEarningsForNICs = value
    End Set
  End Property

  Public Property PTtoUEL() As Double
    Get
      Return mdblPTtoUEL
    End Get
    Set(ByVal value As Double)
      mdblPTtoUEL = value
    End Set
  End Property

  Public Property FKEYUNIPreviousYear() As Long
    Get
      Return mlngFKEYUNIPreviousYear
    End Get
    Set(ByVal value As Long)
      mlngFKEYUNIPreviousYear = value
    End Set
  End Property
End Class
