Option Strict Off
Option Explicit On


''' <summary>
''' Plain data holder with no checks in its setters. Unset keys read 0 and AEOIssuingBody reads
''' Nothing.
''' </summary>
Public Class clsLUAEOIssuingBody

	' ************************************************************************************************
	' * Module      : clsLUAEOIssuingBody.cls
	' *
	' * Description : This module contains the Data class for the LU_AEOIssuingBody entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLUAEOIssuingBody"

	' Local variables to hold property values
	Private mlngPKLUAEOIssuingBody As Long
	Private mstrAEOIssuingBody As String
	''' <summary>
	''' Stores the previous-year key only; no lookup happens when it is set.
	''' </summary>
	Private mlngFKLUAEOIssuingBodyPreviousYear As Long

	Public Property PKLUAEOIssuingBody() As Long
		Get
			PKLUAEOIssuingBody = mlngPKLUAEOIssuingBody
		End Get
		Set(ByVal Value As Long)
			mlngPKLUAEOIssuingBody = Value
		End Set
	End Property

	Public Property AEOIssuingBody() As String
		Get
			AEOIssuingBody = mstrAEOIssuingBody
		End Get
		Set(ByVal Value As String)
			mstrAEOIssuingBody = Value
		End Set
	End Property

	Public Property FKLUAEOIssuingBodyPreviousYear() As Long
		Get
			FKLUAEOIssuingBodyPreviousYear = mlngFKLUAEOIssuingBodyPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKLUAEOIssuingBodyPreviousYear = Value
		End Set
	End Property

End Class
