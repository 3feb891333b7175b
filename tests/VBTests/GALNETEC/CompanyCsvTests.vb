Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The company update screen (frmCompanyUpdate) as the menus open it: the CSV import reads the
    ' company.csv the user leaves in the chosen folder, the company export and the employee YTD
    ' export write into the folder the screen works out. Their lookups and rows come from SQL Server,
    ' so here each job ends at its absence with the screen's own message.
    Public Class CompanyCsvTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "companycsv")

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .ApplicationTitle = "Payroll"}
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = 7, .CompanyName = "Acme/Ltd"}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 3}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gObjReportValues = Nothing
            Directory.CreateDirectory(mstrFolder)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
            Directory.Delete(mstrFolder, True)
        End Sub

        ' Opens the screen as its menu item does and presses its Import / Export button.
        Private Function OpenAndPress(ByVal vintOption As qgImportExportOption, Optional ByVal vAnswer As DialogResult = DialogResult.None) As frmCompanyUpdate
            Dim frm As New frmCompanyUpdate With {.ImportExportOption = vintOption}

            Answering.RunAnswering(Sub()
                                       frm.Show()
                                       frm.cmdImport.PerformClick()
                                   End Sub, mcolMessages, vAnswer)
            Return frm
        End Function

        <Fact>
        Public Sub CompanyUpdateImport_ReadsCompanyCsvInTheSavedFolder_AndEndsAtTheLookupsWithTheScreensMessage()
            Dim strFile As String = Path.Combine(mstrFolder, "company.csv")
            Dim frm As frmCompanyUpdate

            File.WriteAllLines(strFile, {"CompanyName,Address1", "Acme Ltd,1 High Street"})
            gobjGlobalData.CurrentVariant.CSVEmployeeImportPath = mstrFolder
            frm = OpenAndPress(qgImportExportOption.qgCompanyUpdateImport)

            Assert.Equal("Company Update Import", frm.Text)
            Assert.Equal(mstrFolder & "\company.csv", frm.lblDestination.Text)
            Assert.StartsWith("Error 3709 in ADODB", Assert.Single(mcolMessages))
            ' Nothing was imported, so the file is not renamed as imported.
            Assert.Equal({strFile}, Directory.GetFiles(mstrFolder))
            Assert.Equal("", frm.lblInfo.Text)
        End Sub

        <Fact>
        Public Sub CompanyUpdateImport_WarnsWithoutCompanyCsv_AndTakesASimplicityCustomersFileToItsOwnImport()
            gobjGlobalData.CurrentVariant.CSVEmployeeImportPath = mstrFolder
            Dim frm As frmCompanyUpdate = OpenAndPress(qgImportExportOption.qgCompanyUpdateImport)
            Assert.Equal(mstrFolder, frm.lblDestination.Text)
            Assert.Equal({"company.csv does not exist in selected folder."}, mcolMessages)

            mcolMessages.Clear()
            File.WriteAllLines(Path.Combine(mstrFolder, "company.csv"), {"CompanyName", "Acme Ltd"})
            gobjGlobalData.CurrentConfiguration.CustomerTypeEnum = GalneRen.Generic.Enums.CustomerType.Simplicity
            OpenAndPress(qgImportExportOption.qgCompanyUpdateImport)
            Assert.StartsWith("Error 3709 in ADODB", Assert.Single(mcolMessages))
        End Sub

        <Fact>
        Public Sub CompanyExport_MakesTheCompanysFolder_AndOnlyWhenTheUserGoesOnReadsTheEmployees()
            Dim strExport As String = Path.Combine(mstrFolder, "exports")
            Dim frm As frmCompanyUpdate

            ' The company name loses "/", "\" and ":" and names the folder under the saved export path.
            gobjGlobalData.CurrentVariant.CSVCompanyExportPath = strExport
            frm = OpenAndPress(qgImportExportOption.qgCompanyExport, DialogResult.No)
            Assert.Equal(strExport & "\AcmeLtd", frm.lblDestination.Text)
            Assert.True(Directory.Exists(Path.Combine(strExport, "AcmeLtd")))
            Assert.Equal({"Folder already exists. Do you wish to continue?"}, mcolMessages)

            mcolMessages.Clear()
            frm = OpenAndPress(qgImportExportOption.qgCompanyExport, DialogResult.Yes)
            Assert.Equal(2, mcolMessages.Count)
            Assert.StartsWith("Error 3709 in ADODB", mcolMessages(1))
            Assert.Empty(Directory.GetFiles(Path.Combine(strExport, "AcmeLtd")))
        End Sub

        <Fact>
        Public Sub CompanyExport_FolderIsThePrograms_DatafilesWithoutASavedPath_AndTheCompanyNameIsAddedOnce()
            Dim strDatafiles As String = New ApplicationServices.ApplicationBase().Info.DirectoryPath & "\Datafiles\"
            Dim frm As New frmCompanyUpdate

            Try
                frm.Show()
                Assert.Equal(strDatafiles & "AcmeLtd", frm.lblDestination.Text)
            Finally
                Directory.Delete(strDatafiles & "AcmeLtd")
            End Try

            gobjGlobalData.CurrentVariant.CSVCompanyExportPath = mstrFolder & "\AcmeLtd"
            frm = New frmCompanyUpdate
            frm.Show()
            Assert.Equal(mstrFolder & "\AcmeLtd", frm.lblDestination.Text)
        End Sub

        <Fact>
        Public Sub EmployeeYTDExport_WritesIntoTheSavedFolder_AndEndsAtTheYTDReadWithTheScreensMessage()
            gobjGlobalData.CurrentVariant.CSVCompanyExportPath = mstrFolder
            Dim frm As frmCompanyUpdate = OpenAndPress(qgImportExportOption.qgEmployeeYTDExport)

            Assert.Equal("Employee YTD Export", frm.Text)
            Assert.Equal(mstrFolder, frm.lblDestination.Text)
            Assert.StartsWith("Error 3709 in ADODB", Assert.Single(mcolMessages))
            Assert.Empty(Directory.GetFiles(mstrFolder))
        End Sub

    End Class

End Namespace
