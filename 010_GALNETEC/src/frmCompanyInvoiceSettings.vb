Option Strict Off
Option Explicit On

Imports VALRAVAN
Imports IXVENOR.Datasets.Standard
Imports GalneRen.Invoicing.Enums

''' <summary>
''' The invoice settings of the current company: how it is billed and from which price list, how
''' and when its invoices are made out, and their numbering.
''' </summary>
Partial Friend Class frmCompanyInvoiceSettings
    Inherits System.Windows.Forms.Form

    Private mdtCompany As New dstCompany.tblCompanyDataTable
    Private mdtCompanyPriceList As New dstCompanyPriceList.tblCompanyPriceListDataTable

    Private Sub frmCompanyInvoiceSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim dtPriceList As New dstPriceList.tblPriceListDataTable
        Dim intPKCompany As Integer = CInt(gobjGlobalData.CurrentCompany.PKCompany)

        Try
            cboBillingModel.DataSource = [Enum].GetValues(GetType(BillingModel))
            cboInvoiceMethod.DataSource = [Enum].GetValues(GetType(InvoiceMethod))
            cboInvoiceDateOption.DataSource = [Enum].GetValues(GetType(InvoiceDateOption))
            Call New clsPriceList().GetPriceListRows(dtPriceList)
            cboPriceList.DisplayMember = dtPriceList.strPriceListColumn.ColumnName
            cboPriceList.ValueMember = dtPriceList.lngPKPriceListColumn.ColumnName
            cboPriceList.DataSource = dtPriceList

            If New clsCompany().GetCompanyRow(intPKCompany, mdtCompany) = False Then Exit Sub
            With mdtCompany(0)
                Me.Text = Me.Text & " - " & .strCompanyName
                chkEnableInvoicing.Checked = .blnEnableInvoicing
                chkVATApplicable.Checked = .blnVATApplicable
                If [Enum].IsDefined(GetType(BillingModel), .lngenmBillingModel) Then cboBillingModel.SelectedItem = CType(.lngenmBillingModel, BillingModel)
                cboInvoiceMethod.SelectedItem = CType(.lngenmInvoiceMethod, InvoiceMethod)
                cboInvoiceDateOption.SelectedItem = CType(.lngenmInvoiceDateOption, InvoiceDateOption)
                txtInvoiceDueDays.Text = CStr(.lngInvoiceDueDays)
                txtInvoicePrefix.Text = .strInvoicePrefix
                txtInvoiceSuffix.Text = .strInvoiceSuffix
                txtInvoiceNumberSeed.Text = CStr(.lngInvoiceNumberSeed)
                txtAccountingReference.Text = .strAccountingReference
                txtInvoiceDiscountAmount.Text = CStr(.dblInvoiceDiscountAmount)
            End With
            If New clsCompanyPriceList().GetCompanyPriceListByCompanyandFrequency(intPKCompany, enmPriceListFrequency.eNone, mdtCompanyPriceList) AndAlso mdtCompanyPriceList.Rows.Count > 0 Then
                cboPriceList.SelectedValue = mdtCompanyPriceList(0).lngFKPriceList
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>Saves the settings on the company and its price list for every pay frequency.</summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim lsBLLMessage As New List(Of clsBLLMessage)
        Dim drCompanyPriceList As dstCompanyPriceList.tblCompanyPriceListRow
        Dim intPKCompanyPriceList As Integer

        Try
            If mdtCompany.Rows.Count = 0 Then Exit Sub
            If Not (IsNumeric(txtInvoiceDueDays.Text) AndAlso IsNumeric(txtInvoiceNumberSeed.Text) AndAlso IsNumeric(txtInvoiceDiscountAmount.Text)) Then
                DisplayValidationMessage("The due days, next number and discount must be numbers.")
                Exit Sub
            End If
            With mdtCompany(0)
                .blnEnableInvoicing = chkEnableInvoicing.Checked
                .blnVATApplicable = chkVATApplicable.Checked
                .lngenmBillingModel = CInt(cboBillingModel.SelectedItem)
                .lngenmInvoiceMethod = CInt(cboInvoiceMethod.SelectedItem)
                .lngenmInvoiceDateOption = CInt(cboInvoiceDateOption.SelectedItem)
                .lngInvoiceDueDays = CInt(txtInvoiceDueDays.Text)
                .strInvoicePrefix = txtInvoicePrefix.Text
                .strInvoiceSuffix = txtInvoiceSuffix.Text
                .lngInvoiceNumberSeed = CInt(txtInvoiceNumberSeed.Text)
                .strAccountingReference = txtAccountingReference.Text
                .dblInvoiceDiscountAmount = CDbl(txtInvoiceDiscountAmount.Text)
            End With
            Call New clsCompany().UpdateRow(mdtCompany(0), lsBLLMessage)

            If cboPriceList.SelectedValue IsNot Nothing Then
                If mdtCompanyPriceList.Rows.Count = 0 Then
                    drCompanyPriceList = mdtCompanyPriceList.NewtblCompanyPriceListRow()
                    Call New clsCompanyPriceList().SetRowDefaults(drCompanyPriceList)
                    drCompanyPriceList.lngFKCompany = mdtCompany(0).lngPKCompany
                    mdtCompanyPriceList.AddtblCompanyPriceListRow(drCompanyPriceList)
                End If
                mdtCompanyPriceList(0).lngFKPriceList = CInt(cboPriceList.SelectedValue)
                Call New clsCompanyPriceList().SaveRow(mdtCompanyPriceList(0), intPKCompanyPriceList, lsBLLMessage)
            End If

            If lsBLLMessage.Count > 0 Then
                Call New VALDEVEL.frmDisplayErrors("Invoice Settings Errors", True, True, GalneRen.Payroll.Enums.VariantType.NotSet, lsBLLMessage).ShowDialog()
            Else
                Me.Close()
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
