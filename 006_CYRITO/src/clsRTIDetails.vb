''' <summary>
''' Carries one detail record as plain values: two Long identifiers, a CompanyNames String and a
''' Long previous-year identifier. Each property stores or returns its backing field with no checks,
''' so until assigned the Longs read 0 and CompanyNames reads Nothing.
''' </summary>
Public Class clsRTIDetails
Private Const mstr_MODULE_NAME As String = "clsRTIDetails"
Private mlngPKRTIDetails As Long
Private mlngFKRTILog As Long
Private mstrCompanyNames As String
Private mlngFKRTIDetailsPreviousYear As Long
Public Property PKRTIDetails() As Long
    Get
        PKRTIDetails = mlngPKRTIDetails
    End Get
    Set(value As Long)
        mlngPKRTIDetails = value
    End Set
End Property
Public Property FKRTILog() As Long
    Get
        FKRTILog = mlngFKRTILog
    End Get
    Set(value As Long)
        mlngFKRTILog = value
    End Set
End Property
Public Property CompanyNames() As String
    Get
        CompanyNames = mstrCompanyNames
    End Get
    Set(value As String)
        mstrCompanyNames = value
    End Set
End Property
Public Property FKRTIDetailsPreviousYear() As Long
    Get
        FKRTIDetailsPreviousYear = mlngFKRTIDetailsPreviousYear
    End Get
    Set(value As Long)
        mlngFKRTIDetailsPreviousYear = value
    End Set
End Property
End Class
