' Holds a batch number, its key value and a default path string, each exposed through a plain
' read/write property with no checks.
Option Strict Off
Option Explicit On
Public Class clsBatchNumber
	
	Private Const mstr_MODULE_NAME As String = "clsBatchNumber"
	
	Private mlngPKBatchNumber As Long
	Private mlngBatchNumber As Long
	''' <summary>
	''' Starts as Nothing, not an empty string, until a caller sets it.
	''' </summary>
	Private mstrDefaultPath As String
	
	
	Public Property PKBatchNumber() As Long
		Get
			PKBatchNumber = mlngPKBatchNumber
		End Get
		Set(ByVal Value As Long)
			mlngPKBatchNumber = Value
		End Set
	End Property
	
	Public Property BatchNumber() As Long
		Get
			BatchNumber = mlngBatchNumber
		End Get
		Set(ByVal Value As Long)
			mlngBatchNumber = Value
		End Set
	End Property
	
	Public Property DefaultPath() As String
		Get
			DefaultPath = mstrDefaultPath
		End Get
		Set(ByVal Value As String)
			mstrDefaultPath = Value
		End Set
	End Property
End Class
