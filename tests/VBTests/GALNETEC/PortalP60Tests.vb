Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The portal menus' remaining screens, each class on a database of its own: the P45s of one
    ' employee and of all companies, the P60s, and the download of records made on the portal.
    Friend Module PortalSignIn

        ' The portal login's password saved in the portal settings, and the company synchronised, so that
        ' the payroll's company and employee-1 carry the portal's web keys (100, 101).
        Friend Function SignInAndSynchronise(ByVal objPortal As PortalStandIn) As frmMDI
            objPortal.AddCompany()
            Dim objMDI As New frmMDI
            objPortal.Drive(Sub() objMDI.PortalSettingsToolStripMenuItem.PerformClick(), GetType(frmSettings),
                Function(f)
                    DirectCast(f, frmSettings).txtPassword.Text = PortalStandIn.PASSWORD
                    PortalStandIn.Press(f, "cmdSave")
                    Return True
                End Function)
            Assert.Equal("Job complete - Upload successful.", objPortal.Run(objMDI.CompanySynchronisationVersion2ToolStripMenuItem, GetType(frmSynchroniseCompany), "cmdRun").Last())
            gobjGlobalData.CurrentCompany.WPKCompany = 100
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = CInt(Execute("SELECT lngPKEmployee FROM tblEmployee WHERE strID = 'employee-1'")), .WPKEmployee = 101, .ID = "employee-1", .Forenames = "Ann", .Surname = "Smith", .FKLUPayrollStatus = 2}
            Return objMDI
        End Function

    End Module

    ' A leaver's P45 sent for all the companies of a period, then from the employee's pop-up menu, and
    ' both recalled from the employee's recall menu.
    Public Class PortalEmployeeP45Tests
        Implements IDisposable

        Private ReadOnly mobjPortal As New PortalStandIn

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjPortal.Dispose()
        End Sub

        <Fact>
        Public Sub ALeaversP45GoesUpForAllCompaniesAndForTheEmployee_ThenBothComeBack()
            UsingPayrollDatabase(
                Sub()
                    Dim objMDI As frmMDI = SignInAndSynchronise(mobjPortal)
                    Execute("UPDATE tblEmployee SET dtmLeaveDate = '20180420' WHERE strID = 'employee-1'",
                            "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngFKLUTaxYear, lngFKLUNICode, lngFKLUPaymentMethod, lngFKDivision, lngFKDepartment, lngFKLocation, lngTaxWM, lngPayWM, dtmPayDate, lngWFKEmployee, strTaxCode, dblTaxGrs, dblTax, blnLeaverInPeriod, strID) " &
                            "SELECT lngPKEmployee, 1, 1, 1, 1, lngFKDivision, lngFKDepartment, lngFKLocation, 1, 1, '20180425', lngWPKEmployee, '1185L', 500, 100, 1, 'pay-1' FROM tblEmployee WHERE strID = 'employee-1'")
                    Assert.Equal("Portal Ltd: Job complete - Month 1:  1 P45 uploaded successfully.", mobjPortal.Run(objMDI.mnuGlobalP45sToolStripMenuItem, GetType(frmSynchroniseGlobalP45s), "cmdRun").Last())
                    Assert.Equal({"Job complete - P45 saved."}, mobjPortal.Run(objMDI.mnuPopUpPortal_P45, GetType(frmSynchroniseEmployeeP45), "cmdRun"))
                    Assert.Equal({"Job complete - 2 P45(s) recalled."}, mobjPortal.Run(objMDI.RecallP45ToolStripMenuItem, GetType(frmRecallEmployeeP45), "cmdRun"))
                    Assert.Empty(mobjPortal.Messages)
                    objMDI.Dispose()
                End Sub)
        End Sub

    End Class

    ' An employee's P60 of the year: 003's spxSelectPortalP60s totals two pays (with the last
    ' employer's P45 figures and the NI by letter) for the company's job, the employee's pop-up menu and
    ' all companies; the version 1 release and the recalls of the employee and the company.
    Public Class PortalP60Tests
        Implements IDisposable

        Private ReadOnly mobjPortal As New PortalStandIn

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjPortal.Dispose()
        End Sub

        <Fact>
        Public Sub TheYearsTotalsGoUpAsP60s_AndComeBack()
            UsingPayrollDatabase(
                Sub()
                    Dim objMDI As frmMDI = SignInAndSynchronise(mobjPortal)
                    For intMonth As Integer = 1 To 2
                        Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngFKLUTaxYear, lngFKLUNICode, lngFKLUPaymentMethod, lngFKDivision, lngFKDepartment, lngFKLocation, lngTaxWM, lngPayWM, dtmPayDate, lngWFKEmployee, strTaxCode, " &
                                "dblTaxGrs, dblTax, dblP45GP, dblP45Tax, dblSLoanDedn, dblSMP, strID) " &
                                "SELECT lngPKEmployee, 1, 1, 1, 1, lngFKDivision, lngFKDepartment, lngFKLocation, " & intMonth & ", " & intMonth & ", '2018052" & intMonth & "', lngWPKEmployee, '1185L', 1000, 200, 3000, 600, 50, 100, 'pay-" & intMonth & "' FROM tblEmployee WHERE strID = 'employee-1'",
                                "INSERT INTO tblPayNI (lngFKPay, lngFKLUNICode, dblUP2LELEarn, dblLEL2ETEarn, dblET2UELEarn, dblNIEE) SELECT lngPKPay, 1, 503, 199, 298, 35.76 FROM tblPay WHERE strID = 'pay-" & intMonth & "'")
                    Next

                    Assert.Equal("Job complete  - 1 P60 uploaded successfully.", mobjPortal.Run(objMDI.CompanyP60sVersion2ToolStripMenuItem, GetType(frmSynchroniseCompanyP60s), "cmdRun").Last())
                    Dim objP60 = Newtonsoft.Json.Linq.JObject.Parse(File.ReadAllText(mobjPortal.DataFile))("Records")("P60").Single()
                    Assert.Equal({101D, 3000D, 2000D, 5000D, 600D, 400D, 1000D, 100D}, {"lngWFKEmployee", "decTaxablePayPreviousEmployment", "decTaxablePayCurrentEmployment", "decTotalTaxablePayForYear",
                                 "decTaxPreviousEmployment", "decTaxCurrentEmployment", "decTotalTaxForYear", "decStudentLoan"}.Select(Function(s) CDec(objP60(s))))
                    Assert.Equal("<NICBands><NICBand><strNICode>A</strNICode><decEarningsAtLEL>1006.00</decEarningsAtLEL><decEarningsLELToPT>398.00</decEarningsLELToPT>" &
                                 "<decEarningsPTToUEL>596.00</decEarningsPTToUEL><decEmployeeContributions>71.52</decEmployeeContributions></NICBand></NICBands>", CStr(objP60("xmlNICBands")))
                    Assert.StartsWith("<StatutoryPay><decSMP>200.00</decSMP>", CStr(objP60("xmlStatutoryPay")))

                    Assert.Equal({"Job complete - P60 saved."}, mobjPortal.Run(objMDI.mnuPopUpPortal_P60, GetType(frmSynchroniseEmployeeP60), "cmdRun"))
                    Assert.Equal({"Job complete - 2 P60(s) recalled."}, mobjPortal.Run(objMDI.EmployeeP60RecallToolStripMenuItem, GetType(frmRecallEmployeeP60), "cmdRun"))
                    Assert.Equal("Portal Ltd: Job complete  - 1 P60 uploaded successfully.", mobjPortal.Run(objMDI.mnuGlobalP60sToolStripMenuItem, GetType(frmSynchroniseGlobalP60s), "cmdRun").Last())
                    Assert.Equal({"The company's P60s have been released on the portal."}, mobjPortal.Run(objMDI.mnuYearEndSynchroniseP60s, GetType(frmP60Synchronisation), "cmdRun"))
                    Assert.Equal("Job complete - 2 P60s recalled successfully.", mobjPortal.Run(objMDI.RecallP60sVersion2ToolStripMenuItem, GetType(frmRecallCompanyP60s), "cmdRun").Last())
                    Assert.Empty(mobjPortal.Messages)
                    objMDI.Dispose()
                End Sub)
        End Sub

    End Class

    ' An employee made on the portal's own screens, downloaded from the portal menu and taken into the
    ' payroll's company.
    Public Class PortalDownloadNewRecordsTests
        Implements IDisposable

        Private ReadOnly mobjPortal As New PortalStandIn(", {""strId"": ""employee-2"", ""lngWPKEmployee"": 103, ""lngWFKCompany"": 100, ""strSurname"": ""Jones"", ""strForenames"": ""Bob"", ""strNINumber"": ""JK123456A"", ""strCurTaxCode"": ""1185L"", ""dtmDOB"": ""1990-02-03T00:00:00"", ""dtmJoinDate"": ""2018-05-01T00:00:00"", " &
            """dtmLeaveDate"": ""1800-01-01T00:00:00"", ""dtmDirectorDate"": ""1800-01-01T00:00:00"", ""dtmPayDate"": ""1800-01-01T00:00:00"", ""dtmStudentLoanStartDate"": ""1800-01-01T00:00:00"", ""_strCustomerId"": ""customer-1"", ""_enmState"": 0}")

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjPortal.Dispose()
        End Sub

        <Fact>
        Public Sub AnEmployeeMadeOnThePortalIsDownloadedAndAccepted()
            UsingPayrollDatabase(
                Sub()
                    Dim objMDI As frmMDI = SignInAndSynchronise(mobjPortal)
                    Dim colRecords As New List(Of String), colResults As New List(Of String)
                    mobjPortal.Drive(Sub() objMDI.DownloadNewRecordsFromPortalToolStripMenuItem.PerformClick(), GetType(frmPortalDownloadNewRecords),
                        Function(f)
                            Dim clbRecords As CheckedListBox = DirectCast(f, frmPortalDownloadNewRecords).clbRecords
                            colRecords = clbRecords.Items.Cast(Of String)().ToList()
                            If colRecords.Count > 0 Then clbRecords.SetItemChecked(0, True)
                            colResults = PortalStandIn.Press(f, "cmdAccept")
                            Return True
                        End Function)
                    Assert.Equal({"Employee: Jones Bob"}, colRecords)
                    Assert.Contains("1 record(s) taken into the payroll.", colResults)
                    Assert.Equal(103, CInt(Execute("SELECT lngWPKEmployee FROM tblEmployee WHERE strSurname = 'Jones'")))
                    Assert.Empty(mobjPortal.Messages)
                    objMDI.Dispose()
                End Sub)
        End Sub

    End Class

End Namespace
