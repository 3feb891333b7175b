' Keeps clsLUPayrollStatus objects in a one-based Microsoft.VisualBasic Collection. New creates
' the collection. Add builds a blank clsLUPayrollStatus, stores it under an optional key and
' returns it to be filled, and Item, Count, Remove and Clear all read or change that same
' collection.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsLUPayrollStatuss

  Private mcolLUPayrollStatus As VB.Collection

  ''' <summary>
  ''' Gives out the live collection, not a copy, so edits made through it change what Count and Item
  ''' report.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As VB.Collection
    Get
      CollectionObj = mcolLUPayrollStatus
    End Get
  End Property

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUPayrollStatuss"

#End Region

#Region "Methods"

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUPayrollStatus

    On Error GoTo ErrHandler

    Dim objLUPayrollStatus As New clsLUPayrollStatus
    ' An empty or Nothing key adds the object with no key. A duplicate key makes Collection.Add
    ' raise an error, which jumps to the handler below.
    If Len(vstrKey) = 0 Then
      mcolLUPayrollStatus.Add(objLUPayrollStatus)
    Else
      mcolLUPayrollStatus.Add(objLUPayrollStatus, vstrKey)
    End If
    Add = objLUPayrollStatus
    objLUPayrollStatus = Nothing

    Exit Function

ErrHandler:
    With Err
      ' When Source is just the assembly name, it is swapped for this method's name; the error is
      ' then raised again with its number and description.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUPayrollStatuss.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUPayrollStatus
    Get
      ' A position outside 1 to Count, or a key that is not present, makes the collection raise an
      ' error.
      Item = mcolLUPayrollStatus(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUPayrollStatus.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    mcolLUPayrollStatus.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()

    Dim lngCount As Integer
    ' Removing the last item each time keeps the remaining indexes valid.
    For lngCount = mcolLUPayrollStatus.Count To 1 Step -1 'loop backwards
      mcolLUPayrollStatus.Remove(lngCount)
    Next lngCount

  End Sub
#End Region

#Region "Standard Class Methods"

  Private Sub Class_Initialize_Renamed()

    mcolLUPayrollStatus = New VB.Collection

  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    mcolLUPayrollStatus = Nothing

  End Sub

  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
#End Region

End Class
