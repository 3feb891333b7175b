' Holds the values of one NI code entry in private fields behind plain read/write properties, with
' no checks. clsLUNICodes.Add creates these objects and callers then fill them in.
Option Strict Off
Option Explicit On

Public Class clsLUNICode

  ''' <summary>
  ''' Until set, the Long fields read 0, Modifiable reads False and NICode reads Nothing, not an
  ''' empty string.
  ''' </summary>
  Private mlngPKLUNICode As Long
  Private mlngSortOrder As Long
  Private mblnModifiable As Boolean
  Private mstrNICode As String
  Private mlngFKLUNICodePreviousYear As Long

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUNICode"

#End Region

#Region "Properties"
  Property PKLUNICode() As Long
    Get
      PKLUNICode = mlngPKLUNICode
    End Get
    Set(ByVal Value As Long)
      mlngPKLUNICode = Value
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

  Property NICode() As String
    Get
      NICode = mstrNICode
    End Get
    Set(ByVal Value As String)
      mstrNICode = Value
    End Set
  End Property

  ''' <summary>
  ''' Kept as given; nothing here checks it against another object's PKLUNICode.
  ''' </summary>
  Property FKLUNICodePreviousYear() As Long
    Get
      FKLUNICodePreviousYear = mlngFKLUNICodePreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKLUNICodePreviousYear = Value
    End Set
  End Property

#End Region

End Class
