' Stores partner detail records, each carrying an employee value as a Long, in a list that can be
' reached by position or by key. clsPartnerDetailss owns a Visual Basic Collection created when it
' is constructed. Add makes an empty clsPartnerDetails, stores it and returns that same instance,
' so properties the caller sets afterwards appear on the stored record. clsPartnerDetails keeps
' the partner's name, address, post code, NINumber, employer and death details as plain fields,
' with no checks or formatting. Clear empties the list, while CollectionObj shares the internal
' Collection directly.
Option Explicit On


Imports System.Data.SqlClient

Public Class clsPartnerDetailss

	Private Const mstr_MODULE_NAME As String = "clsPartnerDetailss"

	Private mcolPartnerDetails As Collection

	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolPartnerDetails

		End Get
	End Property

	Public Function Add(Optional vstrKey As String = "") As clsPartnerDetails

		' On any failure Add stops without returning a record, and errAdd raises the error again
		' for the caller.
		On Error GoTo errAdd

		Dim objPartnerDetails As New clsPartnerDetails

		' Len returns 0 for both an empty key and a key of Nothing, so either one adds the record
		' without a key.
		If Len(vstrKey) = 0 Then
			mcolPartnerDetails.Add(objPartnerDetails)
		Else
			mcolPartnerDetails.Add(objPartnerDetails, vstrKey)
		End If

		'***************************************************
		'* Return a reference to the object we created
		'* from the function
		'***************************************************
		Add = objPartnerDetails

		'Release our local reference to the Project object
		'(the collection will still have a reference to it, and will
		'release it when the collection terminates)
		objPartnerDetails = Nothing

		Exit Function
errAdd:
		With Err()
			' Errors from this assembly are relabelled with the class and method name before they
			' are raised again, so the caller can tell that Add raised them.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsPartnerDetailss.Add"
			.Raise(Err.Number, .Source, Err.Description)
		End With


	End Function

	Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsPartnerDetails
		Get
			' Returns the stored instance itself, so setting its properties changes the record
			' held in the list.
			Item = mcolPartnerDetails(vvntIndexOrKey)

		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			' Reports how many records are held now; valid indexes run from 1 up to this value.
			Count = mcolPartnerDetails.Count

		End Get
	End Property

	Public Sub Remove(vvntIndexOrKey As Object)

		' Takes an index or a key, as Item does; an unknown key or an out-of-range index raises an
		' error that is not handled here.
		mcolPartnerDetails.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		'****************************************************
		'* Purpose: Remove all project objects from the
		'*          collection object
		'* Inputs: None
		'* Outputs: None
		'****************************************************

		Dim lngCounter As Integer

		' Walks from the highest index down to 1, so with four records it removes 4, 3, 2 and then
		' 1, and no removal shifts a record not yet visited; an empty list skips the loop.
		For lngCounter = mcolPartnerDetails.Count To 1 Step -1
			mcolPartnerDetails.Remove(lngCounter)
		Next lngCounter

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolPartnerDetails = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()

		' Empties the list and then drops the Collection reference, so after this runs the field
		' is Nothing and the list holds no Collection.
		Clear()

		mcolPartnerDetails = Nothing

	End Sub
End Class

