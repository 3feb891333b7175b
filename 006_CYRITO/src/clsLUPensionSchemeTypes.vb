' Keeps clsLUPensionSchemeType objects in a one-based Microsoft.VisualBasic Collection. New
' creates the collection. Add builds a blank clsLUPensionSchemeType, stores it under an optional
' key and returns it for filling, and Item, Count, Remove and Clear all work on that same
' collection by position or key.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsLUPensionSchemeTypes

  Private mcolLUPensionSchemeType As VB.Collection

  ''' <summary>
  ''' Returns the collection itself, not a copy, so changes made through it show up in Count, Item
  ''' and Clear.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As VB.Collection
    Get
      CollectionObj = mcolLUPensionSchemeType
    End Get
  End Property

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUPensionSchemeTypes"

#End Region

#Region "Methods"

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUPensionSchemeType

    On Error GoTo ErrHandler

    Dim objLUPensionSchemeType As New clsLUPensionSchemeType
    ' An empty or Nothing key stores the object without a key. A key already present makes
    ' Collection.Add raise an error, which the handler below passes on.
    If Len(vstrKey) = 0 Then
      mcolLUPensionSchemeType.Add(objLUPensionSchemeType)
    Else
      mcolLUPensionSchemeType.Add(objLUPensionSchemeType, vstrKey)
    End If
    Add = objLUPensionSchemeType
    objLUPensionSchemeType = Nothing

    Exit Function

ErrHandler:
    With Err
      ' Only a Source equal to the assembly name is replaced with this method's name, then the
      ' error is raised again with its number and description.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUPensionSchemeTypes.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUPensionSchemeType
    Get
      ' An index outside 1 to Count, or an unknown key, makes the collection raise an error.
      Item = mcolLUPensionSchemeType(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUPensionSchemeType.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    mcolLUPensionSchemeType.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()

    Dim lngCount As Integer
    ' Removing from the end keeps the remaining indexes valid. An empty collection skips the loop.
    For lngCount = mcolLUPensionSchemeType.Count To 1 Step -1 'loop backwards
      mcolLUPensionSchemeType.Remove(lngCount)
    Next lngCount

  End Sub
#End Region

#Region "Standard Class Methods"

  Private Sub Class_Initialize_Renamed()

    mcolLUPensionSchemeType = New VB.Collection

  End Sub

  Public Sub New()
    MyBase.New()
    ' Has to run here, because every other member assumes the collection already exists.
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    mcolLUPensionSchemeType = Nothing

  End Sub

  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
#End Region

End Class
