Imports System.Data
Imports System.Reflection
Imports CYRITO
Imports GALNETECDA

Namespace CYRITO

    ' The business layer (006) over its data-access object (008) and the ADODB stand-in, with no
    ' SQL Server: the connection settings point at a port of this machine where nothing listens.
    Public Class CYRITOTests

        Private Const mstr_NO_SERVER As String = "localhost,1"

        ' A recordset filled in memory, as a select would hand it to the copy routines.
        Private Shared Function MakeRecordset(ByVal vdtRows As DataTable) As ADODB.Recordset
            Dim rst As New ADODB.Recordset
            rst.Attach(vdtRows, Nothing)
            Return rst
        End Function

        ' Name and value of each parameter appended to a command, in order.
        Private Shared Function ParameterList(ByVal vcmd As ADODB.Command) As List(Of String)
            Dim lst As New List(Of String)
            For i As Integer = 0 To vcmd.Parameters.Count - 1
                lst.Add(vcmd.Parameters(i).Name & "=" & CStr(vcmd.Parameters(i).Value))
            Next
            Return lst
        End Function

        Private Shared Function NewSQLServerBL() As clsQTACBL
            Dim objBL As New clsQTACBL
            objBL.TorteTecDatabaseType = clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeSQLServer
            Return objBL
        End Function

        <Fact>
        Public Sub OpenConnectionWithNoServerReturnsFalseForSQLAndWindowsAuthentication()
            Dim objBL As clsQTACBL = NewSQLServerBL()
            Dim cnn As ADODB.Connection = Nothing

            Assert.False(objBL.TorteTecOpenConnection("Payroll.mdf", "", "", "", mstr_NO_SERVER, "", "payrolluser", "5"))
            Assert.False(objBL.TorteTecOpenConnection("Payroll.mdf", "", "", "", mstr_NO_SERVER, "", "", "5", True))
            Assert.False(objBL.TorteTecReturnConnection(cnn))
            Assert.Null(cnn)
        End Sub

        <Fact>
        Public Sub SqlClientConnectionWithNoServerRaisesTheSqlClientError()
            Dim objBL As clsQTACBL = NewSQLServerBL()
            Dim cnn As System.Data.SqlClient.SqlConnection = Nothing
            Assert.ThrowsAny(Of Exception)(Function() objBL.OpenSQLConnection("Payroll.mdf", "", "", "", mstr_NO_SERVER, "", "payrolluser", "5", False))
            Assert.False(objBL.ReturnSQLConnection(cnn))
        End Sub

        <Fact>
        Public Sub AccessDatabaseRaisesTheProviderError()
            Dim objBL As New clsQTACBL
            objBL.TorteTecDatabaseType = clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeAccess
            Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() objBL.TorteTecOpenConnection("Payroll.mdb", "C:\Data\", "secret", "Microsoft.Jet.OLEDB.4.0", "", "", ""))
            Assert.Contains("Provider", ex.Message)
        End Sub

        <Fact>
        Public Sub SelectWithoutAConnectionEndsInTheAdoConnectionError()
            Dim objBL As clsQTACBL = NewSQLServerBL()
            Dim colCompanys As New clsCompanys
            Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() objBL.TorteTecSelectEntity("Company", 1, colCompanys))
            Assert.Contains("connection cannot be used", ex.Message)
            Assert.Equal(0, colCompanys.Count)
        End Sub

        <Fact>
        Public Sub RowsOfASelectBecomeEntitiesWithNullsAsDefaults()
            Dim dt As New DataTable
            dt.Columns.Add("lngPKCompanyMonth", GetType(Integer))
            dt.Columns.Add("lngFKCompany", GetType(Integer))
            dt.Columns.Add("lngMonthNumber", GetType(Integer))
            dt.Columns.Add("dtmPayDate", GetType(Date))
            dt.Columns.Add("blnSSPRecoveryDue", GetType(Boolean))
            dt.Rows.Add(11, 7, 1, #4/28/2018#, True)
            dt.Rows.Add(12, 7, DBNull.Value, DBNull.Value, DBNull.Value)
            Dim colMonths As New clsCompanyMonths

            Assert.True(New clsQTACBL().ReturnCollectionOfEntities("CompanyMonth", MakeRecordset(dt), colMonths))

            Assert.Equal(2, colMonths.Count)
            Assert.Equal(11, colMonths(1).PKCompanyMonth)
            Assert.Equal(7, colMonths(2).FKCompany)
            Assert.Equal(#4/28/2018#, colMonths(1).PayDate)
            Assert.True(colMonths(1).SSPRecoveryDue)
            Assert.Equal(-1, colMonths(2).MonthNumber)
            Assert.Equal(#1/1/1800#, colMonths(2).PayDate)
            Assert.False(colMonths(2).SSPRecoveryDue)
        End Sub

        <Fact>
        Public Sub CompanyRowFillsTheWrittenCompanyEntity()
            Dim dt As New DataTable
            dt.Columns.Add("lngPKCompany", GetType(Integer))
            dt.Columns.Add("strCompanyName", GetType(String))
            dt.Columns.Add("strTaxRef", GetType(String))
            dt.Columns.Add("blnClosed", GetType(Boolean))
            dt.Rows.Add(3, "Acme Ltd", "AB123", DBNull.Value)
            Dim colCompanys As New clsCompanys

            Assert.True(New clsQTACBL().ReturnCollectionOfEntities("Company", MakeRecordset(dt), colCompanys))

            Assert.Equal(3, colCompanys(1).PKCompany)
            Assert.Equal("Acme Ltd", colCompanys(1).CompanyName)
            Assert.Equal("AB123", colCompanys(1).TaxRef)
            Assert.False(colCompanys(1).Closed)
        End Sub

        <Fact>
        Public Sub InsertAppendsTheEntityInProcedureOrderAndFailsWithoutAConnection()
            Dim objBL As clsQTACBL = NewSQLServerBL()
            Dim objMonth As New clsCompanyMonth
            objMonth.FKCompany = 7
            objMonth.MonthNumber = 2
            objMonth.SSPRecoveryDue = True
            objMonth.FKCompanyMonthPreviousYear = 5
            Dim cmd As New ADODB.Command

            GetType(clsQTACBL).GetMethod("AppendQueryParams", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objBL, New Object() {"CompanyMonth", cmd, objMonth})

            Dim lst As List(Of String) = ParameterList(cmd)
            Assert.Equal(7, lst.Count)
            Assert.Equal("lngFKCompany:=7", lst(0))
            Assert.Equal("lngMonthNumber:=2", lst(1))
            Assert.Equal("blnSSPRecoveryDue:=True", lst(5))
            Assert.Equal("lngFKCompanyMonthPreviousYear:=5", lst(6))

            Dim lngPK As Long = -1
            Assert.False(objBL.TorteTecInsertEntity("CompanyMonth", objMonth, lngPK))
            Assert.Equal(-1, lngPK)
        End Sub

        <Fact>
        Public Sub TransactionCountersNeedAnOpenTransaction()
            Dim objBL As clsQTACBL = NewSQLServerBL()
            Assert.False(objBL.TorteTecCommitTransaction())
            Assert.False(objBL.TorteTecRollbackTransaction())
            Assert.True(objBL.TorteTecRollbackTransactions())
            Assert.ThrowsAny(Of Exception)(Function() objBL.TorteTecBeginTransaction())
        End Sub

        <Fact>
        Public Sub NameValidationAllowsOnlyTheListedCharacters()
            Dim objBL As New clsQTACBL
            Assert.True(objBL.ValidateName("O'Neil-Smith", "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-"))
            Assert.True(objBL.ValidateName("Mary Ann", "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-"))
            Assert.False(objBL.ValidateName("Smith2", "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-"))
        End Sub

        ' A collection taken from CollectionObj keeps its records after its wrapper is dropped and finalized.
        <Fact>
        Public Sub ACollectionTakenFromItsWrapperOutlivesTheWrapper()
            Dim colRemittances As Collection = Nothing
            Dim colUserCompanys As Collection = Nothing
            Dim thrWrappers As New Threading.Thread(
                Sub()
                    Dim objRemittances As New clsReportIRRemittances
                    objRemittances.Add()
                    colRemittances = objRemittances.CollectionObj
                    Dim objUserCompanys As New clsUserCompanys
                    objUserCompanys.Add()
                    colUserCompanys = objUserCompanys.CollectionObj
                End Sub)
            thrWrappers.Start()
            thrWrappers.Join()
            GC.Collect()
            GC.WaitForPendingFinalizers()

            Assert.Equal(1, colRemittances.Count)
            Assert.Equal(1, colUserCompanys.Count)
        End Sub

    End Class

End Namespace
