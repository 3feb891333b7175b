' Holds one pay frequency entry: a display string, a separate Long code and the sort and link
' values, each behind a plain read/write property. clsLUPayFrequencys.Add creates these objects
' and callers fill them in.
Option Strict Off
Option Explicit On

Public Class clsLUPayFrequency

  ''' <summary>
  ''' Until set, the Long fields read 0, Modifiable reads False and PayFrequency reads Nothing.
  ''' </summary>
  Private mlngPKLUPayFrequency As Long
  Private mlngSortOrder As Long
  Private mblnModifiable As Boolean
  Private mstrPayFrequency As String
  Private mlngenmPayFrequency As Long
  Private mlngFKLUPayFrequencyPreviousYear As Long

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUPayFrequency"

#End Region

#Region "Properties"
  Property PKLUPayFrequency() As Long
    Get
      PKLUPayFrequency = mlngPKLUPayFrequency
    End Get
    Set(ByVal Value As Long)
      mlngPKLUPayFrequency = Value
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

  Property PayFrequency() As String
    Get
      PayFrequency = mstrPayFrequency
    End Get
    Set(ByVal Value As String)
      mstrPayFrequency = Value
    End Set
  End Property

  ''' <summary>
  ''' Stored separately from the PayFrequency text; nothing here keeps the two consistent, so a
  ''' caller has to set both.
  ''' </summary>
  Property enmPayFrequency() As Long
    Get
      enmPayFrequency = mlngenmPayFrequency
    End Get
    Set(ByVal Value As Long)
      mlngenmPayFrequency = Value
    End Set
  End Property

  ''' <summary>
  ''' Kept as given, with no check against another object's PKLUPayFrequency.
  ''' </summary>
  Property FKLUPayFrequencyPreviousYear() As Long
    Get
      FKLUPayFrequencyPreviousYear = mlngFKLUPayFrequencyPreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKLUPayFrequencyPreviousYear = Value
    End Set
  End Property

#End Region

End Class
