' Keeps clsLUPayFrequency objects in a one-based Microsoft.VisualBasic Collection. New creates the
' collection before any other member can use it. Add creates a blank clsLUPayFrequency, stores it
' with or without a key and returns it for filling, and Item, Count, Remove and Clear act on the
' same collection.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsLUPayFrequencys

  Private mcolLUPayFrequency As VB.Collection

  ''' <summary>
  ''' Hands out the internal collection itself, so additions or removals made through it show up in
  ''' every member here.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As VB.Collection
    Get
      CollectionObj = mcolLUPayFrequency
    End Get
  End Property

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUPayFrequencys"

#End Region

#Region "Methods"

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUPayFrequency

    On Error GoTo ErrHandler

    Dim objLUPayFrequency As New clsLUPayFrequency
    ' An empty or Nothing key stores the item without a key. A key that is already present makes
    ' Collection.Add raise an error, which is caught below.
    If Len(vstrKey) = 0 Then
      mcolLUPayFrequency.Add(objLUPayFrequency)
    Else
      mcolLUPayFrequency.Add(objLUPayFrequency, vstrKey)
    End If
    Add = objLUPayFrequency
    objLUPayFrequency = Nothing

    Exit Function

ErrHandler:
    With Err
      ' Replaces a Source that is only the assembly name with this method's name, then raises the
      ' same error number and description to the caller.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUPayFrequencys.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUPayFrequency
    Get
      ' An index outside 1 to Count, or a key that is not present, makes the collection raise an
      ' error.
      Item = mcolLUPayFrequency(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUPayFrequency.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    mcolLUPayFrequency.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()

    Dim lngCount As Integer
    ' Removing the last item each time keeps the remaining indexes valid.
    For lngCount = mcolLUPayFrequency.Count To 1 Step -1 'loop backwards
      mcolLUPayFrequency.Remove(lngCount)
    Next lngCount

  End Sub
#End Region

#Region "Standard Class Methods"

  Private Sub Class_Initialize_Renamed()

    mcolLUPayFrequency = New VB.Collection

  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    mcolLUPayFrequency = Nothing

  End Sub

  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
#End Region

End Class
