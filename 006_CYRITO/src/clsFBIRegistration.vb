''' <summary>
''' Holds one registration record as plain fields: Long keys plus sender, contact, agent address and
''' currency text, each behind a get/set pair that stores and returns the value unchanged.
''' clsFBIRegistrations.Add creates instances with keys at 0 and every string at Nothing, and the
''' caller then fills the fields it needs. No property validates or trims values or links them to
''' each other.
''' </summary>
Public Class clsFBIRegistration
    Private Const mstr_MODULE_NAME As String = "clsFBIRegistration"

  Private mlngPKFBIRegistration As Long
  Private mlngFKContact As Long
  Private mstrSenderId As String
  ''' <summary>
  ''' AuthenicationValue is kept in memory exactly as assigned and returned as is by its getter; the
  ''' class applies no encoding or masking.
  ''' </summary>
  Private mstrAuthenicationValue As String
  Private mstrEmailAddress As String
  Private mstrAgentID As String
  ''' <summary>
  ''' Company is a text field distinct from FKContact; the class does not look up or fill one from
  ''' the other.
  ''' </summary>
  Private mstrCompany As String
  ''' <summary>
  ''' The agent address is four separate lines plus post code and country; empty lines are not
  ''' collapsed, so line order is exactly the order assigned.
  ''' </summary>
  Private mstrAgentAddressLine1 As String
  Private mstrAgentAddressLine2 As String
  Private mstrAgentAddressLine3 As String
  Private mstrAgentAddressLine4 As String
  Private mstrAgentPostCode As String
  Private mstrAgentCountry As String
  ''' <summary>
  ''' DefaultCurrency is free text with no check against any list of currency codes.
  ''' </summary>
  Private mstrDefaultCurrency As String
  ''' <summary>
  ''' FKLUSender is a Long key stored beside the text SenderId; setting one never updates the other.
  ''' </summary>
  Private mlngFKLUSender As Long
  Private mlngFKFBIRegistrationPreviousYear As Long

  Public Property PKFBIRegistration() As Long
    Get
      Return mlngPKFBIRegistration
    End Get
    Set(ByVal value As Long)
      mlngPKFBIRegistration = value
    End Set
  End Property

  Public Property FKContact() As Long
    Get
      Return mlngFKContact
    End Get
    Set(ByVal value As Long)
      mlngFKContact = value
    End Set
  End Property

  Public Property SenderId() As String
    Get
      Return mstrSenderId
    End Get
    Set(ByVal value As String)
      mstrSenderId = value
    End Set
  End Property

  Public Property AuthenicationValue() As String
    Get
      Return mstrAuthenicationValue
    End Get
    Set(ByVal value As String)
      mstrAuthenicationValue = value
    End Set
  End Property

  Public Property EmailAddress() As String
    Get
      Return mstrEmailAddress
    End Get
    Set(ByVal value As String)
      mstrEmailAddress = value
    End Set
  End Property

  Public Property AgentID() As String
    Get
      Return mstrAgentID
    End Get
    Set(ByVal value As String)
      mstrAgentID = value
    End Set
  End Property

  Public Property Company() As String
    Get
      Return mstrCompany
    End Get
    Set(ByVal value As String)
      mstrCompany = value
    End Set
  End Property

  Public Property AgentAddressLine1() As String
    Get
      Return mstrAgentAddressLine1
    End Get
    Set(ByVal value As String)
      mstrAgentAddressLine1 = value
    End Set
  End Property

  Public Property AgentAddressLine2() As String
    Get
      Return mstrAgentAddressLine2
    End Get
    Set(ByVal value As String)
      mstrAgentAddressLine2 = value
    End Set
  End Property

  Public Property AgentAddressLine3() As String
    Get
      Return mstrAgentAddressLine3
    End Get
    Set(ByVal value As String)
      mstrAgentAddressLine3 = value
    End Set
  End Property

  Public Property AgentAddressLine4() As String
    Get
      Return mstrAgentAddressLine4
    End Get
    Set(ByVal value As String)
      mstrAgentAddressLine4 = value
    End Set
  End Property

  Public Property AgentPostCode() As String
    Get
      Return mstrAgentPostCode
    End Get
    Set(ByVal value As String)
      mstrAgentPostCode = value
    End Set
  End Property

  Public Property AgentCountry() As String
    Get
      Return mstrAgentCountry
    End Get
    Set(ByVal value As String)
      mstrAgentCountry = value
    End Set
  End Property

  Public Property DefaultCurrency() As String
    Get
      Return mstrDefaultCurrency
    End Get
    Set(ByVal value As String)
      mstrDefaultCurrency = value
    End Set
  End Property

  Public Property FKLUSender() As Long
    Get
      Return mlngFKLUSender
    End Get
    Set(ByVal value As Long)
      mlngFKLUSender = value
    End Set
  End Property

  ''' <summary>
  ''' Another plain Long key; its value is never compared with PKFBIRegistration.
  ''' </summary>
  Public Property FKFBIRegistrationPreviousYear() As Long
    Get
      Return mlngFKFBIRegistrationPreviousYear
    End Get
    Set(ByVal value As Long)
      mlngFKFBIRegistrationPreviousYear = value
    End Set
  End Property

End Class
