''' <summary>
''' Holds one message entry with Long company, employee and user identifiers, the message text as a
''' String and a Long previous-year identifier. Properties store and return values unchanged.
''' </summary>
Public Class clsReportMessageLink
Private Const mstr_MODULE_NAME As String = "clsReportMessageLink"
Private mlngPKReportMessageLink As Long
''' <summary>
''' The identifiers read 0 until set, and nothing checks that any is nonzero.
''' </summary>
Private mlngFKCompany As Long
Private mlngFKEmployee As Long
Private mlngFKUser As Long
''' <summary>
''' A plain String, not a reference to a clsReportMessage object, so later changes to a
''' clsReportMessage leave text already stored here as it was.
''' </summary>
Private mstrMessage As String
Private mlngFKReportMessageLinkPreviousYear As Long
Public Property PKReportMessageLink() As Long
    Get
        PKReportMessageLink = mlngPKReportMessageLink
    End Get
    Set(value As Long)
        mlngPKReportMessageLink = value
    End Set
End Property
Public Property FKCompany() As Long
    Get
        FKCompany = mlngFKCompany
    End Get
    Set(value As Long)
        mlngFKCompany = value
    End Set
End Property
Public Property FKEmployee() As Long
    Get
        FKEmployee = mlngFKEmployee
    End Get
    Set(value As Long)
        mlngFKEmployee = value
    End Set
End Property
Public Property FKUser() As Long
    Get
        FKUser = mlngFKUser
    End Get
    Set(value As Long)
        mlngFKUser = value
    End Set
End Property
Public Property Message() As String
    Get
        Message = mstrMessage
    End Get
    Set(value As String)
        mstrMessage = value
    End Set
End Property
Public Property FKReportMessageLinkPreviousYear() As Long
    Get
        FKReportMessageLinkPreviousYear = mlngFKReportMessageLinkPreviousYear
    End Get
    Set(value As Long)
        mlngFKReportMessageLinkPreviousYear = value
    End Set
End Property
End Class
