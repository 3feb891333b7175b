' Keeps clsLUTaxYear objects in a Visual Basic Collection created by the constructor. Add makes
' each new empty member and returns it for the caller to fill. The default Item property reads
' members back by 1-based position or key, converting the stored Object implicitly under Option
' Strict Off.
Option Strict Off
Option Explicit On

Imports System

Public Class clsLUTaxYears

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsLUTaxYears"

  Private mcolLUTaxYear As Collection

  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolLUTaxYear
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUTaxYear
    On Error GoTo ErrHandler

    Dim objNewMember As clsLUTaxYear
    objNewMember = New clsLUTaxYear
    ' A zero-length or Nothing key adds the member unkeyed, so it can then be reached only by
    ' position.
    If Len(vstrKey) = 0 Then
      mcolLUTaxYear.Add(objNewMember)
    Else
      mcolLUTaxYear.Add(objNewMember, vstrKey)
    End If
    ' Return the object created.
    Add = objNewMember
    objNewMember = Nothing

    Exit Function
ErrHandler:
    With Err
      ' Swaps a source that names only the assembly for the method name, then re-raises with the
      ' same number and description, so a duplicate-key failure still reaches the caller.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUTaxYears.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With
    Exit Function
  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUTaxYear
    Get
      Item = mcolLUTaxYear.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUTaxYear.Count()
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolLUTaxYear.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intLoop As Integer
    intLoop = mcolLUTaxYear.Count
    While intLoop >= 1
      mcolLUTaxYear.Remove(intLoop)
      intLoop = intLoop - 1
    End While
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolLUTaxYear = New Collection
  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolLUTaxYear = Nothing
  End Sub

End Class
