Imports GALNETEC

Namespace GALNETEC

    ' The version 2 P45 screen from the payroll's menu: a period's leaver, synchronised with the portal,
    ' has the P45 of 003's vwPortalP45 uploaded as a job, with the totals of this and the last employment.
    Public Class PortalP45Tests
        Implements IDisposable

        Private ReadOnly mobjPortal As New PortalStandIn

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjPortal.Dispose()
        End Sub

        <Fact>
        Public Sub ALeaversP45GoesUpWithTheTotalsOfBothEmployments()
            UsingPayrollDatabase(
                Sub()
                    mobjPortal.AddCompany()
                    Dim objMDI As New frmMDI
                    mobjPortal.Drive(Sub() objMDI.PortalSettingsToolStripMenuItem.PerformClick(), GetType(frmSettings),
                        Function(f)
                            DirectCast(f, frmSettings).txtPassword.Text = PortalStandIn.PASSWORD
                            PortalStandIn.Press(f, "cmdSave")
                            Return True
                        End Function)
                    Assert.Equal("Job complete - Upload successful.", mobjPortal.Run(objMDI.CompanySynchronisationVersion2ToolStripMenuItem, GetType(frmSynchroniseCompany), "cmdRun").Last())

                    ' The leaver's last pay, as the pay calculation leaves it: 500 taxable and 100 tax in
                    ' this period, 1000 and 200 before it here, 3000 and 600 on the last employer's P45.
                    Execute("UPDATE tblEmployee SET dtmLeaveDate = '20180420' WHERE strID = 'employee-1'",
                            "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngFKLUTaxYear, lngFKLUNICode, lngFKLUPaymentMethod, lngFKDivision, lngFKDepartment, lngFKLocation, lngTaxWM, lngPayWM, dtmPayDate, lngWFKEmployee, strTaxCode, " &
                            "dblTaxGrs, dblTax, dblBFTaxGrs, dblBFTax, dblP45GP, dblP45Tax, blnLeaverInPeriod, strID) " &
                            "SELECT lngPKEmployee, 1, 1, 1, 1, lngFKDivision, lngFKDepartment, lngFKLocation, 1, 1, '20180425', lngWPKEmployee, '1185L', 500, 100, 1000, 200, 3000, 600, 1, 'pay-1' FROM tblEmployee WHERE strID = 'employee-1'")
                    Assert.Equal("Job complete - Month 1:  1 P45 uploaded successfully.", mobjPortal.Run(objMDI.CompanyP45sVersion2ToolStripMenuItem, GetType(frmSynchroniseCompanyP45s), "cmdRun").Last())
                    Dim objP45 = Newtonsoft.Json.Linq.JObject.Parse(File.ReadAllText(mobjPortal.DataFile))("Records")("P45").Single()
                    Assert.Equal({101D, 1500D, 300D, 4500D, 900D}, {"lngWFKEmployee", "decTotalTaxablePayInThisEmployment", "decTotalTaxInThisEmployment", "decTotalTaxablePayToDate", "decTotalTaxToDate"}.Select(Function(s) CDec(objP45(s))))
                    ' Recalled, on the screen that the recall menu opens beside the pay screen.
                    Dim colResults As New List(Of String)
                    mobjPortal.Drive(Sub() Call New frmRecallCompanyP45s().ShowDialog(), GetType(frmRecallCompanyP45s),
                        Function(f)
                            colResults = PortalStandIn.Press(f, "cmdRun")
                            Return True
                        End Function)
                    Assert.Equal("Job complete - 1 P45 recalled successfully.", colResults.Last())
                End Sub)
        End Sub

    End Class

End Namespace
