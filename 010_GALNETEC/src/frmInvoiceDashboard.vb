Option Strict Off
Option Explicit On

Imports VALRAVAN
Imports IXVENOR
Imports IXVENOR.Datasets.Extended
Imports GalneRen.Invoicing.Enums

''' <summary>
''' The invoicing dashboard: the invoices with their company and amounts, narrowed by invoice number
''' and status through clsDataGridView.FilterInvoiceDashboard; the figures count the invoices of the
''' filter without its status.
''' </summary>
Partial Friend Class frmInvoiceDashboard
    Inherits System.Windows.Forms.Form

    Private mobjDataGridView As VALDEVEL.clsDataGridView
    Private mdtInvoiceDashboard As New dstxInvoiceDashboard.vwInvoiceDashboardDataTable

    Private Sub frmInvoiceDashboard_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            cboStatus.Items.Add("All")
            For intStatus As Integer = InvoiceStatus.Building To InvoiceStatus.Interim
                cboStatus.Items.Add(CType(intStatus, InvoiceStatus).ToString())
            Next
            cboStatus.SelectedIndex = 0
            mobjDataGridView = New VALDEVEL.clsDataGridView With {.dgvControl = dgvInvoices}
            Call New clsInvoice().GetInvoiceDashboardRows(mdtInvoiceDashboard)
            mobjDataGridView.PopulateInvoiceDashboardDataGrid(mobjDataGridView, mdtInvoiceDashboard)
            Call ShowFigures(mdtInvoiceDashboard)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdFilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFilter.Click
        Dim objFilters As New clsDALInvoiceFilters
        Dim dtFiltered As New dstxInvoiceDashboard.vwInvoiceDashboardDataTable
        Dim dtKPI As New dstxInvoiceDashboard.vwInvoiceDashboardDataTable

        Try
            objFilters.strInvoiceNumber = txtInvoiceNumber.Text.Trim()
            objFilters.intenmStatus = cboStatus.SelectedIndex
            If mobjDataGridView.FilterInvoiceDashboard(mobjDataGridView, objFilters, mdtInvoiceDashboard, dtFiltered, dtKPI) Then
                Call ShowFigures(dtKPI)
            Else
                MsgBox("No invoices match the filter.", MsgBoxStyle.Information, Me.Text)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub ShowFigures(ByVal vdtInvoiceDashboard As dstxInvoiceDashboard.vwInvoiceDashboardDataTable)
        lblFigures.Text = vdtInvoiceDashboard.Count & " invoice(s), total " &
            vdtInvoiceDashboard.AsEnumerable().Sum(Function(dr) dr.dblTotalNet).ToString("0.00")
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
