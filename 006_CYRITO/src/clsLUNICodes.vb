' Keeps clsLUNICode objects in a one-based Microsoft.VisualBasic Collection. The constructor
' creates the collection. Add builds a blank clsLUNICode, files it under an optional key and hands
' it back to be filled, and the other members read or change the same collection by position or
' key.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsLUNICodes

  Private mcolLUNICode As VB.Collection

  ''' <summary>
  ''' Gives out the live collection, not a copy, so edits made through it change what Count and Item
  ''' report.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As VB.Collection
    Get
      CollectionObj = mcolLUNICode
    End Get
  End Property

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUNICodes"

#End Region

#Region "Methods"

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUNICode

    On Error GoTo ErrHandler

    Dim objLUNICode As New clsLUNICode
    ' An empty or Nothing key adds the object with no key. A duplicate key makes Collection.Add
    ' raise an error, which goes to the handler below.
    If Len(vstrKey) = 0 Then
      mcolLUNICode.Add(objLUNICode)
    Else
      mcolLUNICode.Add(objLUNICode, vstrKey)
    End If
    Add = objLUNICode
    objLUNICode = Nothing

    Exit Function

ErrHandler:
    With Err
      ' Only a Source equal to the assembly name is renamed to this method; the error is then
      ' raised again unchanged apart from that.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUNICodes.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUNICode
    Get
      Item = mcolLUNICode(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUNICode.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    mcolLUNICode.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()

    Dim lngCount As Integer
    ' Going backwards means each Remove takes the last item, so no index shifts beneath the loop.
    For lngCount = mcolLUNICode.Count To 1 Step -1 'loop backwards
      mcolLUNICode.Remove(lngCount)
    Next lngCount

  End Sub
#End Region

#Region "Standard Class Methods"

  Private Sub Class_Initialize_Renamed()

    mcolLUNICode = New VB.Collection

  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    mcolLUNICode = Nothing

  End Sub

  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
#End Region

End Class
