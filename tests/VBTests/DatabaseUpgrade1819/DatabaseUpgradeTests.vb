Imports System.Diagnostics
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Namespace DatabaseUpgrade1819

    Public Class DatabaseUpgradeTests

        ' Collects each CREATE PROCEDURE's name and parameter names (an output parameter as "@name OUTPUT"),
        ' the views created and the views the texts read from.
        Private Class ProcedureVisitor
            Inherits TSqlFragmentVisitor
            Public ReadOnly Procedures As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
            Public ReadOnly Views As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Public ReadOnly ViewsRead As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Public Overrides Sub Visit(ByVal node As CreateProcedureStatement)
                Assert.False(Procedures.ContainsKey(node.ProcedureReference.Name.BaseIdentifier.Value), node.ProcedureReference.Name.BaseIdentifier.Value)
                Procedures.Add(node.ProcedureReference.Name.BaseIdentifier.Value, node.Parameters.Select(Function(p) p.VariableName.Value & If(p.Modifier = ParameterModifier.Output, " OUTPUT", "")).ToList())
            End Sub
            Public Overrides Sub Visit(ByVal node As CreateViewStatement)
                Assert.True(Views.Add(node.SchemaObjectName.BaseIdentifier.Value), node.SchemaObjectName.BaseIdentifier.Value)
            End Sub
            Public Overrides Sub Visit(ByVal node As NamedTableReference)
                If node.SchemaObject.BaseIdentifier.Value.StartsWith("vw", StringComparison.OrdinalIgnoreCase) Then ViewsRead.Add(node.SchemaObject.BaseIdentifier.Value)
            End Sub
        End Class

        <Fact>
        Public Sub UpgradeScriptsAreWellFormedAndTakeTheCallersParameters()
            Dim objParser As New TSql160Parser(True)
            Dim objVisitor As New ProcedureVisitor
            For Each strScript As String In Global.DatabaseUpgrade1819.modCreateProcs.gstrStoredProcedures _
                    .Concat(Global.DatabaseUpgrade1819.modCreateProcsNewStandard.gstrStoredProceduresNewStandard) _
                    .Concat(Global.DatabaseUpgrade1819.modCreateProcs.gstrPortalStoredProcedures) _
                    .Concat(Global.DatabaseUpgrade1819.modCreateProcsNewStandard.gstrViewsNewStandard) _
                    .Concat(Global.DatabaseUpgrade1819.modCreateProcs.gstrIndexes)
                Dim colErrors As IList(Of ParseError) = Nothing
                Dim objScript As TSqlFragment = objParser.Parse(New StringReader(strScript), colErrors)
                Assert.True(colErrors.Count = 0, strScript & vbCrLf & String.Join(vbCrLf, colErrors.Select(Function(e) e.Message)))
                objScript.Accept(objVisitor)
            Next

            ' IXVENOR: the key, then clsDALTeamParameter's fields.
            Assert.Equal({"@lngPK", "@strTeamName", "@lngFKTeamPreviousYear"}, objVisitor.Procedures("spUpdateTeam"))
            Assert.Equal({"@strTeamName", "@lngFKTeamPreviousYear"}, objVisitor.Procedures("spInsertTeam"))
            ' IxneRex: the portal tables' 64-bit key.
            Assert.Equal({"@lngWPK"}, objVisitor.Procedures("spSelect1PortalCompany"))
            ' CYRITO binds by position: the fields in append order, then the key.
            Assert.Equal({"@lngFKLUBank", "@strBankAccountNo", "@strBankAccountName", "@strBSocRollNo", "@strBOBSAutopayNo", "@blnBlank", "@lngFKBankAccountPreviousYear", "@lngPKGeneric"},
                         objVisitor.Procedures("qryUpdateBankAccount"))
            Assert.Equal({"@lngFKCompany", "@lngFKLocation", "@lngFKDivision"}, objVisitor.Procedures("qrySelectEmployeesForCompanyLocDiv"))
            ' One CYRITO command names several procedures (Select Case); each takes its parameters.
            Assert.Equal({"@lngFKCompany", "@blnQPayMode"}, objVisitor.Procedures("qrySelectEmployeesForCompanyOption1"))
            ' IXVENOR's generated lookups, parameters added before the command is named, and an output parameter.
            Assert.Equal({"@lngFK"}, objVisitor.Procedures("spSelectByFKForTeamByTeamPreviousYear"))
            Assert.Equal({"@lngFKPay", "@lngenmPortalRowStatus"}, objVisitor.Procedures("spxSelectPortalPayAEOByPayWhereNotDoNothing"))
            Assert.Equal({"@lngFKEmployee", "@dblSumCarAndFuel OUTPUT"}, objVisitor.Procedures("spxSelectEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel"))
            ' IxneRex sends every column of its typed row but the key, and on update the key as @lngWPK.
            Dim colColumns As IEnumerable(Of String) = New Global.IxneRex.Datasets.Standard.dstPortalCompany().tblPortalCompany.Columns.Cast(Of System.Data.DataColumn)() _
                .Where(Function(c) c.ColumnName <> "lngWPKPortalCompany").Select(Function(c) "@" & c.ColumnName)
            Assert.Equal(colColumns, objVisitor.Procedures("spInsertPortalCompany"))
            Assert.Equal({"@lngWPK"}.Concat(colColumns), objVisitor.Procedures("spUpdatePortalCompany"))
            ' Every view a procedure or view reads is created here.
            Assert.Empty(objVisitor.ViewsRead.Except(objVisitor.Views))
        End Sub

        <Fact>
        Public Sub UpgradeStampsTheDllFileVersion()
            Dim objVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DatabaseUpgrade1819.dll"))
            Assert.Equal("11.2.0.0", objVersion.FileVersion)
        End Sub

        <Fact>
        Public Sub INIReadersTakeServerDatabaseWithoutMdfAndUser()
            Dim strINIFile As String = Path.Combine(Path.GetTempPath(), "DatabaseUpgrade" & Guid.NewGuid().ToString("N") & ".ini")
            File.WriteAllLines(strINIFile, {"[Database]", "Datasource=SERVER1\TALMEVIK", "DatabaseName=Payroll1819.mdf", "UserID=payrolluser"})
            Using frmUpgrade As New Global.DatabaseUpgrade1819.frmDBUpgrade
                Dim strUserID As String = "sa"
                Assert.Equal("SERVER1\TALMEVIK", frmUpgrade.GetServerNameFromINIFile(strINIFile))
                Assert.Equal("Payroll1819", frmUpgrade.GetDatabaseNameFromINIFile(strINIFile))
                Assert.True(frmUpgrade.GetUserID(strUserID, strINIFile))
                Assert.Equal("payrolluser", strUserID)
            End Using
            File.Delete(strINIFile)
        End Sub

        ' Runs the upgrade as its form does, on the test assembly's payroll database; returns the messages it shows.
        Private Shared Function RunUpgrade() As List(Of String)
            Dim colMessages As New List(Of String)
            Dim tmrClose As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler tmrClose.Tick,
                Sub()
                    For Each frmMessage As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        colMessages.Add(CStr(frmMessage.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmMessage)))
                        frmMessage.Close()
                    Next
                End Sub
            tmrClose.Start()
            Using cnn As New System.Data.SqlClient.SqlConnection(Global.VBTests.GALNETEC.PayrollDatabase.ConnectionString()), frmUpgrade As New Global.DatabaseUpgrade1819.frmDBUpgrade
                cnn.Open()
                GetType(Global.DatabaseUpgrade1819.frmDBUpgrade).GetMethod("frmDBUpgrade_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmUpgrade, {frmUpgrade, EventArgs.Empty})
                frmUpgrade.UpdateSQL(cnn)
            End Using
            tmrClose.Dispose()
            Return colMessages
        End Function

        ' The counts of the database's columns, routines, views and reports.
        Private Shared Function Schema() As String
            Return CStr(Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS")) & "/" &
                   CStr(Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT COUNT(*) FROM INFORMATION_SCHEMA.ROUTINES")) & "/" &
                   CStr(Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT COUNT(*) FROM INFORMATION_SCHEMA.VIEWS")) & "/" &
                   CStr(Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT COUNT(*) FROM tblReport"))
        End Function

        <Fact>
        Public Sub UpgradeAddsTheReleasesMissingReportViewAndProcedure_AndASecondRunChangesNothing()
            Dim strUpgraded As String = Schema()
            Global.VBTests.GALNETEC.PayrollDatabase.Execute("DELETE FROM tblReport WHERE lngReportNumber = 221", "DROP VIEW vwActivities", "DROP PROCEDURE spSelectByFKForDefaultAdditionBySection")
            Assert.NotEqual(strUpgraded, Schema())

            Assert.Empty(RunUpgrade())
            Assert.Equal(strUpgraded, Schema())
            Assert.Equal("AE Uplift Exception Report", Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT strReportName FROM tblReport WHERE lngReportNumber = 221"))

            Assert.Empty(RunUpgrade())
            Assert.Equal(strUpgraded, Schema())
        End Sub

        ' A tax month ends on the 5th of the next calendar month, as VALRAVAN reads it from 003's function.
        <Fact>
        Public Sub TaxMonthEndsOnTheFifth()
            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                Sub()
                    Assert.Equal(New Date(2018, 5, 5), New Global.VALRAVAN.clsPay().GetEndOfTaxMonth(1, False))
                    Assert.Equal(New Date(2018, 7, 5), New Global.VALRAVAN.clsPay().GetEndOfTaxMonth(3, False))
                End Sub)
        End Sub

        ' The upgrade's one-off clean-up leaves one brought-forward NI row per employee (or pay) and NI code, the last
        ' one, and leaves the NI rows of pays that are not brought forward alone.
        <Fact>
        Public Sub UpgradeKeepsOneBroughtForwardNIRowPerNICode()
            Const strPays As String = "FROM tblPay WHERE lngFKEmployee = 990001 AND blnBroughtForward = "
            Global.VBTests.GALNETEC.PayrollDatabase.Execute("DELETE FROM tblExecutionLog WHERE strExecutionCode = '#DeleteDuplicatePayNIAndEmployeeBFNI'",
                "INSERT INTO tblPay (lngFKEmployee, blnBroughtForward) VALUES (990001, 1)", "INSERT INTO tblPay (lngFKEmployee, blnBroughtForward) VALUES (990001, 0)")
            For intRow As Integer = 1 To 3
                Global.VBTests.GALNETEC.PayrollDatabase.Execute("INSERT INTO tblEmployeeBFNI (lngFKEmployee, lngFKLUNICode) VALUES (990001, 1)",
                    "INSERT INTO tblPayNI (lngFKPay, lngFKLUNICode) SELECT lngPKPay, 1 " & strPays & "1",
                    "INSERT INTO tblPayNI (lngFKPay, lngFKLUNICode) SELECT lngPKPay, 1 " & strPays & "0")
            Next
            Dim objLast As Object = Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT MAX(lngPKEmployeeBFNI) FROM tblEmployeeBFNI WHERE lngFKEmployee = 990001")

            Assert.Empty(RunUpgrade())
            Assert.Equal(objLast, Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT MIN(lngPKEmployeeBFNI) FROM tblEmployeeBFNI WHERE lngFKEmployee = 990001"))
            Assert.Equal(1, CInt(Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT COUNT(*) FROM tblPayNI WHERE lngFKPay IN (SELECT lngPKPay " & strPays & "1)")))
            Assert.Equal(3, CInt(Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT COUNT(*) FROM tblPayNI WHERE lngFKPay IN (SELECT lngPKPay " & strPays & "0)")))
            Global.VBTests.GALNETEC.PayrollDatabase.Execute("DELETE FROM tblPayNI WHERE lngFKPay IN (SELECT lngPKPay FROM tblPay WHERE lngFKEmployee = 990001)",
                "DELETE FROM tblPay WHERE lngFKEmployee = 990001", "DELETE FROM tblEmployeeBFNI WHERE lngFKEmployee = 990001")
        End Sub

        ' The P14/P60 NI unions total the NI of every company's employees, closed pays included.
        <Fact>
        Public Sub P14P60NIUnionsTotalEveryEmployeesNI()
            Dim objPKEmployee As Object = Global.VBTests.GALNETEC.PayrollDatabase.Execute("INSERT INTO tblCompany (strCompanyName) VALUES ('Union Ltd')",
                "INSERT INTO tblEmployee (lngFKCompany, strSurname, blnQPayMode) SELECT MAX(lngPKCompany), 'Union', 1 FROM tblCompany",
                "INSERT INTO tblPay (lngFKEmployee, lngPayStatus) SELECT MAX(lngPKEmployee), 5 FROM tblEmployee",
                "INSERT INTO tblPayNI (lngFKPay, lngFKLUNICode, dblNIEE) SELECT MAX(lngPKPay), 1, 12.5 FROM tblPay",
                "SELECT MAX(lngPKEmployee) FROM tblEmployee")

            For Each strFunction As String In {"qryReportP14P60NIUnion1", "qryReportP60NIUNION1"}
                Assert.Equal(12.5, CDbl(Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT SumOfdblNIEE FROM dbo." & strFunction & "() WHERE lngFKEmployee = " & CStr(objPKEmployee))))
            Next
            Global.VBTests.GALNETEC.PayrollDatabase.Execute("DELETE FROM tblPayNI WHERE lngFKPay IN (SELECT lngPKPay FROM tblPay WHERE lngFKEmployee = " & CStr(objPKEmployee) & ")",
                "DELETE FROM tblPay WHERE lngFKEmployee = " & CStr(objPKEmployee), "DELETE FROM tblEmployee WHERE lngPKEmployee = " & CStr(objPKEmployee),
                "DELETE FROM tblCompany WHERE strCompanyName = 'Union Ltd'")
        End Sub
    End Class
End Namespace
