' Holds one audit entry: the company and employee it concerns, when the change was made, a
' description, and the old and new values as text. Each property stores and returns its own
' private field with no validation or conversion.
Option Strict Off
Option Explicit On
Public Class clsAudit
	
	Private Const mstr_MODULE_NAME As String = "clsAudit"
	
	Private mlngPKAudit As Long
	Private mlngFKCompany As Long
	Private mlngFKEmployee As Long
	''' <summary>
	''' This field and the time field both hold full Date values; nothing here splits the date part
	''' from the time part, so callers decide which part each one carries.
	''' </summary>
	Private mdtmDateChanged As Date
	Private mdtmTimeChanged As Date
	Private mstrChangeDescription As String
	''' <summary>
	''' The old and new values are kept as strings, whatever the type of the data that changed.
	''' </summary>
	Private mstrOldValue As String
	Private mstrNewValue As String
	''' <summary>
	''' Starts False for a new instance until a caller sets it.
	''' </summary>
	Private mblnProcessing As Boolean
	Private mlngFKAuditPreviousYear As Long
	
	
	Public Property PKAudit() As Long
		Get
			PKAudit = mlngPKAudit
		End Get
		Set(ByVal Value As Long)
			mlngPKAudit = Value
		End Set
	End Property
	
	Public Property FKCompany() As Long
		Get
			FKCompany = mlngFKCompany
		End Get
		Set(ByVal Value As Long)
			mlngFKCompany = Value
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
	
	Public Property DateChanged() As Date
		Get
			DateChanged = mdtmDateChanged
		End Get
		Set(ByVal Value As Date)
			mdtmDateChanged = Value
		End Set
	End Property
	
	Public Property TimeChanged() As Date
		Get
			TimeChanged = mdtmTimeChanged
		End Get
		Set(ByVal Value As Date)
			mdtmTimeChanged = Value
		End Set
	End Property
	
	
	Public Property ChangeDescription() As String
		Get
			ChangeDescription = mstrChangeDescription
		End Get
		Set(ByVal Value As String)
			mstrChangeDescription = Value
		End Set
	End Property
	
	Public Property OldValue() As String
		Get
			OldValue = mstrOldValue
		End Get
		Set(ByVal Value As String)
			mstrOldValue = Value
		End Set
	End Property
	
	Public Property NewValue() As String
		Get
			NewValue = mstrNewValue
		End Get
		Set(ByVal Value As String)
			mstrNewValue = Value
		End Set
	End Property
	
	Public Property Processing() As Boolean
		Get
			Processing = mblnProcessing
		End Get
		Set(ByVal Value As Boolean)
			mblnProcessing = Value
		End Set
	End Property
	
	Public Property FKAuditPreviousYear() As Long
		Get
			FKAuditPreviousYear = mlngFKAuditPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKAuditPreviousYear = Value
		End Set
	End Property
	
	
End Class