Public Class clsPartnerDetails

    Private Const mstr_MODULE_NAME As String = "clsPartnerDetails"

    ''' <summary>
    ''' The PK and FK values are plain Long fields that start at 0; nothing here assigns or checks
    ''' them.
    ''' </summary>
    Private mlngPKPartnerDetails As Long
    Private mlngFKEmployee As Long
    Private mstrSurname As String
    Private mstrForenames As String
    ''' <summary>
    ''' Four free-text lines hold the partner's address and four more hold the employer's, with the
    ''' post codes kept apart in PostCode and EmployerPostCode.
    ''' </summary>
    Private mstrAddress1 As String
    Private mstrAddress2 As String
    Private mstrAddress3 As String
    Private mstrAddress4 As String
    Private mstrNINumber As String
    Private mstrEmployersCompanyName As String
    Private mstrEmployerAddress1 As String
    Private mstrEmployerAddress2 As String
    Private mstrEmployerAddress3 As String
    Private mstrEmployerAddress4 As String
    ''' <summary>
    ''' Deceased and DateOfDeath are stored separately: setting one neither changes nor checks the
    ''' other, and DateOfDeath keeps the Date default when it is never set.
    ''' </summary>
    Private mblnDeceased As Boolean
    Private mdtmDateOfDeath As Date
    Private mstrPostCode As String
    Private mstrEmployerPostCode As String
    ''' <summary>
    ''' Zero until set; the class stores it without looking up any other record.
    ''' </summary>
    Private mlngFKPartnerDetailsPreviousYear As Long

    Public Property PKPartnerDetails() As Long
        Get
            PKPartnerDetails = mlngPKPartnerDetails

        End Get
        Set(ByVal Value As Long)
            mlngPKPartnerDetails = Value

        End Set
    End Property

    Public Property FKEmployee() As Long
        Get
            FKEmployee = mlngFKEmployee

        End Get
        Set(ByVal Value As Long)
            mlngFKEmployee = Value

        End Set
    End Property

    Public Property Surname() As String
        Get
            Surname = mstrSurname

        End Get
        Set(ByVal Value As String)
            mstrSurname = Value

        End Set
    End Property

    Public Property Forenames() As String
        Get
            Forenames = mstrForenames

        End Get
        Set(ByVal Value As String)
            mstrForenames = Value

        End Set
    End Property

    Public Property Address1() As String
        Get
            Address1 = mstrAddress1

        End Get
        Set(ByVal Value As String)
            mstrAddress1 = Value

        End Set
    End Property

    Public Property Address2() As String
        Get
            Address2 = mstrAddress2

        End Get
        Set(ByVal Value As String)
            mstrAddress2 = Value

        End Set
    End Property

    Public Property Address3() As String
        Get
            Address3 = mstrAddress3

        End Get
        Set(ByVal Value As String)
            mstrAddress3 = Value

        End Set
    End Property

    Public Property Address4() As String
        Get
            Address4 = mstrAddress4

        End Get
        Set(ByVal Value As String)
            mstrAddress4 = Value

        End Set
    End Property

    Public Property NINumber() As String
        Get
            NINumber = mstrNINumber

        End Get
        Set(ByVal Value As String)
            mstrNINumber = Value

        End Set
    End Property

    Public Property EmployersCompanyName() As String
        Get
            EmployersCompanyName = mstrEmployersCompanyName

        End Get
        Set(ByVal Value As String)
            mstrEmployersCompanyName = Value

        End Set
    End Property

    Public Property EmployerAddress1() As String
        Get
            EmployerAddress1 = mstrEmployerAddress1

        End Get
        Set(ByVal Value As String)
            mstrEmployerAddress1 = Value

        End Set
    End Property

    Public Property EmployerAddress2() As String
        Get
            EmployerAddress2 = mstrEmployerAddress2

        End Get
        Set(ByVal Value As String)
            mstrEmployerAddress2 = Value

        End Set
    End Property

    Public Property EmployerAddress3() As String
        Get
            EmployerAddress3 = mstrEmployerAddress3

        End Get
        Set(ByVal Value As String)
            mstrEmployerAddress3 = Value

        End Set
    End Property

    Public Property EmployerAddress4() As String
        Get
            EmployerAddress4 = mstrEmployerAddress4

        End Get
        Set(ByVal Value As String)
            mstrEmployerAddress4 = Value

        End Set
    End Property


    Public Property Deceased() As Boolean
        Get
            Deceased = mblnDeceased

        End Get
        Set(ByVal Value As Boolean)
            mblnDeceased = Value

        End Set
    End Property

    Public Property DateOfDeath() As Date
        Get
            DateOfDeath = mdtmDateOfDeath

        End Get
        Set(ByVal Value As Date)
            mdtmDateOfDeath = Value

        End Set
    End Property

    Public Property PostCode() As String
        Get
            PostCode = mstrPostCode

        End Get
        Set(ByVal Value As String)
            mstrPostCode = Value

        End Set
    End Property

    Public Property EmployerPostCode() As String
        Get
            EmployerPostCode = mstrEmployerPostCode

        End Get
        Set(ByVal Value As String)
            mstrEmployerPostCode = Value

        End Set
    End Property
    Public Property FKPartnerDetailsPreviousYear() As Long
        Get
            FKPartnerDetailsPreviousYear = mlngFKPartnerDetailsPreviousYear

        End Get
        Set(ByVal Value As Long)
            mlngFKPartnerDetailsPreviousYear = Value

        End Set
    End Property
    
End Class
