' Holds one LU_AEODeduction record with two earnings bounds, a fixed amount and two whole-number
' percentages, each stored exactly as given. clsLUAEODeductions.Add creates instances through the
' parameterless constructor and returns them to the caller to fill in. Nothing here keeps
' LowerEarnings at or below UpperEarnings, and nothing limits the percentages to any range. Any
' such rule has to be enforced by the code that reads these values.
Option Strict Off
Option Explicit On


Public Class clsLUAEODeduction
	' ************************************************************************************************
	' * Module      : clsLUAEODeduction.cls
	' *
	' * Description : This module contains the Data class for the LU_AEODeduction entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLUAEODeduction"

	' Local variables to hold property values
	Private mlngPKLUAEODeduction As Long
	''' <summary>
	''' Holds a free string that nothing restricts to a fixed set of values, and it stays Nothing
	''' until assigned.
	''' </summary>
	Private mstrPayFrequency As String
	''' <summary>
	''' Typed as Double, so a bound keeps a fractional amount such as 123.45.
	''' </summary>
	Private mdblLowerEarnings As Double
	Private mdblUpperEarnings As Double
	Private mdblDeductionAmount As Double
	''' <summary>
	''' Typed as Long, so only whole percentages survive. With Option Strict Off, assigning 2.5
	''' rounds half to even and stores 2, while assigning 3.5 stores 4.
	''' </summary>
	Private mlngDeductionPercentage As Long
	''' <summary>
	''' Uses the same whole-number storage and half-to-even rounding as DeductionPercentage.
	''' </summary>
	Private mlngRemainderPercentage As Long
	''' <summary>
	''' Accepts any number, because nothing here maps the value onto a fixed list.
	''' </summary>
	Private mlngAEOType As Long
	Private mlngFKLUAEODeductionPreviousYear As Long

	Public Property PKLUAEODeduction() As Long
		Get
			PKLUAEODeduction = mlngPKLUAEODeduction
		End Get
		Set(ByVal Value As Long)
			mlngPKLUAEODeduction = Value
		End Set
	End Property

	Public Property PayFrequency() As String
		Get
			PayFrequency = mstrPayFrequency
		End Get
		Set(ByVal Value As String)
			mstrPayFrequency = Value
		End Set
	End Property

	Public Property LowerEarnings() As Double
		Get
			LowerEarnings = mdblLowerEarnings
		End Get
		Set(ByVal Value As Double)
			mdblLowerEarnings = Value
		End Set
	End Property

	Public Property UpperEarnings() As Double
		Get
			UpperEarnings = mdblUpperEarnings
		End Get
		Set(ByVal Value As Double)
			mdblUpperEarnings = Value
		End Set
	End Property

	Public Property DeductionAmount() As Double
		Get
			DeductionAmount = mdblDeductionAmount
		End Get
		Set(ByVal Value As Double)
			mdblDeductionAmount = Value
		End Set
	End Property

	Public Property DeductionPercentage() As Long
		Get
			DeductionPercentage = mlngDeductionPercentage
		End Get
		Set(ByVal Value As Long)
			mlngDeductionPercentage = Value
		End Set
	End Property

	Public Property RemainderPercentage() As Long
		Get
			RemainderPercentage = mlngRemainderPercentage
		End Get
		Set(ByVal Value As Long)
			mlngRemainderPercentage = Value
		End Set
	End Property

	Public Property AEOType() As Long
		Get
			AEOType = mlngAEOType
		End Get
		Set(ByVal Value As Long)
			mlngAEOType = Value
		End Set
	End Property

	Public Property FKLUAEODeductionPreviousYear() As Long
		Get
			FKLUAEODeductionPreviousYear = mlngFKLUAEODeductionPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKLUAEODeductionPreviousYear = Value
		End Set
	End Property

End Class
