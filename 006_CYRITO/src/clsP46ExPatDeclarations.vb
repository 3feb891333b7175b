Option Explicit On


Imports System.Data.SqlClient

Public Class clsP46ExPatDeclarations

	Private Const mstr_MODULE_NAME As String = "clsP46ExPatDeclarations"

	Private mcolP46ExPatDeclaration As Collection

	''' <summary>
	''' Returns the live internal Collection, not a copy, so items added or removed through it
	''' change this list.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolP46ExPatDeclaration

		End Get
	End Property

	Public Function Add(Optional vstrKey As String = "") As clsP46ExPatDeclaration

		' Errors in Add, including a duplicate key, go to errAdd and are raised again with their
		' original number and description.
		On Error GoTo errAdd

		Dim objP46ExPatDeclaration As New clsP46ExPatDeclaration

		If Len(vstrKey) = 0 Then
			mcolP46ExPatDeclaration.Add(objP46ExPatDeclaration)
		Else
			' Keys must be unique within the list; a second Add with the same key fails, and no
			' record is stored for it.
			mcolP46ExPatDeclaration.Add(objP46ExPatDeclaration, vstrKey)
		End If

		'***************************************************
		'* Return a reference to the object we created
		'* from the function
		'***************************************************
		Add = objP46ExPatDeclaration

		'Release our local reference to the Project object
		'(the collection will still have a reference to it, and will
		'release it when the collection terminates)
		objP46ExPatDeclaration = Nothing

		Exit Function
errAdd:
		With Err()
			' Errors raised inside this assembly get their source replaced by the class and method
			' name; others pass through unchanged.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsP46ExPatDeclarations.Add"
			.Raise(Err.Number, .Source, Err.Description)
		End With


	End Function

	Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsP46ExPatDeclaration
		Get
			Item = mcolP46ExPatDeclaration(vvntIndexOrKey)

		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolP46ExPatDeclaration.Count

		End Get
	End Property

	Public Sub Remove(vvntIndexOrKey As Object)

		' Takes an index or a key, as Item does; removing by index moves every later record down
		' one position.
		mcolP46ExPatDeclaration.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		'****************************************************
		'* Purpose: Remove all project objects from the
		'*          collection object
		'* Inputs: None
		'* Outputs: None
		'****************************************************

		Dim lngCounter As Integer

		' Counts down so that no removal moves a record that is still waiting to be removed;
		' counting up from 1 would skip every other record.
		For lngCounter = mcolP46ExPatDeclaration.Count To 1 Step -1
			mcolP46ExPatDeclaration.Remove(lngCounter)
		Next lngCounter

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolP46ExPatDeclaration = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()

		Clear()

		mcolP46ExPatDeclaration = Nothing

	End Sub
End Class

Public Class clsP46ExPatDeclaration

	Private Const mstr_MODULE_NAME As String = "clsP46ExPatDeclaration"

	Private mlngPKP46ExPatDeclaration As Long
	Private mlngFKEmployee As Long
	Private mblnEUCommonWealthCitizen As Boolean
	Private mstrStatement As String
	Private mblnSLoan As Boolean
	Private mblnEPM6Scheme As Boolean
	''' <summary>
	''' Holds the Date type's default value until it is set, because a Date cannot hold Nothing.
	''' </summary>
	Private mdtmStartDate As Date
	Private mstrP46ExPatStatus As String
	''' <summary>
	''' Status, error and correlation text stay Nothing until assigned; Visual Basic string
	''' comparison treats Nothing as equal to an empty string.
	''' </summary>
	Private mstrP46ExPatError As String
	Private mstrP46ExPatCorrelationID As String
	Private mlngFKP46ExPatDeclarationPreviousYear As Long

	Public Property PKP46ExPatDeclaration() As Long
		Get
			PKP46ExPatDeclaration =  mlngPKP46ExPatDeclaration

		End Get
		Set(ByVal Value As Long)
			mlngPKP46ExPatDeclaration = Value

		End Set
	End Property

	Public Property FKEmployee() As Long
		Get
			FKEmployee =  mlngFKEmployee

		End Get
		Set(ByVal Value As Long)
			mlngFKEmployee = Value

		End Set
	End Property

	Public Property EUCommonWealthCitizen() As Boolean
		Get
			EUCommonWealthCitizen =  mblnEUCommonWealthCitizen

		End Get
		Set(ByVal Value As Boolean)
			mblnEUCommonWealthCitizen = Value

		End Set
	End Property

	Public Property Statement() As String
		Get
			Statement =  mstrStatement

		End Get
		Set(ByVal Value As String)
			mstrStatement = Value

		End Set
	End Property

	Public Property SLoan() As Boolean
		Get
			SLoan =  mblnSLoan

		End Get
		Set(ByVal Value As Boolean)
			mblnSLoan = Value

		End Set
	End Property

	Public Property EPM6Scheme() As Boolean
		Get
			EPM6Scheme =  mblnEPM6Scheme

		End Get
		Set(ByVal Value As Boolean)
			mblnEPM6Scheme = Value

		End Set
	End Property

	Public Property StartDate() As Date
		Get
			StartDate =  mdtmStartDate

		End Get
		Set(ByVal Value As Date)
			mdtmStartDate = Value

		End Set
	End Property

	Public Property P46ExPatStatus() As String
		Get
			P46ExPatStatus =  mstrP46ExPatStatus

		End Get
		Set(ByVal Value As String)
			mstrP46ExPatStatus = Value

		End Set
	End Property

	Public Property P46ExPatError() As String
		Get
			P46ExPatError =  mstrP46ExPatError

		End Get
		Set(ByVal Value As String)
			mstrP46ExPatError = Value

		End Set
	End Property

	Public Property P46ExPatCorrelationID() As String
		Get
			P46ExPatCorrelationID =  mstrP46ExPatCorrelationID

		End Get
		Set(ByVal Value As String)
			mstrP46ExPatCorrelationID = Value

		End Set
	End Property

	Public Property FKP46ExPatDeclarationPreviousYear() As Long
		Get
			FKP46ExPatDeclarationPreviousYear =  mlngFKP46ExPatDeclarationPreviousYear

		End Get
		Set(ByVal Value As Long)
			mlngFKP46ExPatDeclarationPreviousYear = Value

		End Set
	End Property

End Class
