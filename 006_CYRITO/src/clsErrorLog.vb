''' <summary>
''' Holds one logged error as six plain fields, each stored and returned unchanged by its property.
''' clsErrorLogs.Add creates instances with every field at its default, so the caller must set
''' ErrorDate, which otherwise keeps the default Date value, along with the number, text and source.
''' </summary>
Public Class clsErrorLog
    Private Const mstr_MODULE_NAME As String = "clsErrorLog"

  Private mlngPKErrorLog As Long
  Private mdtmErrorDate As Date
  Private mstrUserName As String
  ''' <summary>
  ''' ErrorNumber is a 64-bit Long, so it can hold any Err.Number value without overflow.
  ''' </summary>
  Private mlngErrorNumber As Long
  Private mstrErrorDescription As String
  Private mstrErrorSource As String

  Public Property PKErrorLog() As Long
    Get
      Return mlngPKErrorLog
    End Get
    Set(ByVal value As Long)
      mlngPKErrorLog = value
    End Set
  End Property

  Public Property ErrorDate() As Date
    Get
      Return mdtmErrorDate
    End Get
    Set(ByVal value As Date)
      mdtmErrorDate = value
    End Set
  End Property

  Public Property UserName() As String
    Get
      Return mstrUserName
    End Get
    Set(ByVal value As String)
      mstrUserName = value
    End Set
  End Property

  Public Property ErrorNumber() As Long
    Get
      Return mlngErrorNumber
    End Get
    Set(ByVal value As Long)
      mlngErrorNumber = value
    End Set
  End Property

  Public Property ErrorDescription() As String
    Get
      Return mstrErrorDescription
    End Get
    Set(ByVal value As String)
      mstrErrorDescription = value
    End Set
  End Property

  Public Property ErrorSource() As String
    Get
      Return mstrErrorSource
    End Get
    Set(ByVal value As String)
      mstrErrorSource = value
    End Set
  End Property
End Class
