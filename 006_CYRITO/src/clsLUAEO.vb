' Holds one LU_AEO lookup record as plain fields behind read/write properties, with no validation
' or derived values. clsLUAEOs.Add builds an instance through the parameterless constructor,
' stores it in its Collection and returns it, so callers fill in the properties afterwards and
' every later Item lookup sees those same values. Because Option Strict is Off, a value of another
' type assigned to these properties is converted at run time, and a non-numeric string given to a
' Long property throws.
Option Strict Off
Option Explicit On


Public Class clsLUAEO
	' ************************************************************************************************
	' * Module      : clsLUAEO.cls
	' *
	' * Description : This module contains the Data class for the LU_AEO entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLUAEO"

	' Local variables to hold property values
	Private mlngPKLUAEO As Long
	''' <summary>
	''' Starts at 0, like every Long field here, until a caller assigns it.
	''' </summary>
	Private mlngSortOrder As Long
	Private mlngFKLUAEOIssuingBody As Long
	Private mstrDescription As String
	''' <summary>
	''' Starts as False until set, because Boolean fields default to False.
	''' </summary>
	Private mblnCFDeficit As Boolean
	Private mlngFKLUAEOPreviousYear As Long
	''' <summary>
	''' Stays Nothing until assigned, so a caller should not expect an empty string on a new
	''' instance.
	''' </summary>
	Private mstrID As String

	Public Property PKLUAEO() As Long
		Get
			PKLUAEO = mlngPKLUAEO
		End Get
		Set(ByVal Value As Long)
			mlngPKLUAEO = Value
		End Set
	End Property

	Public Property SortOrder() As Long
		Get
			SortOrder = mlngSortOrder
		End Get
		Set(ByVal Value As Long)
			mlngSortOrder = Value
		End Set
	End Property

	Public Property FKLUAEOIssuingBody() As Long
		Get
			FKLUAEOIssuingBody = mlngFKLUAEOIssuingBody
		End Get
		Set(ByVal Value As Long)
			mlngFKLUAEOIssuingBody = Value
		End Set
	End Property

	Public Property Description() As String
		Get
			Description = mstrDescription
		End Get
		Set(ByVal Value As String)
			mstrDescription = Value
		End Set
	End Property

	Public Property CFDeficit() As Boolean
		Get
			CFDeficit = mblnCFDeficit
		End Get
		Set(ByVal Value As Boolean)
			mblnCFDeficit = Value
		End Set
	End Property

	Public Property FKLUAEOPreviousYear() As Long
		Get
			FKLUAEOPreviousYear = mlngFKLUAEOPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKLUAEOPreviousYear = Value
		End Set
	End Property

	Public Property ID() As String
		Get
			ID = mstrID
		End Get
		Set(ByVal Value As String)
			mstrID = Value
		End Set
	End Property

End Class
