Option Strict Off
Option Explicit On

Imports VALRAVAN
Imports IXVENOR.Datasets.Extended

''' <summary>
''' Build Invoices: the companies that invoicing is enabled for, with their invoice status; Build
''' makes the ticked companies' invoices for their pay periods not yet invoiced, from their price
''' lists (clsInvoice.BuildInvoicesForCompany).
''' </summary>
Partial Friend Class frmCompanyInvoiceStatus
    Inherits System.Windows.Forms.Form

    Private mobjDataGridView As VALDEVEL.clsDataGridView

    Private Sub frmCompanyInvoiceStatus_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            mobjDataGridView = New VALDEVEL.clsDataGridView(GalneRen.PL.DataGridView.Enums.DataGridViewType.CompanyInvoiceStatus, dgvCompanies, Nothing, 1)
            Call PopulateCompanies()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub PopulateCompanies()
        Dim dtCompanyInvoiceStatus As New dstxCompanyInvoiceStatus.vwCompanyInvoiceStatusDataTable

        Call New clsInvoice().GetCompanyInvoiceStatusRows(dtCompanyInvoiceStatus)
        mobjDataGridView.PopulateCompanyInvoiceStatusDataGrid(mobjDataGridView, dtCompanyInvoiceStatus)
    End Sub

    Private Sub cmdBuild_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuild.Click
        Dim lsBLLMessage As New List(Of clsBLLMessage)
        Dim intInvoices As Integer = 0

        Try
            dgvCompanies.EndEdit()
            For Each dgrRow As DataGridViewRow In dgvCompanies.Rows
                If CBool(If(dgrRow.Cells("colSelect").Value, False)) Then
                    intInvoices += New clsInvoice().BuildInvoicesForCompany(CInt(dgrRow.Cells("lngPKCompany").Value), lsBLLMessage)
                End If
            Next
            MsgBox(intInvoices & " invoice(s) built." & String.Concat(lsBLLMessage.Select(Function(m) vbCrLf & m.MessageDescription)), MsgBoxStyle.Information, Me.Text)
            Call PopulateCompanies()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
