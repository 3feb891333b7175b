' Keeps an ordered, optionally keyed list of clsP46Declaration records and defines each record as
' a plain set of read/write properties. The list class builds a Visual Basic Collection in its
' constructor. Add creates a blank record, stores it and hands back that same instance, so the
' caller fills in its properties afterwards. Item, Remove and Count pass straight through to the
' Collection, and CollectionObj hands out the Collection itself, so changes made through it show
' up here too. The record class does no validation and stores every value as given.
Option Explicit On

Imports System.Data.SqlClient

Public Class clsP46Declarations

	Private Const mstr_MODULE_NAME As String = "clsP46Declarations"

	Private mcolP46Declaration As Collection

	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolP46Declaration

		End Get
	End Property

	Public Function Add(Optional vstrKey As String = "") As clsP46Declaration

		' Any failure in Add, such as a key already in use, jumps to errAdd, which raises the same
		' error number and description again for the caller.
		On Error GoTo errAdd

		Dim objP46Declaration As New clsP46Declaration

		' An empty key stores the record by position only, so it can be reached by its 1-based
		' index but not by a key.
		If Len(vstrKey) = 0 Then
			mcolP46Declaration.Add(objP46Declaration)
		Else
			mcolP46Declaration.Add(objP46Declaration, vstrKey)
		End If

		'***************************************************
		'* Return a reference to the object we created
		'* from the function
		'***************************************************
		Add = objP46Declaration

		'Release our local reference to the Project object
		'(the collection will still have a reference to it, and will
		'release it when the collection terminates)
		objP46Declaration = Nothing

		Exit Function
errAdd:
		With Err()
			' When the error came from this assembly, its source is narrowed to the class and
			' method name so the caller can see where it was raised; errors from elsewhere keep
			' their own source.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsP46Declarations.Add"
			.Raise(Err.Number, .Source, Err.Description)
		End With


	End Function

	''' <summary>
	''' Accepts either a 1-based Integer index or a String key; an unknown key or an out-of-range
	''' index raises an error from the Collection, and nothing here handles it.
	''' </summary>
	Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsP46Declaration
		Get
			Item = mcolP46Declaration(vvntIndexOrKey)

		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolP46Declaration.Count

		End Get
	End Property

	Public Sub Remove(vvntIndexOrKey As Object)

		mcolP46Declaration.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		'****************************************************
		'* Purpose: Remove all project objects from the
		'*          collection object
		'* Inputs: None
		'* Outputs: None
		'****************************************************

		Dim lngCounter As Integer

		' Removes from the last position down to 1 so each index is still valid when it is
		' reached: with three records it removes 3, 2, then 1, and on an empty list the loop does
		' not run.
		For lngCounter = mcolP46Declaration.Count To 1 Step -1
			mcolP46Declaration.Remove(lngCounter)
		Next lngCounter

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolP46Declaration = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()

		Clear()

		mcolP46Declaration = Nothing

	End Sub
End Class

Public Class clsP46Declaration

	Private Const mstr_MODULE_NAME As String = "clsP46Declaration"

	Private mlngPKP46Declaration As Long
	Private mlngFKEmployee As Long
	''' <summary>
	''' The numbered declaration flags, including DECLARATION4, start as False and are set
	''' independently; nothing in this class checks how they combine.
	''' </summary>
	Private mblnDeclaration1 As Boolean
	Private mblnDeclaration2 As Boolean
	Private mblnDeclaration3 As Boolean
	Private mlngP46Class As Long
	Private mstrP46CorrelationID As String
	''' <summary>
	''' Status and error text stay Nothing until they are assigned.
	''' </summary>
	Private mstrP46Status As String
	Private mblnPrinted As Boolean
	Private mstrP46Error As String
	Private mblnSLoan As Boolean
	Private mBLNDECLARATION4 As Boolean
	Private mlngFKP46DeclarationPreviousYear As Long

	Public Property PKP46Declaration() As Long
		Get
			PKP46Declaration = mlngPKP46Declaration

		End Get
		Set(ByVal Value As Long)
			mlngPKP46Declaration = Value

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

	Public Property Declaration1() As Boolean
		Get
			Declaration1 = mblnDeclaration1

		End Get
		Set(ByVal Value As Boolean)
			mblnDeclaration1 = Value

		End Set
	End Property

	Public Property Declaration2() As Boolean
		Get
			Declaration2 = mblnDeclaration2

		End Get
		Set(ByVal Value As Boolean)
			mblnDeclaration2 = Value

		End Set
	End Property

	Public Property Declaration3() As Boolean
		Get
			Declaration3 = mblnDeclaration3

		End Get
		Set(ByVal Value As Boolean)
			mblnDeclaration3 = Value

		End Set
	End Property

	Public Property P46Class() As Long
		Get
			P46Class = mlngP46Class

		End Get
		Set(ByVal Value As Long)
			mlngP46Class = Value

		End Set
	End Property

	Public Property P46CorrelationID() As String
		Get
			P46CorrelationID = mstrP46CorrelationID

		End Get
		Set(ByVal Value As String)
			mstrP46CorrelationID = Value

		End Set
	End Property

	Public Property P46Status() As String
		Get
			P46Status = mstrP46Status

		End Get
		Set(ByVal Value As String)
			mstrP46Status = Value

		End Set
	End Property

	Public Property Printed() As Boolean
		Get
			Printed = mblnPrinted

		End Get
		Set(ByVal Value As Boolean)
			mblnPrinted = Value

		End Set
	End Property

	Public Property P46Error() As String
		Get
			P46Error = mstrP46Error

		End Get
		Set(ByVal Value As String)
			mstrP46Error = Value

		End Set
	End Property

	Public Property SLoan() As Boolean
		Get
			SLoan = mblnSLoan

		End Get
		Set(ByVal Value As Boolean)
			mblnSLoan = Value

		End Set
	End Property

	Public Property DECLARATION4() As Boolean
		Get
			DECLARATION4 = mBLNDECLARATION4

		End Get
		Set(ByVal Value As Boolean)
			mBLNDECLARATION4 = Value

		End Set
	End Property

	Public Property FKP46DeclarationPreviousYear() As Long
		Get
			FKP46DeclarationPreviousYear = mlngFKP46DeclarationPreviousYear

		End Get
		Set(ByVal Value As Long)
			mlngFKP46DeclarationPreviousYear = Value

		End Set
	End Property

End Class
