' Keeps clsLUPaymentMethod objects in a one-based Microsoft.VisualBasic Collection. New creates
' the collection. Add builds a blank clsLUPaymentMethod, stores it under an optional key and
' returns it for the caller to fill, and the other members look up, count or remove entries in
' that same collection.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsLUPaymentMethods

  Private mcolLUPaymentMethod As VB.Collection

  ''' <summary>
  ''' Returns the wrapped collection itself, so any change made through it is seen by Count and
  ''' Item.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As VB.Collection
    Get
      CollectionObj = mcolLUPaymentMethod
    End Get
  End Property

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUPaymentMethods"

#End Region

#Region "Methods"

  Public Function Add(Optional ByVal vstrKey As String = "") As clsLUPaymentMethod

    On Error GoTo ErrHandler

    Dim objLUPaymentMethod As New clsLUPaymentMethod
    ' An empty or Nothing key stores the object without a key. A key already in the collection
    ' makes Collection.Add raise an error, which the handler below passes on.
    If Len(vstrKey) = 0 Then
      mcolLUPaymentMethod.Add(objLUPaymentMethod)
    Else
      mcolLUPaymentMethod.Add(objLUPaymentMethod, vstrKey)
    End If
    Add = objLUPaymentMethod
    objLUPaymentMethod = Nothing

    Exit Function

ErrHandler:
    With Err
      ' Only a Source equal to the assembly name is replaced with this method's name, then the
      ' error is raised again with its number and description.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = "clsLUPaymentMethods.Add"
      End If
      .Raise(.Number, .Source, .Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUPaymentMethod
    Get
      ' An index outside 1 to Count, or an unknown key, makes the collection raise an error.
      Item = mcolLUPaymentMethod(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolLUPaymentMethod.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    mcolLUPaymentMethod.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()

    Dim lngCount As Integer
    ' Going backwards keeps the indexes valid as items are removed.
    For lngCount = mcolLUPaymentMethod.Count To 1 Step -1 'loop backwards
      mcolLUPaymentMethod.Remove(lngCount)
    Next lngCount

  End Sub
#End Region

#Region "Standard Class Methods"

  Private Sub Class_Initialize_Renamed()

    mcolLUPaymentMethod = New VB.Collection

  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    mcolLUPaymentMethod = Nothing

  End Sub

  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
#End Region

End Class
