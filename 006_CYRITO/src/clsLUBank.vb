' Holds the values of one bank entry in private fields behind read/write properties. The
' properties do no validation, conversion or other work. clsLUBanks.Add creates these objects and
' keeps them in its collection, and callers then fill in the properties.
Option Strict Off
Option Explicit On

Public Class clsLUBank

  ''' <summary>
  ''' Until they are set, the fields hold the language defaults: 0 for the Long fields, False for
  ''' the Boolean and Nothing for the String fields. A caller that reads BankName before assigning
  ''' it gets Nothing, not an empty string.
  ''' </summary>
  Private mlngPKLUBank As Long
  Private mlngSortOrder As Long
  Private mblnModifiable As Boolean
  Private mstrBankName As String
  Private mstrBankSortCode As String
  Private mstrBankBranch As String
  Private mlngFKLUBankPreviousYear As Long

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUBank"

#End Region

#Region "Properties"
  Property PKLUBank() As Long
    Get
      PKLUBank = mlngPKLUBank
    End Get
    Set(ByVal Value As Long)
      mlngPKLUBank = Value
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

  Property BankName() As String
    Get
      BankName = mstrBankName
    End Get
    Set(ByVal Value As String)
      mstrBankName = Value
    End Set
  End Property

  Property BankSortCode() As String
    Get
      BankSortCode = mstrBankSortCode
    End Get
    Set(ByVal Value As String)
      mstrBankSortCode = Value
    End Set
  End Property

  Property BankBranch() As String
    Get
      BankBranch = mstrBankBranch
    End Get
    Set(ByVal Value As String)
      mstrBankBranch = Value
    End Set
  End Property

  ''' <summary>
  ''' Stored exactly as given; nothing here checks that it matches the PKLUBank of any other object.
  ''' </summary>
  Property FKLUBankPreviousYear() As Long
    Get
      FKLUBankPreviousYear = mlngFKLUBankPreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKLUBankPreviousYear = Value
    End Set
  End Property

#End Region

End Class
