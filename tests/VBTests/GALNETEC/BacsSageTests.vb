Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The BACS file screen: on the SQL Server stand-in's payroll database it shows the company's saved
    ' file format and names the file for the run; its OK saves the format and narrative chosen on the
    ' company and hands on the values of the run. (The Sage journal export is a job of ReportJobsTests.)
    Public Class BacsSageTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019"}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = 7, .CompanyName = "A/B Payroll"}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gObjReportValues = New clsReportValues With {.PayFrequency = "Weekly", .TaxPeriodStart = 3}
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        Private Sub RunAnswering(ByVal vAction As Action)
            Answering.RunAnswering(vAction, mcolMessages)
        End Sub

        <Fact>
        Public Sub BACSFile_ShowsTheCompanysSavedFormat_AndOKSavesTheChosenBanksFormatAndNarrative()
            Dim strTomorrow As String = Today.AddDays(1).ToString("dd/MM/yyyy")

            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, lngFKLUBACSFileFormat) SELECT 'A/B Payroll', 1, lngPKLUBACSFileFormat " &
                                                               "FROM tblLUBACSFileFormat WHERE strBACSFileFormat = 'HSBC'", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Dim colCompanys As New Global.CYRITO.clsCompanys
                    Assert.True(gobjCYRITO.TorteTecSelectEntity("Company", intPKCompany, colCompanys))
                    gobjGlobalData.CurrentCompany = colCompanys.Item(1)
                    gObjReportValues = New clsReportValues With {.PayFrequency = "Weekly", .TaxPeriodStart = 3}
                    Dim frm As New frmBACS With {.BacsMode = True}

                    RunAnswering(Sub() frm.Show())
                    Assert.True(frm.optBACSHSBC.Checked)
                    ' Company name without the characters a file name cannot hold, W for weekly, the period
                    ' in two digits and today's date.
                    Assert.Equal(Global.GALNETEC.My.MyProject.Application.Info.DirectoryPath & "\Bacs\AB PayrollW03" & Today.ToString("ddMMyy") & ".txt", frm.lblDestination.Text)

                    ' Lloyds Commercial Online suggests tomorrow as the processing date.
                    RunAnswering(Sub() frm.radLloydsCOL.Checked = True)
                    Assert.Equal(strTomorrow, frm.mecProcessing.Text)
                    frm.txtReference.Text = "PAYW03"
                    frm.txtRemitters.Text = "ACME WAGES"
                    RunAnswering(Sub() frm.cmdOK.PerformClick())

                    Assert.Empty(mcolMessages)
                    Assert.Equal(strTomorrow, gObjReportValues.ProcessingDate)
                    Assert.Equal("PAYW03", gObjReportValues.Reference)
                    Assert.Equal(25, gobjGlobalData.BACSFormat)
                    Assert.False(frm.Visible)
                    Assert.Equal("ACME WAGES", CStr(Execute("SELECT strRemittersNarrative FROM tblCompany WHERE lngPKCompany = " & intPKCompany)))
                    Assert.Equal("New Lloyds Commercial Banking", CStr(Execute("SELECT strBACSFileFormat FROM tblLUBACSFileFormat INNER JOIN tblCompany " &
                                                                               "ON lngPKLUBACSFileFormat = lngFKLUBACSFileFormat WHERE lngPKCompany = " & intPKCompany)))
                End Sub)
        End Sub

        <Fact>
        Public Sub BACSProcessingDate_MustBeWithinTheNext28Days_AndOverTwoDaysAheadForCrownLine()
            Dim frm As New frmBACS With {.BacsMode = True}
            Dim Press As Action(Of Date) = Sub(vdtmDate)
                                               frm.mecProcessing.Text = vdtmDate.ToString("dd/MM/yyyy")
                                               RunAnswering(Sub() frm.cmdOK.PerformClick())
                                           End Sub

            RunAnswering(Sub() frm.Show())
            RunAnswering(Sub() frm.optBACSNatWestBankLine.Checked = True)
            mcolMessages.Clear()
            Press(Today.AddDays(-1))
            Press(Today.AddDays(30))
            RunAnswering(Sub() frm.optBACSCrownLine.Checked = True)
            Press(Today.AddDays(1))

            Assert.Equal({"The date cannot be in the past.", "You must enter a date no more than 28 days in the future.",
                          "You must enter a date more than 2 days into the future."}, mcolMessages)
            ' A refused date is not handed on.
            Assert.True(String.IsNullOrEmpty(gObjReportValues.ProcessingDate))
        End Sub

        <Fact>
        Public Sub BACSFile_WhoseCompanyCannotBeSaved_SaysSo_AndStaysOpen()
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    ' The company is deleted elsewhere while its BACS screen is open.
                    Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('Gone Ltd', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Dim colCompanys As New Global.CYRITO.clsCompanys
                    Assert.True(gobjCYRITO.TorteTecSelectEntity("Company", intPKCompany, colCompanys))
                    gobjGlobalData.CurrentCompany = colCompanys.Item(1)
                    Execute("DELETE FROM tblCompany WHERE lngPKCompany = " & intPKCompany)
                    Dim frm As New frmBACS With {.BacsMode = True}

                    RunAnswering(Sub() frm.Show())
                    RunAnswering(Sub() frm.optBACSHSBC.Checked = True)
                    mcolMessages.Clear()
                    RunAnswering(Sub() frm.cmdOK.PerformClick())

                    Assert.Equal({"The company settings could not be saved."}, mcolMessages)
                    Assert.True(frm.Visible)
                End Sub)
        End Sub

        <Fact>
        Public Sub BACSFile_UnderRTIWithBACSTELIP_OffersOnlyTheBACSTELIPFormats()
            gobjGlobalData.CurrentCompany.RTIEnabled = True
            gobjGlobalData.CurrentCompany.BACSTELIP = True
            Dim frm As New frmBACS With {.BacsMode = True}

            RunAnswering(Sub() frm.Show())
            Assert.Equal({False, False, False, False, False, True, True, True},
                         {frm.optBACSHSBC.Enabled, frm.radNorthernBank.Enabled, frm.optSantanderConnect.Enabled, frm.optSEB.Enabled, frm.radNatwestBanklineAdhoc.Enabled,
                          frm.optBACNone.Enabled, frm.optBACSApacs18.Enabled, frm.radBacsTel.Enabled})
        End Sub

    End Class

End Namespace
