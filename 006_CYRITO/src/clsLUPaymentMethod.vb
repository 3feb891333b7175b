' Holds one payment method entry: its text, a separate Long code and the sort and link values,
' each behind a plain read/write property. clsLUPaymentMethods.Add creates these objects and
' callers then fill them in.
Option Strict Off
Option Explicit On

Public Class clsLUPaymentMethod

  ''' <summary>
  ''' Until set, the Long fields read 0, Modifiable reads False and PaymentMethod reads Nothing, not
  ''' an empty string.
  ''' </summary>
  Private mlngPKLUPaymentMethod As Long
  Private mlngSortOrder As Long
  Private mblnModifiable As Boolean
  Private mstrPaymentMethod As String
  Private mlngenmPaymentMethod As Long
  Private mlngFKLUPaymentMethodPreviousYear As Long

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUPaymentMethod"

#End Region

#Region "Properties"
  Property PKLUPaymentMethod() As Long
    Get
      PKLUPaymentMethod = mlngPKLUPaymentMethod
    End Get
    Set(ByVal Value As Long)
      mlngPKLUPaymentMethod = Value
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

  Property PaymentMethod() As String
    Get
      PaymentMethod = mstrPaymentMethod
    End Get
    Set(ByVal Value As String)
      mstrPaymentMethod = Value
    End Set
  End Property

  ''' <summary>
  ''' Kept apart from the PaymentMethod text; nothing here keeps the two consistent, so callers set
  ''' both.
  ''' </summary>
  Property enmPaymentMethod() As Long
    Get
      enmPaymentMethod = mlngenmPaymentMethod
    End Get
    Set(ByVal Value As Long)
      mlngenmPaymentMethod = Value
    End Set
  End Property

  ''' <summary>
  ''' Stored as given, with no check against another object's PKLUPaymentMethod.
  ''' </summary>
  Property FKLUPaymentMethodPreviousYear() As Long
    Get
      FKLUPaymentMethodPreviousYear = mlngFKLUPaymentMethodPreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKLUPaymentMethodPreviousYear = Value
    End Set
  End Property

#End Region

End Class
