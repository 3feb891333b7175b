' Keeps clsP35Detail objects in a Visual Basic Collection created by the constructor. Add makes
' each new member with all fields at their defaults and returns it, and the default Item property
' returns members by 1-based position or key.
Option Strict Off
Option Explicit On

Imports System

Public Class clsP35Details

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsP35Details"

  Private mcolP35Detail As Collection

  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolP35Detail
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsP35Detail
    On Error GoTo ErrHandler

    Dim objNewMember As clsP35Detail
    objNewMember = New clsP35Detail
    If Len(vstrKey) = 0 Then
      mcolP35Detail.Add(objNewMember)
    Else
      mcolP35Detail.Add(objNewMember, vstrKey)
    End If
    ' Return the object created.
    Add = objNewMember
    ' Clearing the local variable does not release the object, because the Collection and the
    ' return value still refer to it.
    objNewMember = Nothing

    Exit Function
ErrHandler:
    With Err
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsP35Details.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With
    Exit Function
  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsP35Detail
    Get
      Item = mcolP35Detail.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolP35Detail.Count()
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolP35Detail.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intLoop As Integer
    intLoop = mcolP35Detail.Count
    ' Working down from the last position, three members are removed as 3, 2, then 1, so no
    ' removal moves a member still to be removed; an empty collection skips the loop.
    While intLoop >= 1
      mcolP35Detail.Remove(intLoop)
      intLoop = intLoop - 1
    End While
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolP35Detail = New Collection
  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolP35Detail = Nothing
  End Sub

End Class
