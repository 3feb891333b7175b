Option Strict Off
Option Explicit On

''' <summary>
''' Picks the batch that batch management works on: the batches imported or recorded for the
''' current company, with the input of the one chosen; OK makes it gobjGlobalData.BatchCode.
''' </summary>
Partial Friend Class frmBatchSelection
    Inherits System.Windows.Forms.Form

    Private Sub frmBatchSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colTempBatchInputs As New CYRITO.clsTempBatchInputs
        Dim i As Integer

        On Error GoTo ErrHandler
        lvwBatchInput.Columns.Add("No.", 50)
        lvwBatchInput.Columns.Add("Employee", 80)
        lvwBatchInput.Columns.Add("Hours", 70)
        lvwBatchInput.Columns.Add("Amount", 80)
        lvwBatchInput.Columns.Add("Processed", 70)
        If gobjCYRITO.TorteTecSelectTempBatchInputGroupByBatch(CInt(gobjGlobalData.CurrentCompany.PKCompany), colTempBatchInputs) Then
            For i = 1 To colTempBatchInputs.Count
                lstBatches.Items.Add(colTempBatchInputs.Item(i).BatchCode)
                If colTempBatchInputs.Item(i).BatchCode = gobjGlobalData.BatchCode Then lstBatches.SelectedIndex = i - 1
            Next i
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBatchSelection.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub lstBatches_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBatches.SelectedIndexChanged
        Dim colTempBatchInputs As New CYRITO.clsTempBatchInputs
        Dim objTempBatchInput As CYRITO.clsTempBatchInput

        On Error GoTo ErrHandler
        lvwBatchInput.Items.Clear()
        If lstBatches.SelectedIndex = -1 Then Exit Sub
        If gobjCYRITO.TorteTecSelectTempBatchInputFromCriteria(CInt(lstBatches.SelectedItem), CInt(lstBatches.SelectedItem), 0, Integer.MaxValue, False, CInt(gobjGlobalData.CurrentCompany.PKCompany), colTempBatchInputs) Then
            For Each objTempBatchInput In colTempBatchInputs.CollectionObj
                With objTempBatchInput
                    lvwBatchInput.Items.Add(New ListViewItem(New String() {CStr(.SequenceNumber), CStr(.FKEmployee), FormatString(.Hours, "0.00"), FormatString(.Amount, "0.00"), If(.Processed, "Yes", "")}))
                End With
            Next
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBatchSelection.lstBatches_SelectedIndexChanged"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If lstBatches.SelectedIndex = -1 Then
            DisplayValidationMessage("Please choose a batch.")
            Exit Sub
        End If
        gobjGlobalData.BatchCode = CInt(lstBatches.SelectedItem)
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
