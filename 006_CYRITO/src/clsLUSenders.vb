' Keeps clsLUSender objects in a one-based Microsoft.VisualBasic Collection. New creates the
' collection. Add builds a blank clsLUSender, stores it under an optional key and returns it so
' the caller can fill it, and the other members read or change the same collection by position or
' key.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsLUSenders

  Private mcolLUSender As VB.Collection

  ''' <summary>
  ''' Hands out the internal collection itself, so edits made through it are seen by Count and Item.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As VB.Collection
    Get
      CollectionObj = mcolLUSender
    End Get
  End Property

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUSenders"

#End Region

#Region "Methods"

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUSender

    On Error GoTo ErrHandler

    Dim objLUSender As New clsLUSender
    ' An empty or Nothing key adds the object with no key. A duplicate key makes Collection.Add
    ' raise an error, which goes to the handler below.
    If Len(vstrKey) = 0 Then
      mcolLUSender.Add(objLUSender)
    Else
      mcolLUSender.Add(objLUSender, vstrKey)
    End If
    Add = objLUSender
    objLUSender = Nothing

    Exit Function

ErrHandler:
    With Err
      ' When Source is just the assembly name, it becomes this method's name before the error is
      ' raised again.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUSenders.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUSender
    Get
      Item = mcolLUSender(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUSender.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    mcolLUSender.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()

    Dim lngCount As Integer
    ' Taking the last item each time keeps the remaining indexes valid.
    For lngCount = mcolLUSender.Count To 1 Step -1 'loop backwards
      mcolLUSender.Remove(lngCount)
    Next lngCount

  End Sub
#End Region

#Region "Standard Class Methods"

  Private Sub Class_Initialize_Renamed()

    mcolLUSender = New VB.Collection

  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    mcolLUSender = Nothing

  End Sub

  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
#End Region

End Class
