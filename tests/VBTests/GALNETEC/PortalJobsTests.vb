Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The portal stand-in (stubs/PortalService), started for a test class on a data file of its own: the
    ' portal account of customer-1 holds company-1 (web key 100) with employee-1 (101), as uploaded
    ' before, and a change of the employee's surname that the portal's own users made and the payroll has
    ' not taken yet. The payroll database holds the company, its employee and the portal login, the
    ' program's globals are those of its start on them, with the portal's API version 2. Employees made
    ' on the portal and new to the payroll may be added to its data (strNewEmployees, JSON objects each
    ' after a comma).
    Friend NotInheritable Class PortalStandIn
        Implements IDisposable

        Friend Const EMAIL As String = "payroll@example.test", PASSWORD As String = "stand-in-password"
        Friend ReadOnly DataFile As String = Path.GetTempFileName()
        Friend ReadOnly Messages As New List(Of String)
        Private ReadOnly mobjPortal As Global.PortalService.PortalService

        Friend Sub New(Optional ByVal strNewEmployees As String = "")
            File.WriteAllText(DataFile, "{""Accounts"": [{""strEmailAddress"": """ & EMAIL & """, ""strPassword"": """ & PASSWORD & """, ""intRole"": 1, ""intWPKPortalUser"": 7, ""intWPKPortalRegistration"": 3, ""strCustomerId"": ""customer-1""}]," &
                """Customers"": [{""Id"": ""customer-1"", ""lngQUnits"": 50}], ""NextKey"": 1000, ""Records"": {" &
                """Company"": [{""strId"": ""company-1"", ""lngWPKCompany"": 100, ""strCompanyName"": ""Portal Ltd"", ""_strCustomerId"": ""customer-1"", ""_enmState"": 2}]," &
                """Employee"": [{""strId"": ""employee-1"", ""lngWPKEmployee"": 101, ""lngWFKCompany"": 100, ""strSurname"": ""Smith"", ""_strCustomerId"": ""customer-1"", ""_enmState"": 2}" & strNewEmployees & "]," &
                """TempUpdate"": [{""strId"": ""update-1"", ""lngWPKTempUpdate"": 102, ""lngWFKCompany"": 100, ""strTableName"": ""tblEmployee"", ""strFieldName"": ""strSurname"", ""strOldValue"": ""Smith"", ""strNewValue"": ""Smyth""," &
                """strDataType"": ""System.String"", ""lngWebPrimaryKey"": 101, ""lngenmProcessState"": 0, ""_strCustomerId"": ""customer-1"", ""_enmState"": 2}]}}")
            mobjPortal = New Global.PortalService.PortalService(DataFile)
            mobjPortal.Start()

            ' The trial that the program's own first start on the fresh database set up.
            Dim objTrial As clsGlobalData = FirstStart()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today, .APIVersion = "2"}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration With {.EnumFeatureSet = 1}
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjGlobalData.RegistrationDetails = objTrial.RegistrationDetails
            gobjGlobalData.DemoMode = objTrial.DemoMode
            gobjGlobalData.MaxEmployees = objTrial.MaxEmployees
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
        End Sub

        ' The company synchronised with the portal, its employee, and the portal login; the program reads
        ' the customer it works for from that login, as at its start.
        Friend Function AddCompany() As Integer
            Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, lngFKTaxDistrict, strID, lngenmPortalSynchronisation) VALUES ('Portal Ltd', 1, 1, 'company-1', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
            Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany) VALUES (1, " & intPKCompany & ")",
                    "INSERT INTO tblDivision (lngFKCompany, strDivisionName, strID) VALUES (" & intPKCompany & ", 'Main', 'division-1')",
                    "INSERT INTO tblDepartment (lngFKCompany, strDepartmentName, strID) VALUES (" & intPKCompany & ", 'Main', 'department-1')",
                    "INSERT INTO tblLocation (lngFKCompany, strLocationName, strID) VALUES (" & intPKCompany & ", 'Main', 'location-1')",
                    "INSERT INTO tblEmployee (lngFKCompany, strID, strNINumber, strCurTaxCode, strForenames, strSurname, dtmDOB, lngFKLUTitle, lngFKLUNICode, lngFKLUPayrollStatus, lngFKLUPaymentMethod, lngFKLUPayFrequency, lngFKDivision, lngFKDepartment, lngFKLocation) " &
                    "SELECT " & intPKCompany & ", 'employee-1', 'AB123456C', '1185L', 'Ann', 'Smith', '19800101', 1, 1, 1, 1, 1, MAX(lngPKDivision), MAX(lngPKDepartment), MAX(lngPKLocation) FROM tblDivision, tblDepartment, tblLocation",
                    "INSERT INTO tblCredential (strUsername, strPassword) VALUES ('" & EMAIL & "', '')",
                    "INSERT INTO tblAccount (lngFKCredential, lngenmAccountType, strIdentifier) SELECT MAX(lngPKCredential), 1, 'customer-1' FROM tblCredential",
                    "INSERT INTO tblAccountDB (lngFKAccount) SELECT MAX(lngPKAccount) FROM tblAccount",
                    "INSERT INTO tblAccountCompany (lngFKAccount, lngFKCompany) SELECT MAX(lngPKAccount), " & intPKCompany & " FROM tblAccount")
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = "Portal Ltd", .FKSection = 1, .ID = "company-1", .enmPortalSynchronisation = 1}
            gobjGlobalData.CustomerId = New Global.VALRAVAN.clsAccount().GetPortalAccountRow()
            Return intPKCompany
        End Function

        ' Opens the screen of type typScreen with vOpen (its menu item or button) and calls vStep with it every
        ' 100 ms until vStep returns True (or a minute has passed), then closes it.
        Friend Sub Drive(ByVal vOpen As Action, ByVal typScreen As Type, ByVal vStep As Func(Of Form, Boolean))
            Dim objTimer As New Timer With {.Interval = 100}
            Dim dtmGiveUp As Date = Now.AddMinutes(1)
            Dim blnBusy As Boolean
            AddHandler objTimer.Tick,
                Sub()
                    Dim frmScreen As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType() Is typScreen)
                    If frmScreen Is Nothing OrElse blnBusy Then Exit Sub
                    blnBusy = True
                    If vStep(frmScreen) OrElse Now > dtmGiveUp Then
                        objTimer.Stop()
                        frmScreen.Close()
                    End If
                    blnBusy = False
                End Sub
            objTimer.Start()
            Answering.RunAnswering(vOpen, Messages)
            objTimer.Stop()
        End Sub

        ' Presses the screen's button; returns the results the screen lists.
        Friend Shared Function Press(ByVal frmScreen As Form, ByVal strButton As String) As List(Of String)
            DirectCast(frmScreen.Controls.Find(strButton, True)(0), Button).PerformClick()
            Return frmScreen.Controls.Find("lstResults", True).Cast(Of ListBox)().SelectMany(Function(l) l.Items.Cast(Of String)()).ToList()
        End Function

        ' Opens the screen from its menu item, presses the button and returns the results listed.
        Friend Function Run(ByVal mnuItem As ToolStripItem, ByVal typScreen As Type, ByVal strButton As String) As List(Of String)
            Dim colResults As New List(Of String)
            Drive(Sub() mnuItem.PerformClick(), typScreen, Function(f)
                                                              colResults = Press(f, strButton)
                                                              Return True
                                                          End Function)
            Return colResults
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjPortal.Dispose()
            File.Delete(DataFile)
            DisposeOpenForms()
        End Sub

    End Class

    ' The portal job from the payroll's menus: the company and a period's payslips synchronised to
    ' the portal, the portal's change processed back into the payroll database, and a document uploaded.
    Public Class PortalJobsTests
        Implements IDisposable

        Private ReadOnly mobjPortal As New PortalStandIn

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjPortal.Dispose()
        End Sub

        <Fact>
        Public Sub CompanyAndPayslipsGoUp_ThePortalsChangeComesDown_AndADocumentIsUploaded()
            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = mobjPortal.AddCompany()
                    Dim objMDI As New frmMDI
                    ' EnableMenu's grant to a user who processes the portal's updates, once the portal connection is activated.
                    objMDI.ProcessUpdatesFromPortalToolStripMenuItem.Enabled = True
                    ' The portal login's password, entered in the portal settings and tried.
                    Dim colResults As New List(Of String)
                    mobjPortal.Drive(Sub() objMDI.PortalSettingsToolStripMenuItem.PerformClick(), GetType(frmSettings),
                        Function(f)
                            Assert.Equal(PortalStandIn.EMAIL, DirectCast(f, frmSettings).txtEmailAddress.Text)
                            DirectCast(f, frmSettings).txtPassword.Text = PortalStandIn.PASSWORD
                            colResults.AddRange(PortalStandIn.Press(f, "cmdSave"))
                            colResults.AddRange(PortalStandIn.Press(f, "cmdTest"))
                            Return True
                        End Function)
                    Assert.Equal({"The portal login has been saved.", "The portal can be reached with this login."}, colResults)
                    Assert.Equal("Job complete - Upload successful.", mobjPortal.Run(objMDI.CompanySynchronisationVersion2ToolStripMenuItem, GetType(frmSynchroniseCompany), "cmdRun").Last())
                    Assert.Equal(100, CInt(Execute("SELECT lngWPKCompany FROM tblCompany WHERE lngPKCompany = " & intPKCompany)))
                    Assert.Equal(101, CInt(Execute("SELECT lngWPKEmployee FROM tblEmployee WHERE strID = 'employee-1'")))

                    ' The period's pay, as the pay calculation leaves it for the employee now on the portal.
                    Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngFKLUTaxYear, lngFKLUNICode, lngFKLUPaymentMethod, lngFKDivision, lngFKDepartment, lngFKLocation, lngTaxWM, lngPayWM, dtmPayDate, lngWFKEmployee, strID) " &
                            "SELECT lngPKEmployee, 1, 1, 1, 1, lngFKDivision, lngFKDepartment, lngFKLocation, 1, 1, '20180425', lngWPKEmployee, 'pay-1' FROM tblEmployee WHERE strID = 'employee-1'")
                    Assert.Equal("Job complete - 1 payslip uploaded successfully.", mobjPortal.Run(objMDI.CompanyPayslipsVersion2ToolStripMenuItem, GetType(frmSynchroniseCompanyPayslips), "cmdRun").Last())
                    Assert.True(CLng(Execute("SELECT lngWPKPay FROM tblPay WHERE strID = 'pay-1'")) > 0)
                    ' Recalled from the portal, the payslip waits to be sent again.
                    Assert.Equal("Job complete - 1 payslip recalled successfully.", mobjPortal.Run(objMDI.RecallPayslipsVersion2ToolStripMenuItem, GetType(frmRecallCompanyPayslips), "cmdRun").Last())
                    Assert.Equal(0, CInt(Execute("SELECT lngenmPortalRowStatus FROM tblPay WHERE strID = 'pay-1'")))
                    ' Sent again from the employee's pop-up menu.
                    gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = CInt(Execute("SELECT lngPKEmployee FROM tblEmployee WHERE strID = 'employee-1'")), .ID = "employee-1", .Forenames = "Ann", .Surname = "Smith"}
                    Assert.Equal({"1 payslip uploaded successfully."}, mobjPortal.Run(objMDI.mnuPopUpPortal_Payslips, GetType(frmSynchroniseEmployeePayslips), "cmdRun"))
                    ' For all the companies that synchronise with the portal, nothing of the period is left to send.
                    Assert.Equal({"Portal Ltd: No data found - No payslips to submit for this period"}, mobjPortal.Run(objMDI.mnuGlobalPayslipsToolStripMenuItem, GetType(frmSynchroniseGlobalPayslips), "cmdRun"))

                    ' The portal's change of surname, downloaded, accepted and applied.
                    Dim intStep As Integer
                    mobjPortal.Drive(Sub() objMDI.ProcessUpdatesFromPortalToolStripMenuItem.PerformClick(), GetType(frmProcessUpdatesFromPortal),
                        Function(f)
                            Dim dgvTempUpdate As DataGridView = DirectCast(f, frmProcessUpdatesFromPortal).dgvTempUpdate
                            If intStep = 0 AndAlso dgvTempUpdate.Rows.Count = 1 Then
                                dgvTempUpdate.Rows(0).Cells("colSelect").Value = True
                                dgvTempUpdate.ClearSelection()
                                dgvTempUpdate.Rows(0).Selected = True
                                PortalStandIn.Press(f, "btnAccept")
                                intStep = 1
                            End If
                            Return intStep = 1 AndAlso CStr(Execute("SELECT strSurname FROM tblEmployee WHERE strID = 'employee-1'")) = "Smyth"
                        End Function)
                    Assert.Equal("Smyth", CStr(Execute("SELECT strSurname FROM tblEmployee WHERE strID = 'employee-1'")))

                    ' A payslip PDF picked for the period and uploaded as the company's document.
                    Dim strDocument As String = Path.Combine(Path.GetTempPath(), "April payslips.pdf")
                    File.WriteAllText(strDocument, "%PDF-1.4")
                    intStep = 0
                    mobjPortal.Drive(Sub() objMDI.DocumentToolStripMenuItem.PerformClick(), GetType(frmDocumentUpload),
                        Function(f)
                            Dim frmUpload As frmDocumentUpload = DirectCast(f, frmDocumentUpload)
                            If intStep = 0 Then
                                intStep = 1
                                mobjPortal.Drive(Sub() PortalStandIn.Press(f, "btnSelectLocation"), GetType(frmDocumentUploadSelectFile),
                                    Function(s)
                                        DirectCast(s, frmDocumentUploadSelectFile).DocumentsToUpload.Add(New Global.VALRAVAN.Classes.WebAPI.Standard.clsDocumentUpload With {
                                            .strFilePath = strDocument, .strDisplayName = "April payslips", .strPayFrequency = "Monthly", .lngenmPayFrequency = 1, .lngStartTaxWM = 1})
                                        Return True
                                    End Function)
                                frmUpload.cbConfirm.Checked = True
                                PortalStandIn.Press(f, "btnAction")
                            End If
                            Return Not f.Controls.Find("btnAction", True)(0).Visible
                        End Function)
                    Assert.Contains("April payslips", File.ReadAllText(mobjPortal.DataFile))
                    Assert.Empty(mobjPortal.Messages)
                    objMDI.Dispose()
                End Sub)
        End Sub

    End Class

End Namespace
