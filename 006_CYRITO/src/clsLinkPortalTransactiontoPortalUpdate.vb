' Records one link between a portal transaction and a portal update as three Long keys, each read
' and written directly with no checks. clsLinkPortalTransactiontoPortalUpdates.Add creates
' instances through the parameterless constructor and returns them to be filled in. The ProgId
' attribute sets the name under which the class is exposed to COM.
Option Strict Off
Option Explicit On


<System.Runtime.InteropServices.ProgId("clsTempHolMaint_NET.clsLinkPortalTransactionToPortalUpdate")> Public Class clsLinkPortalTransactionToPortalUpdate
	' ************************************************************************************************
	' * Module      : clsLinkPortalTransactionToPortalUpdate.cls
	' *
	' * Description : This module contains the Data class for the LinkPortalTransactiontoPortalUpdate entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLinkPortalTransactionToPortalUpdate"

	Private mlngPKLinkPortalTransactionToPortalUpdate As Long
	''' <summary>
	''' Starts at 0 until set, and nothing here checks that it refers to an existing record.
	''' </summary>
	Private mlngFKPortalTransaction As Long
	''' <summary>
	''' Set independently of FKPortalTransaction, so a half-filled link with one key still at 0 is
	''' possible.
	''' </summary>
	Private mlngFKPortalUpdate As Long

	Public Property PKLinkPortalTransactionToPortalUpdate() As Long
		Get
			PKLinkPortalTransactionToPortalUpdate = mlngPKLinkPortalTransactionToPortalUpdate
		End Get
		Set(ByVal Value As Long)
			mlngPKLinkPortalTransactionToPortalUpdate = Value
		End Set
	End Property

	Public Property FKPortalTransaction() As Long
		Get
			FKPortalTransaction = mlngFKPortalTransaction
		End Get
		Set(ByVal Value As Long)
			mlngFKPortalTransaction = Value
		End Set
	End Property

	Public Property FKPortalUpdate() As Long
		Get
			FKPortalUpdate = mlngFKPortalUpdate
		End Get
		Set(ByVal Value As Long)
			mlngFKPortalUpdate = Value
		End Set
	End Property


End Class
