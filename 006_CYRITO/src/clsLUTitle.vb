' Holds one record's values in private fields behind read/write properties that hand back exactly
' what was stored, with no checks, defaults or side effects. clsLUTitles.Add creates these objects
' with every field at its type default, so callers fill them in after adding.
Option Strict Off
Option Explicit On

Imports System

Public Class clsLUTitle

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsLUTitle"

  ' Local copy of properties.
  Private mlngPKLUTitle As Long
  Private mlngSortOrder As Long
  Private mblnModifiable As Boolean
  ''' <summary>
  ''' Starts as Nothing until Title is set.
  ''' </summary>
  Private mstrTitle As String
  ''' <summary>
  ''' Gender is a plain Long; this class does not limit it to any set of values.
  ''' </summary>
  Private mlngGender As Long
  ''' <summary>
  ''' Stored as given; no link to another record is checked here.
  ''' </summary>
  Private mlngFKLUTitlePreviousYear As Long

  Public Property PKLUTitle() As Long
    Get
      PKLUTitle = mlngPKLUTitle
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKLUTitle = vlngNewValue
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

  Public Property Title() As String
    Get
      Title = mstrTitle
    End Get
    Set(ByVal vstrNewValue As String)
      mstrTitle = vstrNewValue
    End Set
  End Property

  Public Property Gender() As Long
    Get
      Gender = mlngGender
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngGender = vlngNewValue
    End Set
  End Property

  Public Property FKLUTitlePreviousYear() As Long
    Get
      FKLUTitlePreviousYear = mlngFKLUTitlePreviousYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKLUTitlePreviousYear = vlngNewValue
    End Set
  End Property

End Class
