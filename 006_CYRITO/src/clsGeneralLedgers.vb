Option Strict Off
Option Explicit On
''' <summary>
''' Keyed, 1-based list of clsGeneralLedger accounts built on a Visual Basic Collection.
''' </summary>
Public Class clsGeneralLedgers
    Private Const mstr_MODULE_NAME As String = "clsGeneralLedgers"
    Private mcolGeneralLedger As Collection

    ''' <summary>
    ''' Returns the inner collection itself, so changes made through it also change this list.
    ''' </summary>
    Public ReadOnly Property CollectionObj() As Collection
        Get
            CollectionObj = mcolGeneralLedger
        End Get
    End Property

    ''' <summary>
    ''' Creates, stores and returns a new account. With an empty key it is stored without one and
    ''' can be found only by position. A key already in use raises an error and nothing is added.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsGeneralLedger
        'UPGRADE_NOTE: Object mobjGeneralLedger may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v10.0/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim mobjGeneralLedger As clsGeneralLedger = New clsGeneralLedger
        On Error GoTo Add_Err
        If Len(vstrKey) = 0 Then
            mcolGeneralLedger.Add(mobjGeneralLedger)
        Else
            mcolGeneralLedger.Add(mobjGeneralLedger, vstrKey)
        End If
        Add = mobjGeneralLedger
        'UPGRADE_NOTE: Object mobjGeneralLedger may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v10.0/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mobjGeneralLedger = Nothing
        Exit Function

Add_Err:
        ' Errors raised in this assembly get this method as their source; errors from elsewhere
        ' keep theirs.
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsGeneralLedgers.Add"
            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Takes a 1-based position or a string key; an unknown one raises an error.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsGeneralLedger
        Get
            Item = mcolGeneralLedger.Item(vvntIndexOrKey)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolGeneralLedger.Count
        End Get
    End Property

    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        mcolGeneralLedger.Remove(vvntIndexOrKey)
    End Sub

    Public Sub Clear()
        Dim lint_Count As Integer
        lint_Count = mcolGeneralLedger.Count
        ' Removes from the last position down, so the positions still to be removed never shift.
        Do While lint_Count >= 1
            'UPGRADE_NOTE: Memory settings for mcolGeneralLedger cannot be set back to nothing. Click for more: 'ms-help://MS.VSCC.v10.0/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            mcolGeneralLedger.Remove(lint_Count)
            lint_Count = lint_Count + -1
        Loop
    End Sub

    Private Sub Class_Initialize_Renamed()
        'UPGRADE_NOTE: Object mcolGeneralLedger may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v10.0/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mcolGeneralLedger = New Collection
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ' Only this wrapper's reference is dropped; a caller holding
        ' CollectionObj keeps its records.
        '
        'UPGRADE_NOTE: Object mcolGeneralLedger may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v10.0/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mcolGeneralLedger = Nothing
    End Sub

    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub

End Class
