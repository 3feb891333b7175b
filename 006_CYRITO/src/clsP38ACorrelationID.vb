' Holds one record's values in private fields, each behind a read/write property that returns what
' was last stored, with no validation. The status and error strings are independent, so nothing
' here clears the error text when the status changes.
Option Strict Off
Option Explicit On

Imports System

Public Class clsP38ACorrelationID

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsP38ACorrelationID"

  ' Local copy of properties.
  Private mlngPKP38ACorrelationID As Long
  ''' <summary>
  ''' Starts as Nothing; the three strings here all stay Nothing until they are set.
  ''' </summary>
  Private mstrEOYP38ACorreleationID As String
  Private mstrEOYP38AStatus As String
  Private mstrEOYP38AError As String
  ''' <summary>
  ''' Blank is a plain flag and is not worked out from whether the strings are empty.
  ''' </summary>
  Private mblnBlank As Boolean
  ''' <summary>
  ''' Stored as given; the class never checks it against another record.
  ''' </summary>
  Private mlngFKP38ACorrelationIDPreviousYear As Long

  Public Property PKP38ACorrelationID() As Long
    Get
      PKP38ACorrelationID = mlngPKP38ACorrelationID
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKP38ACorrelationID = vlngNewValue
    End Set
  End Property

  Public Property EOYP38ACorreleationID() As String
    Get
      EOYP38ACorreleationID = mstrEOYP38ACorreleationID
    End Get
    Set(ByVal vstrNewValue As String)
      mstrEOYP38ACorreleationID = vstrNewValue
    End Set
  End Property

  Public Property EOYP38AStatus() As String
    Get
      EOYP38AStatus = mstrEOYP38AStatus
    End Get
    Set(ByVal vstrNewValue As String)
      mstrEOYP38AStatus = vstrNewValue
    End Set
  End Property

  Public Property EOYP38AError() As String
    Get
      EOYP38AError = mstrEOYP38AError
    End Get
    Set(ByVal vstrNewValue As String)
      mstrEOYP38AError = vstrNewValue
    End Set
  End Property

  Public Property Blank() As Boolean
    Get
      Blank = mblnBlank
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnBlank = vblnNewValue
    End Set
  End Property

  Public Property FKP38ACorrelationIDPreviousYear() As Long
    Get
      FKP38ACorrelationIDPreviousYear = mlngFKP38ACorrelationIDPreviousYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKP38ACorrelationIDPreviousYear = vlngNewValue
    End Set
  End Property

End Class
