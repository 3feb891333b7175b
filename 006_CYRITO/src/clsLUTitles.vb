' Keeps clsLUTitle objects in a Visual Basic Collection built in the constructor. New members come
' from Add, which returns each empty object for the caller to fill. CollectionObj gives out the
' same Collection, so changes made through it show up in Count and Item.
Option Strict Off
Option Explicit On

Imports System

Public Class clsLUTitles

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsLUTitles"

  Private mcolLUTitle As Collection

  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolLUTitle
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUTitle
    On Error GoTo ErrHandler

    Dim objNewMember As clsLUTitle
    objNewMember = New clsLUTitle
    If Len(vstrKey) = 0 Then
      mcolLUTitle.Add(objNewMember)
    Else
      mcolLUTitle.Add(objNewMember, vstrKey)
    End If
    ' Return the object created.
    Add = objNewMember
    objNewMember = Nothing

    Exit Function
ErrHandler:
    With Err
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUTitles.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With
    Exit Function
  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUTitle
    Get
      ' Numbers select a 1-based position and strings select a key; a missing one makes the
      ' Collection raise.
      Item = mcolLUTitle.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUTitle.Count()
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolLUTitle.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intLoop As Integer
    intLoop = mcolLUTitle.Count
    ' Removes from the last position down, so with three members it removes 3, 2, then 1, and no
    ' removal shifts a position still to come.
    While intLoop >= 1
      mcolLUTitle.Remove(intLoop)
      intLoop = intLoop - 1
    End While
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolLUTitle = New Collection
  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolLUTitle = Nothing
  End Sub

End Class
