' Holds one sender entry in private fields behind plain read/write properties with no checks.
' clsLUSenders.Add creates these objects and callers then fill them in.
Option Strict Off
Option Explicit On

Public Class clsLUSender

  ''' <summary>
  ''' Until set, the Long fields read 0 and Sender reads Nothing. Unlike the other entry classes,
  ''' this one has no Modifiable value.
  ''' </summary>
  Private mlngPKLUSender As Long
  Private mlngSortOrder As Long
  Private mstrSender As String
  Private mlngFKLUSenderPreviousYear As Long

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUSender"

#End Region

#Region "Properties"
  Property PKLUSender() As Long
    Get
      PKLUSender = mlngPKLUSender
    End Get
    Set(ByVal Value As Long)
      mlngPKLUSender = Value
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

  Property Sender() As String
    Get
      Sender = mstrSender
    End Get
    Set(ByVal Value As String)
      mstrSender = Value
    End Set
  End Property

  Property FKLUSenderPreviousYear() As Long
    Get
      FKLUSenderPreviousYear = mlngFKLUSenderPreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKLUSenderPreviousYear = Value
    End Set
  End Property

#End Region

End Class
