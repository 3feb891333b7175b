' Keeps clsLUBank objects in a one-based Microsoft.VisualBasic Collection. New creates the empty
' collection. Add makes a blank clsLUBank, stores it under an optional key and returns it so the
' caller can fill it. Item, Count, Remove and Clear all work on that same collection, by position
' or by key.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsLUBanks

  Private mcolLUBank As VB.Collection

  ''' <summary>
  ''' Returns the wrapped collection itself, so changes made through it show up in Count and Item.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As VB.Collection
    Get
      CollectionObj = mcolLUBank
    End Get
  End Property

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUBanks"

#End Region

#Region "Methods"

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUBank

    On Error GoTo ErrHandler

    Dim objLUBank As New clsLUBank
    ' An empty or Nothing key stores the object without a key. A key already in use makes
    ' Collection.Add raise an error, which the handler below passes on.
    If Len(vstrKey) = 0 Then
      mcolLUBank.Add(objLUBank)
    Else
      mcolLUBank.Add(objLUBank, vstrKey)
    End If
    Add = objLUBank
    objLUBank = Nothing

    Exit Function

ErrHandler:
    With Err
      ' When Source is just the assembly name, it is replaced with this method's name; then the
      ' error is raised again with its original number and description.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUBanks.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUBank
    Get
      Item = mcolLUBank(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUBank.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    mcolLUBank.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()

    Dim lngCount As Integer
    ' Removing from the end keeps each remaining index valid. On an empty collection the loop does
    ' not run.
    For lngCount = mcolLUBank.Count To 1 Step -1 'loop backwards
      mcolLUBank.Remove(lngCount)
    Next lngCount

  End Sub
#End Region

#Region "Standard Class Methods"

  Private Sub Class_Initialize_Renamed()

    mcolLUBank = New VB.Collection

  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    mcolLUBank = Nothing

  End Sub

  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
#End Region

End Class
