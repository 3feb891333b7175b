Option Strict Off
Option Explicit On

''' <summary>
''' The list of automated reports set up for the current company in a pay frequency; each is added
''' and changed in frmGlobalAutomatedReportsSetupRecord.
''' </summary>
Partial Friend Class frmGlobalAutomatedReportsSetup
    Inherits System.Windows.Forms.Form

    Private Sub frmGlobalAutomatedReportsSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Call PopulatePayFrequencies(cboPayFrequency)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        Call PopulateReports()
    End Sub

    ''' <summary>The company's checking and final reports of the selected pay frequency.</summary>
    Private Sub PopulateReports()
        Dim objDataGridView As New VALDEVEL.clsDataGridView
        Dim objSelection As New GalneRen.Payroll.clsSelectionAutomatedReport

        If cboPayFrequency.SelectedValue Is Nothing OrElse TypeOf cboPayFrequency.SelectedValue Is DataRowView Then Exit Sub
        objSelection.strCompanyPKs = CStr(gobjGlobalData.CurrentCompany.PKCompany)
        objSelection.enmPayFrequency = CType(cboPayFrequency.SelectedValue, GalneRen.Payroll.Enums.PayFrequency)
        objSelection.blnCheckingReport = True
        objSelection.blnFinalReport = True
        objDataGridView.dgvControl = dgvAutomatedReports
        objDataGridView.PopulateCompanyAutomatedReport(objDataGridView, objSelection)
    End Sub

    ''' <summary>Opens the report's record (a new one for -1) and shows the list again after it.</summary>
    Private Sub OpenRecord(ByVal intPKCompanyAutomatedReport As Integer)
        Dim frmRecord As New frmGlobalAutomatedReportsSetupRecord

        With frmRecord
            .FKCompanyAutomatedReport = intPKCompanyAutomatedReport
            .FKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            .FKLUPayFrequency = CInt(cboPayFrequency.SelectedValue)
            .ShowDialog()
            .Dispose()
        End With
        Call PopulateReports()
    End Sub

    Private Function SelectedReport() As Integer
        If dgvAutomatedReports.CurrentRow Is Nothing Then Return 0
        Return CInt(DirectCast(dgvAutomatedReports.CurrentRow.DataBoundItem, DataRowView)("lngPKCompanyAutomatedReport"))
    End Function

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Call OpenRecord(-1)
    End Sub

    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        If SelectedReport() > 0 Then Call OpenRecord(SelectedReport())
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim colCompanyAutomatedReports As New CYRITO.clsCompanyAutomatedReports

        Try
            If SelectedReport() <= 0 Then Exit Sub
            If MessageBox.Show("Delete the selected automated report?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            If gobjCYRITO.TorteTecSelectEntity("CompanyAutomatedReport", SelectedReport(), colCompanyAutomatedReports) Then
                gobjCYRITO.TorteTecDeleteEntity("CompanyAutomatedReport", colCompanyAutomatedReports.Item(1))
            End If
            Call PopulateReports()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
