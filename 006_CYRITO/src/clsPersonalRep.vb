' Holds one personal representative's details for an employee: a key, a title key, the employee
' key, the names, four address lines, a postcode and a previous-year key. Each property returns or
' stores its private field unchanged, with no validation and no link between fields.
' clsPersonalReps.Add creates blank instances for callers to fill in.
Option Strict Off
Option Explicit On

Public Class clsPersonalRep

	Private Const mstr_MODULE_NAME As String = "clsPersonalRep"
	Private mlngPKPersonalRep As Long
	Private mlngFKTitlePersonalRep As Long
	''' <summary>
	''' FKEmployee links the representative to an employee only by key value. Nothing here stops
	''' several representatives from carrying the same employee key.
	''' </summary>
	Private mlngFKEmployee As Long
	Private mstrPersonalRepSurname As String
	Private mstrPersonalRepForenames As String
	''' <summary>
	''' The four address lines and the postcode are separate Strings with no length or format rule.
	''' Lines that were never set read as Nothing, not as a String object.
	''' </summary>
	Private mstrPersonalRepAddress1 As String
	Private mstrPersonalRepAddress2 As String
	Private mstrPersonalRepAddress3 As String
	Private mstrPersonalRepAddress4 As String
	Private mstrPersonalRepPostCode As String
	''' <summary>
	''' FKPersonalRepPreviousYear stores only a key; it does not load or hold another clsPersonalRep
	''' instance.
	''' </summary>
	Private mlngFKPersonalRepPreviousYear As Long

	Public Property PKPersonalRep() As Long
		Get
			PKPersonalRep = mlngPKPersonalRep
		End Get
		Set(ByVal Value As Long)
			mlngPKPersonalRep = value
		End Set
	End Property

	Public Property FKTitlePersonalRep() As Long
		Get
			FKTitlePersonalRep = mlngFKTitlePersonalRep
		End Get
		Set(ByVal Value As Long)
			mlngFKTitlePersonalRep = value
		End Set
	End Property

	Public Property FKEmployee() As Long
		Get
			FKEmployee = mlngFKEmployee
		End Get
		Set(ByVal Value As Long)
			mlngFKEmployee = value
		End Set
	End Property

	Public Property PersonalRepSurname() As String
		Get
			PersonalRepSurname = mstrPersonalRepSurname
		End Get
		Set(ByVal Value As String)
			mstrPersonalRepSurname = value
		End Set
	End Property

	Public Property PersonalRepForenames() As String
		Get
			PersonalRepForenames = mstrPersonalRepForenames
		End Get
		Set(ByVal Value As String)
			mstrPersonalRepForenames = value
		End Set
	End Property

	Public Property PersonalRepAddress1() As String
		Get
			PersonalRepAddress1 = mstrPersonalRepAddress1
		End Get
		Set(ByVal Value As String)
			mstrPersonalRepAddress1 = value
		End Set
	End Property

	Public Property PersonalRepAddress2() As String
		Get
			PersonalRepAddress2 = mstrPersonalRepAddress2
		End Get
		Set(ByVal Value As String)
			mstrPersonalRepAddress2 = value
		End Set
	End Property

	Public Property PersonalRepAddress3() As String
		Get
			PersonalRepAddress3 = mstrPersonalRepAddress3
		End Get
		Set(ByVal Value As String)
			mstrPersonalRepAddress3 = value
		End Set
	End Property

	Public Property PersonalRepAddress4() As String
		Get
			PersonalRepAddress4 = mstrPersonalRepAddress4
		End Get
		Set(ByVal Value As String)
			mstrPersonalRepAddress4 = value
		End Set
	End Property

	Public Property PersonalRepPostCode() As String
		Get
			PersonalRepPostCode = mstrPersonalRepPostCode
		End Get
		Set(ByVal Value As String)
			mstrPersonalRepPostCode = value
		End Set
	End Property

	Public Property FKPersonalRepPreviousYear() As Long
		Get
			FKPersonalRepPreviousYear = mlngFKPersonalRepPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKPersonalRepPreviousYear = value
		End Set
	End Property

End Class
