Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The Invoicing menu's Build Invoice and Invoice Dashboard, opened from their menu items on the SQL Server
    ' stand-in's payroll database, for a company invoiced at 12.50 a payslip up to 10 payslips, less a 5.00
    ' discount, plus VAT.
    Public Class InvoicingTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mobjMDI As New frmMDI
        Private mintPKCompany As Integer

        Public Sub New()
            UsingPayrollDatabase(AddressOf SetGlobals)
        End Sub

        Private Sub SetGlobals()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1, .FKCurrentSection = 1}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
            mintPKCompany = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, blnEnableInvoicing, blnVATApplicable, dblInvoiceDiscountAmount, " &
                                         "strInvoicePrefix, lngInvoiceNumberSeed, lngInvoiceDueDays, lngenmBillingModel) VALUES ('Invoiced Ltd', 1, 1, 1, 5, 'INV', 100, 30, 1)",
                                         "SELECT MAX(lngPKCompany) FROM tblCompany"))
            Dim intPKPriceList As Integer = CInt(Execute("INSERT INTO tblPriceList (strPriceList) VALUES ('Standard')", "SELECT MAX(lngPKPriceList) FROM tblPriceList"))
            Execute("INSERT INTO tblPriceListBand (lngFKPriceList, lngFrom, lngTo, strBandName, dblValue) VALUES (" & intPKPriceList & ", 1, 10, 'Up to 10 payslips', 12.5)",
                    "INSERT INTO tblCompanyPriceList (lngFKCompany, lngenmPriceListFrequency, lngFKPriceList) VALUES (" & mintPKCompany & ", 0, " & intPKPriceList & ")")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjMDI.Dispose()
            DisposeOpenForms()
        End Sub

        <Fact>
        Public Sub BuildInvoice_InvoicesTheTickedCompanysPaysOfAPeriod_FromItsPriceList()
            UsingPayrollDatabase(
                Sub()
                    For Each strStaffNo As String In {"1", "2"}
                        Execute("INSERT INTO tblEmployee (lngFKCompany, strStaffNo) VALUES (" & mintPKCompany & ", '" & strStaffNo & "')",
                                "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngPayWM, dtmPayDate) SELECT MAX(lngPKEmployee), 1, 3, '20180420' FROM tblEmployee")
                    Next
                End Sub)

            OnScreen(Of frmCompanyInvoiceStatus)(Sub() mobjMDI.mnuBuildInvoice.PerformClick(),
                Sub(frmScreen)
                    Dim dgrCompany As DataGridViewRow = frmScreen.dgvCompanies.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("lngPKCompany").Value) = mintPKCompany)
                    Assert.Equal("2 pay(s) to invoice", dgrCompany.Cells("Next Invoice Status").Value)
                    Assert.Equal("20/04/2018", dgrCompany.Cells("Predicted Next Invoice Due").Value)
                    dgrCompany.Cells("colSelect").Value = True
                    frmScreen.cmdBuild.PerformClick()
                End Sub, mcolMessages)

            Assert.Contains("1 invoice(s) built.", mcolMessages)
            UsingPayrollDatabase(
                Sub()
                    ' 2 payslips at 12.50, less 5.00 discount, plus 20% VAT on 20.00; the pays then wait for approval too.
                    Assert.Equal("INV100|25|5|4|24|2", CStr(Execute("SELECT strInvoiceNumber + '|' + CAST(dblTotalGross AS varchar(10)) + '|' + CAST(dblDiscountAmount AS varchar(10)) + '|' + " &
                                                                    "CAST(dblVAT AS varchar(10)) + '|' + CAST(dblTotalNet AS varchar(10)) + '|' + CAST(lngenmStatus AS varchar(10)) FROM tblInvoice WHERE lngFKCompany = " & mintPKCompany)))
                    Assert.Equal("Up to 10 payslips|2|12.5", CStr(Execute("SELECT strName + '|' + CAST(dblQuantity AS varchar(10)) + '|' + CAST(dblRate AS varchar(10)) FROM tblInvoiceItem " &
                                                                          "INNER JOIN tblInvoice ON lngPKInvoice = lngFKInvoice WHERE lngFKCompany = " & mintPKCompany)))
                    Assert.Equal(0, CInt(Execute("SELECT COUNT(*) FROM tblPay INNER JOIN tblEmployee ON lngPKEmployee = lngFKEmployee WHERE lngenmInvoiceStatus <> 2 AND lngFKCompany = " & mintPKCompany)))
                End Sub)
        End Sub

        <Fact>
        Public Sub InvoiceDashboard_ShowsTheInvoices_AndFiltersThemByStatus()
            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblInvoice (lngFKCompany, strInvoiceNumber, dblTotalGross, dblTotalNet, lngenmStatus) VALUES (" & mintPKCompany & ", 'DASH7', 20, 24, 2)",
                                               "INSERT INTO tblInvoice (lngFKCompany, strInvoiceNumber, dblTotalGross, dblTotalNet, lngenmStatus) VALUES (" & mintPKCompany & ", 'DASH8', 100, 120, 6)"))

            OnScreen(Of frmInvoiceDashboard)(Sub() mobjMDI.InvoiceDashboardToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtInvoiceNumber.Text = "DASH"
                    frmScreen.cmdFilter.PerformClick()
                    Assert.Equal("2 invoice(s), total 144.00", frmScreen.lblFigures.Text)
                    frmScreen.cboStatus.SelectedItem = "Paid"
                    frmScreen.cmdFilter.PerformClick()
                    Assert.Equal({"DASH8|100.00|120.00"}, frmScreen.dgvInvoices.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("strInvoiceNumber").Value & "|" & r.Cells("strTotalGross").Value & "|" & r.Cells("strTotalNet").Value))
                    frmScreen.txtInvoiceNumber.Text = "XYZ"
                    frmScreen.cmdFilter.PerformClick()
                End Sub, mcolMessages)
            Assert.Equal({"No invoices match the filter."}, mcolMessages)
        End Sub

    End Class

End Namespace
