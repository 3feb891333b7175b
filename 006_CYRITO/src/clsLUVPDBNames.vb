' Keeps clsLUVPDBName objects in a Visual Basic Collection created in the constructor. Add makes
' and returns each new empty member, and the default Item property gives members back typed by
' position or key. Count, Item and Clear read the same Collection that CollectionObj exposes.
Option Strict Off
Option Explicit On

Imports System

Public Class clsLUVPDBNames

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsLUVPDBNames"

  Private mcolLUVPDBName As Collection

  ''' <summary>
  ''' Returns the inner Collection itself, so a caller can iterate it with For Each or change it
  ''' directly.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolLUVPDBName
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUVPDBName
    On Error GoTo ErrHandler

    Dim objNewMember As clsLUVPDBName
    objNewMember = New clsLUVPDBName
    If Len(vstrKey) = 0 Then
      mcolLUVPDBName.Add(objNewMember)
    Else
      ' A key already in use makes Collection.Add raise; the handler below re-raises that error,
      ' so the caller gets the error instead of a member.
      mcolLUVPDBName.Add(objNewMember, vstrKey)
    End If
    ' Return the object created.
    Add = objNewMember
    objNewMember = Nothing

    Exit Function
ErrHandler:
    With Err
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUVPDBNames.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With
    Exit Function
  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUVPDBName
    Get
      Item = mcolLUVPDBName.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUVPDBName.Count()
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolLUVPDBName.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intLoop As Integer
    intLoop = mcolLUVPDBName.Count
    While intLoop >= 1
      mcolLUVPDBName.Remove(intLoop)
      intLoop = intLoop - 1
    End While
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolLUVPDBName = New Collection
  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolLUVPDBName = Nothing
  End Sub

End Class
