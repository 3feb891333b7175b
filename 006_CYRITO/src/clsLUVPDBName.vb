' Holds one record's values in private fields, each exposed by a read/write property that returns
' the last value stored and does no validation. clsLUVPDBNames.Add creates these objects blank,
' leaving callers to set the properties.
Option Strict Off
Option Explicit On

Imports System

Public Class clsLUVPDBName

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsLUVPDBName"

  ' Local copy of properties.
  Private mlngPKLUVPDBName As Long
  Private mlngSortOrder As Long
  ''' <summary>
  ''' False until set, because Boolean fields start False; nothing here enforces it when other
  ''' properties change.
  ''' </summary>
  Private mblnModifiable As Boolean
  Private mstrVPDBName As String
  ''' <summary>
  ''' Stored as given; this class never checks that it matches another record's key.
  ''' </summary>
  Private mlngFKLUVPDBNamePreviousYear As Long

  Public Property PKLUVPDBName() As Long
    Get
      PKLUVPDBName = mlngPKLUVPDBName
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKLUVPDBName = vlngNewValue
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

  Public Property VPDBName() As String
    Get
      VPDBName = mstrVPDBName
    End Get
    Set(ByVal vstrNewValue As String)
      mstrVPDBName = vstrNewValue
    End Set
  End Property

  Public Property FKLUVPDBNamePreviousYear() As Long
    Get
      FKLUVPDBNamePreviousYear = mlngFKLUVPDBNamePreviousYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKLUVPDBNamePreviousYear = vlngNewValue
    End Set
  End Property

End Class
