' Holds one payroll status entry: its text, a separate Long code and the sort and link values,
' each behind a plain read/write property. clsLUPayrollStatuss.Add creates these objects and
' callers then fill them in.
Option Strict Off
Option Explicit On

Public Class clsLUPayrollStatus

  ''' <summary>
  ''' Until set, the Long fields read 0, Modifiable reads False and PayrollStatus reads Nothing, not
  ''' an empty string.
  ''' </summary>
  Private mlngPKLUPayrollStatus As Long
  Private mlngSortOrder As Long
  Private mblnModifiable As Boolean
  Private mstrPayrollStatus As String
  Private mlngenmPayrollStatus As Long
  Private mlngFKLUPayrollStatusPreviousYear As Long

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUPayrollStatus"

#End Region

#Region "Properties"
  Property PKLUPayrollStatus() As Long
    Get
      PKLUPayrollStatus = mlngPKLUPayrollStatus
    End Get
    Set(ByVal Value As Long)
      mlngPKLUPayrollStatus = Value
    End Set
  End Property

  Property SortOrder() As Long
    Get
      SortOrder = mlngSortOrder
    End Get
    Set(ByVal Value As Long)
      mlngSortOrder = Value
    End Set
  End Property

  Property Modifiable() As Boolean
    Get
      Modifiable = mblnModifiable
    End Get
    Set(ByVal Value As Boolean)
      mblnModifiable = Value
    End Set
  End Property

  Property PayrollStatus() As String
    Get
      PayrollStatus = mstrPayrollStatus
    End Get
    Set(ByVal Value As String)
      mstrPayrollStatus = Value
    End Set
  End Property

  ''' <summary>
  ''' Stored separately from the PayrollStatus text; nothing here keeps the two consistent, so
  ''' callers must set both.
  ''' </summary>
  Property enmPayrollStatus() As Long
    Get
      enmPayrollStatus = mlngenmPayrollStatus
    End Get
    Set(ByVal Value As Long)
      mlngenmPayrollStatus = Value
    End Set
  End Property

  ''' <summary>
  ''' Kept as given, with no check against another object's PKLUPayrollStatus.
  ''' </summary>
  Property FKLUPayrollStatusPreviousYear() As Long
    Get
      FKLUPayrollStatusPreviousYear = mlngFKLUPayrollStatusPreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKLUPayrollStatusPreviousYear = Value
    End Set
  End Property

#End Region

End Class
