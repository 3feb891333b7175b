' Holds one record's values in private fields, each behind a read/write property that returns
' exactly what was last stored, with no validation or change tracking. clsLUTaxYears.Add creates
' these objects empty, so callers must set every property they need afterwards.
Option Strict Off
Option Explicit On

Imports System

Public Class clsLUTaxYear

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsLUTaxYear"

  ' Local copy of properties.
  Private mlngPKLUTaxYear As Long
  ''' <summary>
  ''' Only stored here; nothing in this class sorts by it.
  ''' </summary>
  Private mlngSortOrder As Long
  Private mblnModifiable As Boolean
  ''' <summary>
  ''' Starts as Nothing, so TaxYear reads back Nothing, not an empty string, until it is set.
  ''' </summary>
  Private mstrTaxYear As String
  Private mlngFKLUTaxYearPreviousYear As Long

  Public Property PKLUTaxYear() As Long
    Get
      PKLUTaxYear = mlngPKLUTaxYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKLUTaxYear = vlngNewValue
    End Set
  End Property

  Public Property SortOrder() As Long
    Get
      SortOrder = mlngSortOrder
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngSortOrder = vlngNewValue
    End Set
  End Property

  Public Property Modifiable() As Boolean
    Get
      Modifiable = mblnModifiable
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnModifiable = vblnNewValue
    End Set
  End Property

  Public Property TaxYear() As String
    Get
      TaxYear = mstrTaxYear
    End Get
    Set(ByVal vstrNewValue As String)
      mstrTaxYear = vstrNewValue
    End Set
  End Property

  Public Property FKLUTaxYearPreviousYear() As Long
    Get
      FKLUTaxYearPreviousYear = mlngFKLUTaxYearPreviousYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKLUTaxYearPreviousYear = vlngNewValue
    End Set
  End Property

End Class
