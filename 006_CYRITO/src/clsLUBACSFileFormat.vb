' Holds one LU_BACSFileFormat lookup row as five fields that can each be set independently, with
' no logic of its own. clsLUBACSFileFormats.Add creates each instance empty and returns it to be
' filled in. A new row therefore reads as 0, False and Nothing until its properties are assigned.
Option Strict Off
Option Explicit On


Public Class clsLUBACSFileFormat
	' ************************************************************************************************
	' * Module      : clsLUBACSFileFormat.cls
	' *
	' * Description : This module contains the Data class for the LU_BACSFileFormat entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLUBACSFileFormat"

	' Local variables to hold property values
	Private mlngPKLUBACSFileFormat As Long
	''' <summary>
	''' Kept as a plain number; this class never sorts anything, so ordering is left to the code
	''' that reads the rows.
	''' </summary>
	Private mlngSortOrder As Long
	''' <summary>
	''' Only stored here; nothing in this class checks it or blocks changes to the other properties
	''' when it is False.
	''' </summary>
	Private mblnModifiable As Boolean
	Private mstrBACSFileFormat As String
	''' <summary>
	''' Starts at 0 until set, and this class never checks it against any other record.
	''' </summary>
	Private mlngFKLUBACSFileFormatPreviousYear As Long

	Public Property PKLUBACSFileFormat() As Long
		Get
			PKLUBACSFileFormat = mlngPKLUBACSFileFormat
		End Get
		Set(ByVal Value As Long)
			mlngPKLUBACSFileFormat = Value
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

	Public Property Modifiable() As Boolean
		Get
			Modifiable = mblnModifiable
		End Get
		Set(ByVal Value As Boolean)
			mblnModifiable = Value
		End Set
	End Property

	Public Property BACSFileFormat() As String
		Get
			BACSFileFormat = mstrBACSFileFormat
		End Get
		Set(ByVal Value As String)
			mstrBACSFileFormat = Value
		End Set
	End Property

	Public Property FKLUBACSFileFormatPreviousYear() As Long
		Get
			FKLUBACSFileFormatPreviousYear = mlngFKLUBACSFileFormatPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKLUBACSFileFormatPreviousYear = Value
		End Set
	End Property

End Class
