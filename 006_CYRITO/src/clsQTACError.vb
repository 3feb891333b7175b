''' <summary>
''' Holds one error entry: a description, the name of the property it concerns, and an importance of
''' critical (0) or warning (1). The three properties read and write plain fields with no checks. A
''' new instance therefore starts with Nothing strings and critical importance, the enum's zero
''' value.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsQTACError_NET.clsQTACError")>
Public Class clsQTACError

    Private Const mstr_MODULE_NAME As String = "clsQTACError"

    Private mstrErrorDescription As String
    Private mstrErrorPropertyName As String
    Private mlngErrorImportance As qgErrorImportanceEnum

    Public Enum qgErrorImportanceEnum
        qgErrorImportanceCritical = 0
        qgErrorImportanceWarning = 1
    End Enum

#Region "Public Properties"

    Public Property ErrorDescription() As String
        Get
            ErrorDescription = mstrErrorDescription
        End Get
        Set(ByVal Value As String)
            mstrErrorDescription = Value
        End Set
    End Property

    Public Property ErrorImportance() As qgErrorImportanceEnum
        Get
            ErrorImportance = mlngErrorImportance
        End Get
        Set(ByVal Value As qgErrorImportanceEnum)
            mlngErrorImportance = Value
        End Set
    End Property

    Public Property ErrorPropertyName() As String
        Get
            ErrorPropertyName = mstrErrorPropertyName
        End Get
        Set(ByVal Value As String)
            mstrErrorPropertyName = Value
        End Set
    End Property

#End Region

End Class
