''' <summary>
''' Carries one registration record: its key, the registered name and company, four PIN group
''' strings, a licence expiry date and a link to the previous year's registration. Every property
''' simply reads or writes its backing field with no validation. Until set, the keys are 0, the
''' strings Nothing and the expiry date Date's minimum value. The key and the previous-year link are
''' Long, which is 64-bit in .NET.
''' </summary>
Public Class clsRegistration

    Private Const mstr_MODULE_NAME As String = "clsRegistration"

    Private mlngPKRegistration As Long
    Private mstrRegistrationName As String
    Private mstrRegistrationCompany As String
    Private mstrRegistrationPINGroup1 As String
    Private mstrRegistrationPINGroup2 As String
    Private mstrRegistrationPINGroup3 As String
    Private mstrRegistrationPINGroup4 As String

    Dim mdtmLicenseExpiryDate As Date

    Dim mlngFKRegistrationPreviousYear As Long

    Public Property PKRegistration() As Long
        Get
            PKRegistration = mlngPKRegistration
        End Get
        Set(ByVal Value As Long)
            mlngPKRegistration = Value
        End Set
    End Property

    Public Property RegistrationName() As String
        Get
            RegistrationName = mstrRegistrationName
        End Get
        Set(ByVal Value As String)
            mstrRegistrationName = Value
        End Set
    End Property

    Public Property RegistrationCompany() As String
        Get
            RegistrationCompany = mstrRegistrationCompany
        End Get
        Set(ByVal Value As String)
            mstrRegistrationCompany = Value
        End Set
    End Property

    Public Property RegistrationPINGroup1() As String
        Get
            RegistrationPINGroup1 = mstrRegistrationPINGroup1
        End Get
        Set(ByVal Value As String)
            mstrRegistrationPINGroup1 = Value
        End Set
    End Property

    Public Property RegistrationPINGroup2() As String
        Get
            RegistrationPINGroup2 = mstrRegistrationPINGroup2
        End Get
        Set(ByVal Value As String)
            mstrRegistrationPINGroup2 = Value
        End Set
    End Property

    Public Property RegistrationPINGroup3() As String
        Get
            RegistrationPINGroup3 = mstrRegistrationPINGroup3
        End Get
        Set(ByVal Value As String)
            mstrRegistrationPINGroup3 = Value
        End Set
    End Property

    Public Property RegistrationPINGroup4() As String
        Get
            RegistrationPINGroup4 = mstrRegistrationPINGroup4
        End Get
        Set(ByVal Value As String)
            mstrRegistrationPINGroup4 = Value
        End Set
    End Property

    Public Property LicenseExpiryDate() As Date
        Get
            LicenseExpiryDate = mdtmLicenseExpiryDate
        End Get
        Set(ByVal Value As Date)
            mdtmLicenseExpiryDate = Value
        End Set
    End Property

    Public Property FKRegistrationPreviousYear() As Long
        Get
            FKRegistrationPreviousYear = mlngFKRegistrationPreviousYear
        End Get
        Set(ByVal Value As Long)
            mlngFKRegistrationPreviousYear = Value
        End Set
    End Property

End Class
