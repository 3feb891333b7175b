' Contains all the data pertaining to a UserCompany.
Public Class clsUserCompany

    ''' <summary>
    ''' Links one user to one company and holds that user's permission flags for that company. A
    ''' new object has both keys at 0 and every flag False. Nothing here stops two objects from
    ''' carrying the same user and company pair.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsUserCompany"

    Private mlngPKUserCompany As Long
    Private mlngFKUser As Long
    Private mlngFKCompany As Long
    Private mblnEmployeeView As Boolean
    Private mblnEmployeeEdit As Boolean
    Private mblnEmployeeBackProcess As Boolean
    Private mblnEmployeeDelete As Boolean
    Private mblnCompanyView As Boolean
    Private mblnCompanyEdit As Boolean
    Private mlngRTIActionAfterPayslip As Long
    Private mlngRTIActionAfterP32 As Long

    Private mlngFKUserCompanyPreviousYear As Long

    Public Property PKUserCompany() As Long
        Get
            ' To get the unique identity of UserCompany
            PKUserCompany = mlngPKUserCompany
        End Get
        Set(ByVal lngData As Long)
            ' To set the unique identity of UserCompany
            mlngPKUserCompany = lngData
        End Set
    End Property

    Public Property FKUser() As Long
        Get
            ' To get the unique identity of UserCompanys' User
            FKUser = mlngFKUser
        End Get
        Set(ByVal lngData As Long)
            ' To set the unique identity of UserCompanys' User
            mlngFKUser = lngData
        End Set
    End Property

    Public Property FKCompany() As Long
        Get
            ' To get the unique identity of UserCompanys' Company
            FKCompany = mlngFKCompany
        End Get
        Set(ByVal lngData As Long)
            ' To set the unique identity of UserCompanys' Company
            mlngFKCompany = lngData
        End Set
    End Property

    ''' <summary>
    ''' The four employee flags are independent. EmployeeEdit or EmployeeDelete may be True
    ''' while EmployeeView is False; nothing here prevents that.
    ''' </summary>
    Public Property EmployeeView() As Boolean
        Get
            ' To get the EmployeeView Flag for this UserCompany.
            EmployeeView = mblnEmployeeView
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the EmployeeView Flag for this UserCompany (User Company specific).
            mblnEmployeeView = blnData
        End Set
    End Property

    Public Property EmployeeEdit() As Boolean
        Get
            ' To get the EmployeeEdit for this UserCompany.
            EmployeeEdit = mblnEmployeeEdit
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the EmployeeEdit Flag for this UserCompany (User Company specific).
            mblnEmployeeEdit = blnData
        End Set
    End Property

    Public Property EmployeeBackProcess() As Boolean
        Get
            ' To get the EmployeeBackProcess for this UserCompany.
            EmployeeBackProcess = mblnEmployeeBackProcess
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the EmployeeBackProcess Flag for this UserCompany (User Company specific.)
            mblnEmployeeBackProcess = blnData
        End Set
    End Property

    Public Property EmployeeDelete() As Boolean
        Get
            ' To get the EmployeeDelete for this UserCompany.
            EmployeeDelete = mblnEmployeeDelete
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the EmployeeDelete Flag for this UserCompany (User Company specific.)
            mblnEmployeeDelete = blnData
        End Set
    End Property

    ''' <summary>
    ''' CompanyEdit is not tied to CompanyView; either can be set without the other.
    ''' </summary>
    Public Property CompanyView() As Boolean
        Get
            CompanyView = mblnCompanyView ' To get the CompanyView for this UserCompany (User Company specific).
        End Get
        Set(ByVal blnData As Boolean)
            mblnCompanyView = blnData ' To set the CompanyView Flag for this UserCompany (User Company specific).
        End Set
    End Property

    Public Property CompanyEdit() As Boolean
        Get
            CompanyEdit = mblnCompanyEdit ' To get the CompanyEdit for this UserCompany (User Company specific.)
        End Get
        Set(ByVal blnData As Boolean)
            mblnCompanyEdit = blnData ' To set the CompanyEdit Flag for this UserCompany (User Company specific.)
        End Set
    End Property

    ''' <summary>
    ''' Kept as a plain Long with no range check. The P32 setting below is held separately and
    ''' can differ.
    ''' </summary>
    Public Property RTIActionAfterPayslip() As Long
        Get
            RTIActionAfterPayslip = mlngRTIActionAfterPayslip
        End Get
        Set(ByVal lngData As Long)
            mlngRTIActionAfterPayslip = lngData
        End Set
    End Property

    Public Property RTIActionAfterP32() As Long
        Get
            RTIActionAfterP32 = mlngRTIActionAfterP32
        End Get
        Set(ByVal lngData As Long)
            mlngRTIActionAfterP32 = lngData
        End Set
    End Property

    ''' <summary>
    ''' Reads 0 until set; only the number is held, and the referenced row is not checked.
    ''' </summary>
    Public Property FKUserCompanyPreviousYear() As Long
        Get
            ' To get the foreign key link to the user company previous year table
            FKUserCompanyPreviousYear = mlngFKUserCompanyPreviousYear
        End Get
        Set(ByVal lngData As Long)
            ' To set the foreign key link to the user company previous year table
            mlngFKUserCompanyPreviousYear = lngData
        End Set
    End Property

End Class
