''' <summary>
''' Holds one message definition as plain values: a Long key, a Long type number, a name, a text
''' with placeholders and a Long previous-year identifier. Properties store and return values with
''' no checks.
''' </summary>
Public Class clsReportMessage
Private Const mstr_MODULE_NAME As String = "clsReportMessage"
Private mlngPKReportMessage As Long
''' <summary>
''' A raw Long rather than an Enum type, so the compiler accepts any number here.
''' </summary>
Private mlngMessageTypeEnum As Long
Private mstrMessageName As String
''' <summary>
''' Stored verbatim; nothing in this class fills in the placeholders.
''' </summary>
Private mstrMessageWithPlaceHolders As String
Private mlngFKReportMessagePreviousYear As Long
Public Property PKReportMessage() As Long
    Get
        PKReportMessage = mlngPKReportMessage
    End Get
    Set(value As Long)
        mlngPKReportMessage = value
    End Set
End Property
Public Property MessageTypeEnum() As Long
    Get
        MessageTypeEnum = mlngMessageTypeEnum
    End Get
    Set(value As Long)
        mlngMessageTypeEnum = value
    End Set
End Property
Public Property MessageName() As String
    Get
        MessageName = mstrMessageName
    End Get
    Set(value As String)
        mstrMessageName = value
    End Set
End Property
Public Property MessageWithPlaceHolders() As String
    Get
        MessageWithPlaceHolders = mstrMessageWithPlaceHolders
    End Get
    Set(value As String)
        mstrMessageWithPlaceHolders = value
    End Set
End Property
Public Property FKReportMessagePreviousYear() As Long
    Get
        FKReportMessagePreviousYear = mlngFKReportMessagePreviousYear
    End Get
    Set(value As Long)
        mlngFKReportMessagePreviousYear = value
    End Set
End Property
End Class
