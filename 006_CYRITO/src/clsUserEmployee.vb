''' <summary>
''' Links one user to one employee. Both keys read 0 until set. Nothing here checks that they
''' refer to existing rows, or that a pair appears only once.
''' </summary>
Public Class clsUserEmployee

    Private Const mstr_MODULE_NAME As String = "clsUserEmployee"

    Private mlngPKUserEmployee As Long
    Private mlngFKUser As Long
    Private mlngFKEmployee As Long

    ''' <summary>
    ''' Reads 0 until set; only the number is held, and the referenced row is not checked.
    ''' </summary>
    Private mlngFKUserEmployeePreviousYear As Long


    Public Property PKUserEmployee() As Long
        Get
            ' To get the unique identity of UserEmployee
            PKUserEmployee = mlngPKUserEmployee
        End Get
        Set(ByVal lngData As Long)
            ' To set the unique identity of UserEmployee
            mlngPKUserEmployee = lngData
        End Set
    End Property

    Public Property FKUser() As Long
        Get
            FKUser = mlngFKUser ' To get the unique identity of UserEmployees' User
        End Get
        Set(ByVal lngData As Long)
            mlngFKUser = lngData ' To set the unique identity of UserEmployees' User
        End Set
    End Property

    Public Property FKEmployee() As Long
        Get
            FKEmployee = mlngFKEmployee ' To get the unique identity of UserEmployees' Employee
        End Get
        Set(ByVal lngData As Long)
            mlngFKEmployee = lngData ' To set the unique identity of UserEmployees' Employee
        End Set
    End Property

    Public Property FKUserEmployeePreviousYear() As Long
        Get
            ' To get the foreign key link to the user employee previous year table
            FKUserEmployeePreviousYear = mlngFKUserEmployeePreviousYear
        End Get
        Set(ByVal lngData As Long)
            ' To set the foreign key link to the user employee previous year table
            mlngFKUserEmployeePreviousYear = lngData
        End Set
    End Property

End Class
