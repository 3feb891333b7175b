' Brings an existing SQL Server database up to a required shape in two stages. First it gives each
' table in a long fixed list a nonclustered primary key on its key column, but only where
' INFORMATION_SCHEMA reports that the table has no primary key yet. Then it creates insert,
' update, select and delete stored procedures for tblBeneficiaryType. Every statement goes through
' one SqlCommand on the caller's connection, in the written order, each as its own batch. The
' first SqlException ends the run, is shown in a message box and makes the Boolean result False,
' while statements that already ran stay applied.
Partial Module modCreateProcs

''' <summary>
''' Returns True when every statement ran without a SqlException, and False after the first one that
''' failed. The caller owns vcnn, and it must already be open: ExecuteNonQuery on a closed
''' connection throws InvalidOperationException, which the Catch below does not handle and which
''' therefore reaches the caller. The function neither opens nor closes the connection. The
''' connected login needs rights to alter these tables and to create procedures.
''' </summary>
Public Function CreatePKIndexes(vcnn As SqlClient.SqlConnection) As Boolean

	' One command object is reused for every statement, and only CommandText changes between
	' executions. No transaction is assigned, so each statement takes effect as soon as it runs,
	' and a later failure does not undo keys added earlier. The key guards let a second run skip
	' tables that are already keyed.
	Dim vcmd As SqlClient.SqlCommand = vcnn.CreateCommand
	' Text means each CommandText is sent as an ad-hoc T-SQL batch, so the IF guards and the
	' BEGIN...END wrappers below run on the server as written. CommandTimeout stays at its default
	' of 30 seconds per statement. Adding a key builds an index, and a table big enough to exceed
	' that limit raises a timeout SqlException that ends the run.
	vcmd.CommandType = CommandType.Text
	' Result flag. It starts True and only the Catch clears it, so it is True exactly when no
	' SqlException occurred. That includes the case where every guard found an existing key and
	' nothing changed.
	Dim vTest As Boolean = True
  ' Holds the text of the statement about to run. Each block overwrites it completely, so no text
  ' carries over from one statement to the next.
  Dim vStr As String = " "

	Try

    ' Guard pattern used by every key block: the subquery counts the PRIMARY KEY constraints
    ' recorded for the named table, and the ALTER runs only when that count is 0. Example: if
    ' tblAdditionDeduction already has a primary key, the count is 1, the IF is false and the
    ' batch does nothing. On a table without one, the count is 0 and tblAdditionDeduction_PK is
    ' added on lngPKAdditionDeduction. The check and the ALTER travel in one batch, so the client
    ' needs no separate query.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblAdditionDeduction') = 0 " & _
          " ALTER TABLE tblAdditionDeduction ADD CONSTRAINT tblAdditionDeduction_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKAdditionDeduction] ASC)"
    ' The three concatenated fragments form a single line of text. The leading and trailing spaces
    ' keep tokens apart, so '= 0 ' joined to ' ALTER' gives '= 0  ALTER'. Dropping one of those
    ' spaces would fuse neighbouring words into one token.
    vcmd.CommandText = vStr
    ' The return value of ExecuteNonQuery is discarded, so the function cannot tell a table that
    ' just gained a key from one the guard skipped. If that distinction matters, it has to be
    ' queried separately.
    vcmd.ExecuteNonQuery()

    ' The constraint name is the table name plus _PK, so tblAudit becomes tblAudit_PK. Constraint
    ' names share the schema's namespace with other objects. If an object with that name already
    ' exists while the table itself has no primary key, the ALTER fails with a SqlException and no
    ' later statement runs.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblAudit') = 0 " & _
          " ALTER TABLE tblAudit ADD CONSTRAINT tblAudit_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKAudit] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' Adding a primary key requires the key column to be NOT NULL and to hold no duplicate values.
    ' If lngPKBankAccount contained a NULL, or two rows shared a value, the server would reject
    ' the ALTER. The Catch would then report it, and the remaining tables would get no new keys.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblBankAccount') = 0 " & _
          " ALTER TABLE tblBankAccount ADD CONSTRAINT tblBankAccount_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKBankAccount] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblBatchNumber') = 0 " & _
          " ALTER TABLE tblBatchNumber ADD CONSTRAINT tblBatchNumber_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKBatchNumber] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' NONCLUSTERED builds the key's index separately from the table's row storage. Whatever
    ' clustered index or heap the table already has is left as it is, and a clustered index can
    ' still be defined later on another column.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblBillingRate') = 0 " & _
          " ALTER TABLE tblBillingRate ADD CONSTRAINT tblBillingRate_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKBillingRate] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCISMonthlyReturn') = 0 " & _
          " ALTER TABLE tblCISMonthlyReturn ADD CONSTRAINT tblCISMonthlyReturn_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCISMonthlyReturn] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' The guard asks only whether tblCompany has some primary key, not whether that key is
    ' tblCompany_PK on lngPKCompany. A table already keyed on a different column or under another
    ' name is skipped and keeps its existing key unchanged.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompany') = 0 " & _
          " ALTER TABLE tblCompany ADD CONSTRAINT tblCompany_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompany] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompanyExtension') = 0 " & _
          " ALTER TABLE tblCompanyExtension ADD CONSTRAINT tblCompanyExtension_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompanyExtension] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompanyFourWeek') = 0 " & _
          " ALTER TABLE tblCompanyFourWeek ADD CONSTRAINT tblCompanyFourWeek_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompanyFourWeek] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompanyIndex') = 0 " & _
          " ALTER TABLE tblCompanyIndex ADD CONSTRAINT tblCompanyIndex_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompanyIndex] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompanyLink') = 0 " & _
          " ALTER TABLE tblCompanyLink ADD CONSTRAINT tblCompanyLink_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompanyLink] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompanyMonth') = 0 " & _
          " ALTER TABLE tblCompanyMonth ADD CONSTRAINT tblCompanyMonth_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompanyMonth] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' TABLE_NAME is matched without TABLE_SCHEMA, so the count covers same-named tables in every
    ' schema of the current database. The ALTER, by contrast, targets the unqualified name as the
    ' server resolves it for the connected user. With two tblCompanyStandardGL tables in different
    ' schemas, a key on either one suppresses the ALTER.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompanyStandardGL') = 0 " & _
          " ALTER TABLE tblCompanyStandardGL ADD CONSTRAINT tblCompanyStandardGL_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompanyStandardGL] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompanyTwoWeek') = 0 " & _
          " ALTER TABLE tblCompanyTwoWeek ADD CONSTRAINT tblCompanyTwoWeek_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompanyTwoWeek] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCompanyWeek') = 0 " & _
          " ALTER TABLE tblCompanyWeek ADD CONSTRAINT tblCompanyWeek_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCompanyWeek] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblConfiguration') = 0 " & _
          " ALTER TABLE tblConfiguration ADD CONSTRAINT tblConfiguration_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKConfiguration] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblContact') = 0 " & _
          " ALTER TABLE tblContact ADD CONSTRAINT tblContact_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKContact] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblCustomer') = 0 " & _
          " ALTER TABLE tblCustomer ADD CONSTRAINT tblCustomer_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKCustomer] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblDefaultCompany') = 0 " & _
          " ALTER TABLE tblDefaultCompany ADD CONSTRAINT tblDefaultCompany_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKDefaultCompany] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblDefaultUserManagement') = 0 " & _
          " ALTER TABLE tblDefaultUserManagement ADD CONSTRAINT tblDefaultUserManagement_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKDefaultUserManagement] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblDepartment') = 0 " & _
          " ALTER TABLE tblDepartment ADD CONSTRAINT tblDepartment_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKDepartment] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblDepartmentCosting') = 0 " & _
          " ALTER TABLE tblDepartmentCosting ADD CONSTRAINT tblDepartmentCosting_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKDepartmentCosting] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblDivision') = 0 " & _
          " ALTER TABLE tblDivision ADD CONSTRAINT tblDivision_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKDivision] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' Each ALTER builds an index over the whole table and holds a schema-modification lock on it
    ' while doing so. On a large table this statement can be slow, and it blocks other access to
    ' the table until it finishes or the command times out.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployee') = 0 " & _
          " ALTER TABLE tblEmployee ADD CONSTRAINT tblEmployee_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployee] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployeeAdditionDeduction') = 0 " & _
          " ALTER TABLE tblEmployeeAdditionDeduction ADD CONSTRAINT tblEmployeeAdditionDeduction_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployeeAdditionDeduction] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployeeAEO') = 0 " & _
          " ALTER TABLE tblEmployeeAEO ADD CONSTRAINT tblEmployeeAEO_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployeeAEO] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployeeBF') = 0 " & _
          " ALTER TABLE tblEmployeeBF ADD CONSTRAINT tblEmployeeBF_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployeeBF] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployeeBFNI') = 0 " & _
          " ALTER TABLE tblEmployeeBFNI ADD CONSTRAINT tblEmployeeBFNI_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployeeBFNI] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployeePensionFund') = 0 " & _
          " ALTER TABLE tblEmployeePensionFund ADD CONSTRAINT tblEmployeePensionFund_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployeePensionFund] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployeeSAP') = 0 " & _
          " ALTER TABLE tblEmployeeSAP ADD CONSTRAINT tblEmployeeSAP_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployeeSAP] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployeeSMP') = 0 " & _
          " ALTER TABLE tblEmployeeSMP ADD CONSTRAINT tblEmployeeSMP_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployeeSMP] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEmployeeSPP') = 0 " & _
          " ALTER TABLE tblEmployeeSPP ADD CONSTRAINT tblEmployeeSPP_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEmployeeSPP] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEndOfYearPayAEO') = 0 " & _
          " ALTER TABLE tblEndOfYearPayAEO ADD CONSTRAINT tblEndOfYearPayAEO_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEndOfYearPayAEO] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEOYTotal') = 0 " & _
          " ALTER TABLE tblEOYTotal ADD CONSTRAINT tblEOYTotal_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEOYTotal] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblEOYValidation') = 0 " & _
          " ALTER TABLE tblEOYValidation ADD CONSTRAINT tblEOYValidation_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKEOYValidation] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblErrorLog') = 0 " & _
          " ALTER TABLE tblErrorLog ADD CONSTRAINT tblErrorLog_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKErrorLog] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' Whether the 'tblFBIRegistration' literal matches the catalog entry regardless of letter case
    ' depends on the database collation. Under a case-sensitive collation, a table stored with
    ' different casing counts 0, and the ALTER is then attempted against the name as written.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblFBIRegistration') = 0 " & _
          " ALTER TABLE tblFBIRegistration ADD CONSTRAINT tblFBIRegistration_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKFBIRegistration] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblGeneralLedger') = 0 " & _
          " ALTER TABLE tblGeneralLedger ADD CONSTRAINT tblGeneralLedger_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKGeneralLedger] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' The key column here is lngPKReportIRRemittance, the same column name used for
    ' tblReportIRRemittance further down, rather than a name built from this table's own name. A
    ' change to either table's key column has to be reflected in the matching block.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblIRRemittanceExcludeCT') = 0 " & _
          " ALTER TABLE tblIRRemittanceExcludeCT ADD CONSTRAINT tblIRRemittanceExcludeCT_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKReportIRRemittance] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLastYearPay') = 0 " & _
          " ALTER TABLE tblLastYearPay ADD CONSTRAINT tblLastYearPay_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLastYearPay] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLocation') = 0 " & _
          " ALTER TABLE tblLocation ADD CONSTRAINT tblLocation_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLocation] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' If tblLUAEO does not exist in the database, the guard still counts 0. The ALTER is then
    ' attempted and fails with a SqlException, so every table in the list must exist before this
    ' function is called.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUAEO') = 0 " & _
          " ALTER TABLE tblLUAEO ADD CONSTRAINT tblLUAEO_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUAEO] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUAEODeduction') = 0 " & _
          " ALTER TABLE tblLUAEODeduction ADD CONSTRAINT tblLUAEODeduction_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUAEODeduction] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUAEOIssuingBody') = 0 " & _
          " ALTER TABLE tblLUAEOIssuingBody ADD CONSTRAINT tblLUAEOIssuingBody_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUAEOIssuingBody] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUBACSFileFormat') = 0 " & _
          " ALTER TABLE tblLUBACSFileFormat ADD CONSTRAINT tblLUBACSFileFormat_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUBACSFileFormat] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUBank') = 0 " & _
          " ALTER TABLE tblLUBank ADD CONSTRAINT tblLUBank_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUBank] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUNICode') = 0 " & _
          " ALTER TABLE tblLUNICode ADD CONSTRAINT tblLUNICode_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUNICode] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUPayFrequency') = 0 " & _
          " ALTER TABLE tblLUPayFrequency ADD CONSTRAINT tblLUPayFrequency_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUPayFrequency] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUPaymentMethod') = 0 " & _
          " ALTER TABLE tblLUPaymentMethod ADD CONSTRAINT tblLUPaymentMethod_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUPaymentMethod] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUPayrollStatus') = 0 " & _
          " ALTER TABLE tblLUPayrollStatus ADD CONSTRAINT tblLUPayrollStatus_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUPayrollStatus] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUPensionSchemeType') = 0 " & _
          " ALTER TABLE tblLUPensionSchemeType ADD CONSTRAINT tblLUPensionSchemeType_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUPensionSchemeType] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUSender') = 0 " & _
          " ALTER TABLE tblLUSender ADD CONSTRAINT tblLUSender_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUSender] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUTaxYear') = 0 " & _
          " ALTER TABLE tblLUTaxYear ADD CONSTRAINT tblLUTaxYear_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUTaxYear] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUTitle') = 0 " & _
          " ALTER TABLE tblLUTitle ADD CONSTRAINT tblLUTitle_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUTitle] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblLUVPDBName') = 0 " & _
          " ALTER TABLE tblLUVPDBName ADD CONSTRAINT tblLUVPDBName_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKLUVPDBName] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' Adding a table to this list means copying one block and changing four names consistently:
    ' the TABLE_NAME literal, the ALTER TABLE target, the constraint name and the key column. If
    ' the literal and the target disagree, the guard tests one table while the ALTER changes
    ' another.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblNextInvoiceNumber') = 0 " & _
          " ALTER TABLE tblNextInvoiceNumber ADD CONSTRAINT tblNextInvoiceNumber_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKNextInvoiceNumber] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblNotifications') = 0 " & _
          " ALTER TABLE tblNotifications ADD CONSTRAINT tblNotifications_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKNotifications] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblNotificationUpdate') = 0 " & _
          " ALTER TABLE tblNotificationUpdate ADD CONSTRAINT tblNotificationUpdate_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKNotificationUpdate] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblP35Detail') = 0 " & _
          " ALTER TABLE tblP35Detail ADD CONSTRAINT tblP35Detail_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKP35Detail] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblP38A') = 0 " & _
          " ALTER TABLE tblP38A ADD CONSTRAINT tblP38A_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKP38A] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblP38ACorrelationID') = 0 " & _
          " ALTER TABLE tblP38ACorrelationID ADD CONSTRAINT tblP38ACorrelationID_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKP38ACorrelationID] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblP46Declaration') = 0 " & _
          " ALTER TABLE tblP46Declaration ADD CONSTRAINT tblP46Declaration_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKP46Declaration] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblP46ExPatDeclaration') = 0 " & _
          " ALTER TABLE tblP46ExPatDeclaration ADD CONSTRAINT tblP46ExPatDeclaration_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKP46ExPatDeclaration] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' The blocks do not depend on one another apart from their order. If any earlier block fails,
    ' this one and all the blocks after it never run in that call.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPay') = 0 " & _
          " ALTER TABLE tblPay ADD CONSTRAINT tblPay_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPay] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPayAbsence') = 0 " & _
          " ALTER TABLE tblPayAbsence ADD CONSTRAINT tblPayAbsence_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPayAbsence] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPayAdditionDeduction') = 0 " & _
          " ALTER TABLE tblPayAdditionDeduction ADD CONSTRAINT tblPayAdditionDeduction_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPayAdditionDeduction] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPayAEO') = 0 " & _
          " ALTER TABLE tblPayAEO ADD CONSTRAINT tblPayAEO_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPayAEO] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPayHistory') = 0 " & _
          " ALTER TABLE tblPayHistory ADD CONSTRAINT tblPayHistory_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPayHistory] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPayHoliday') = 0 " & _
          " ALTER TABLE tblPayHoliday ADD CONSTRAINT tblPayHoliday_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPayHoliday] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPayNI') = 0 " & _
          " ALTER TABLE tblPayNI ADD CONSTRAINT tblPayNI_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPayNI] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPayPensionFund') = 0 " & _
          " ALTER TABLE tblPayPensionFund ADD CONSTRAINT tblPayPensionFund_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPayPensionFund] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPaySAP') = 0 " & _
          " ALTER TABLE tblPaySAP ADD CONSTRAINT tblPaySAP_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPaySAP] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPaySick') = 0 " & _
          " ALTER TABLE tblPaySick ADD CONSTRAINT tblPaySick_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPaySick] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPaySMP') = 0 " & _
          " ALTER TABLE tblPaySMP ADD CONSTRAINT tblPaySMP_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPaySMP] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPaySPP') = 0 " & _
          " ALTER TABLE tblPaySPP ADD CONSTRAINT tblPaySPP_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPaySPP] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPayTaxCredit') = 0 " & _
          " ALTER TABLE tblPayTaxCredit ADD CONSTRAINT tblPayTaxCredit_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPayTaxCredit] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' ASC only sets the sort order of the key index. It has no effect on which values are allowed,
    ' and uniqueness is enforced the same way in either order.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPensionFund') = 0 " & _
          " ALTER TABLE tblPensionFund ADD CONSTRAINT tblPensionFund_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPensionFund] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPeriodMonth') = 0 " & _
          " ALTER TABLE tblPeriodMonth ADD CONSTRAINT tblPeriodMonth_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPeriodMonth] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPeriodWeek') = 0 " & _
          " ALTER TABLE tblPeriodWeek ADD CONSTRAINT tblPeriodWeek_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPeriodWeek] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPersonalRep') = 0 " & _
          " ALTER TABLE tblPersonalRep ADD CONSTRAINT tblPersonalRep_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPersonalRep] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPreviousEmployment') = 0 " & _
          " ALTER TABLE tblPreviousEmployment ADD CONSTRAINT tblPreviousEmployment_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPreviousEmployment] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPrinter') = 0 " & _
          " ALTER TABLE tblPrinter ADD CONSTRAINT tblPrinter_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPrinter] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblPrinterReport') = 0 " & _
          " ALTER TABLE tblPrinterReport ADD CONSTRAINT tblPrinterReport_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKPrinterReport] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblRegistration') = 0 " & _
          " ALTER TABLE tblRegistration ADD CONSTRAINT tblRegistration_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKRegistration] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblReport') = 0 " & _
          " ALTER TABLE tblReport ADD CONSTRAINT tblReport_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKReport] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblReportDeptDivLoc') = 0 " & _
          " ALTER TABLE tblReportDeptDivLoc ADD CONSTRAINT tblReportDeptDivLoc_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKReportDeptDivLoc] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblReportImportAnomaly') = 0 " & _
          " ALTER TABLE tblReportImportAnomaly ADD CONSTRAINT tblReportImportAnomaly_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKReportImportAnomaly] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' lngPKReportIRRemittance is also the key column in the tblIRRemittanceExcludeCT block above.
    ' Each table still gets its own constraint, tblReportIRRemittance_PK here, so the two keys are
    ' separate and do not link the tables.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblReportIRRemittance') = 0 " & _
          " ALTER TABLE tblReportIRRemittance ADD CONSTRAINT tblReportIRRemittance_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKReportIRRemittance] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblReportPayAnomaly') = 0 " & _
          " ALTER TABLE tblReportPayAnomaly ADD CONSTRAINT tblReportPayAnomaly_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKReportPayAnomaly] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblSection') = 0 " & _
          " ALTER TABLE tblSection ADD CONSTRAINT tblSection_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKSection] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblSubmission') = 0 " & _
          " ALTER TABLE tblSubmission ADD CONSTRAINT tblSubmission_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKSubmission] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTaxCredit') = 0 " & _
          " ALTER TABLE tblTaxCredit ADD CONSTRAINT tblTaxCredit_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTaxCredit] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTaxDistrict') = 0 " & _
          " ALTER TABLE tblTaxDistrict ADD CONSTRAINT tblTaxDistrict_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTaxDistrict] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' The tblTemp names are ordinary tables of the connected database, not session temporary
    ' tables. INFORMATION_SCHEMA here lists only the current database's own tables, so the guard
    ' would never see a # table.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempBatchInput') = 0 " & _
          " ALTER TABLE tblTempBatchInput ADD CONSTRAINT tblTempBatchInput_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempBatchInput] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempBulkEmpAddDed') = 0 " & _
          " ALTER TABLE tblTempBulkEmpAddDed ADD CONSTRAINT tblTempBulkEmpAddDed_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempBulkEmpAddDed] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempBulkPayment') = 0 " & _
          " ALTER TABLE tblTempBulkPayment ADD CONSTRAINT tblTempBulkPayment_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempBulkPayment] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempGLCode') = 0 " & _
          " ALTER TABLE tblTempGLCode ADD CONSTRAINT tblTempGLCode_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempGLCode] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempHolMaint') = 0 " & _
          " ALTER TABLE tblTempHolMaint ADD CONSTRAINT tblTempHolMaint_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempHolMaint] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempP14P60NI') = 0 " & _
          " ALTER TABLE tblTempP14P60NI ADD CONSTRAINT tblTempP14P60NI_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempP14P60NI] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempPayslipAdditions') = 0 " & _
          " ALTER TABLE tblTempPayslipAdditions ADD CONSTRAINT tblTempPayslipAdditions_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempPayslipAdditions] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempPayslipDeductions') = 0 " & _
          " ALTER TABLE tblTempPayslipDeductions ADD CONSTRAINT tblTempPayslipDeductions_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempPayslipDeductions] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempPayslipPensions') = 0 " & _
          " ALTER TABLE tblTempPayslipPensions ADD CONSTRAINT tblTempPayslipPensions_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempPayslipPensions] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblTempTaxCodeUplift') = 0 " & _
          " ALTER TABLE tblTempTaxCodeUplift ADD CONSTRAINT tblTempTaxCodeUplift_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKTempTaxCodeUplift] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' The same guard makes this statement a no-op on a database where an earlier run already gave
    ' tblUser its key.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblUser') = 0 " & _
          " ALTER TABLE tblUser ADD CONSTRAINT tblUser_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKUser] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblUserCompany') = 0 " & _
          " ALTER TABLE tblUserCompany ADD CONSTRAINT tblUserCompany_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKUserCompany] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblUserEmployee') = 0 " & _
          " ALTER TABLE tblUserEmployee ADD CONSTRAINT tblUserEmployee_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKUserEmployee] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblUserReportPrinter') = 0 " & _
          " ALTER TABLE tblUserReportPrinter ADD CONSTRAINT tblUserReportPrinter_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKUserReportPrinter] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblVariant') = 0 " & _
          " ALTER TABLE tblVariant ADD CONSTRAINT tblVariant_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKVariant] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblUserReportPrinter') = 0 " & _
          " ALTER TABLE tblUserReportPrinter ADD CONSTRAINT tblUserReportPrinter_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKUserReportPrinter] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' This is the last key block. The procedure definitions that follow run only if every key
    ' statement above completed without a SqlException.
    vStr = " if (select count(*) from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE = 'PRIMARY KEY' AND TABLE_NAME = 'tblRTILog') = 0 " & _
          " ALTER TABLE tblRTILog ADD CONSTRAINT tblRTILog_PK PRIMARY KEY NONCLUSTERED " & _
          " ([lngPKRTILog] ASC)"
    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()

    ' CREATE PROCEDURE must be the only statement in its batch, so the definition is passed as a
    ' Unicode string to sp_executesql, which runs it as a separate batch inside the BEGIN that
    ' opens this text. The closing quote at the end ends the N'...' literal, so any quote inside
    ' the definition would have to be doubled. The vbNewLine after '-- Parameters listed below'
    ' ends that T-SQL line comment; without it, @strBeneficiaryType would become part of the
    ' comment.
    vStr = "BEGIN" & vbNewLine & _
     "execute dbo.sp_executesql @statement = N'" & vbNewLine & _
     "create PROCEDURE [dbo].[qryInsertBeneficiaryType]" & vbNewLine & _
     "-- Parameters listed below" & vbNewLine & _
     "@strBeneficiaryType varchar(50)" & vbNewLine & _
     "AS" & vbNewLine & _
    " INSERT INTO tblBeneficiaryType" & vbNewLine & _
    "(strBeneficiaryType)" & vbNewLine & _
    "VALUES (" & vbNewLine & _
    "@strBeneficiaryType" & vbNewLine & _
     ")'"

    ' Appending ' END' closes the BEGIN opened at the start of the text. The leading space keeps
    ' END apart from the closing quote of the literal.
    vStr = vStr & " END"

    vcmd.CommandText = vStr
    ' Unlike the key statements, this CREATE has no existence check. If qryInsertBeneficiaryType
    ' already exists, the server raises a SqlException and the Catch shows it. The function then
    ' returns False even though all keys are in place, and the other three procedures are not
    ' attempted.
    vcmd.ExecuteNonQuery()


    ' Update procedure: it overwrites strBeneficiaryType on the row whose lngPKBeneficiaryType
    ' equals @lngPK. If no row matches, the UPDATE changes nothing and raises no error. Values
    ' longer than 50 characters passed to the varchar(50) parameter are truncated by the server
    ' rather than rejected, in this procedure and in the insert one alike.
    vStr = "BEGIN" & vbNewLine & _
     "execute dbo.sp_executesql @statement = N'" & vbNewLine & _
     "create PROCEDURE [dbo].[qryUpdateBeneficiaryType]" & vbNewLine & _
     "@strBeneficiaryType varchar(50)," & vbNewLine & _
     "@lngPK integer" & vbNewLine & vbNewLine & _
     "AS" & vbNewLine & _
     " UPDATE tblBeneficiaryType" & vbNewLine & _
     "SET" & vbNewLine & _
     "strBeneficiaryType=@strBeneficiaryType" & vbNewLine & _
     "WHERE lngPKBeneficiaryType = @lngPK'"

    vStr = vStr & " END"

    vcmd.CommandText = vStr
    ' Each procedure is created by its own ExecuteNonQuery. A failure here leaves the insert
    ' procedure in place and stops the select and delete procedures from being created.
    vcmd.ExecuteNonQuery()


    ' Select procedure: it returns every column of the row whose lngPKBeneficiaryType equals
    ' @lngPK, or an empty result set when no row matches. Because of SELECT *, the returned
    ' columns follow the table's definition at the time of the call.
    vStr = "BEGIN" & vbNewLine & _
     "execute dbo.sp_executesql @statement = N'" & vbNewLine & _
     "create PROCEDURE [dbo].[qrySelectBeneficiaryType]" & vbNewLine & _
     "@lngPK integer" & vbNewLine & vbNewLine & _
     "AS" & vbNewLine & _
     " SELECT * FROM tblBeneficiaryType" & vbNewLine & _
     "WHERE lngPKBeneficiaryType = @lngPK'"

    ' @lngPK has no default value, so the update, select and delete procedures must each be called
    ' with it supplied, or the server reports a missing parameter.
    vStr = vStr & " END"

    vcmd.CommandText = vStr
    vcmd.ExecuteNonQuery()


    ' Delete procedure: it removes the row whose lngPKBeneficiaryType equals @lngPK. A key with no
    ' matching row deletes nothing and raises no error.
    vStr = "BEGIN" & vbNewLine & _
     "execute dbo.sp_executesql @statement = N'" & vbNewLine & _
     "create PROCEDURE [dbo].[qryDeleteBeneficiaryType]" & vbNewLine & _
     "@lngPK integer" & vbNewLine & vbNewLine & _
     "AS" & vbNewLine & _
     " DELETE FROM tblBeneficiaryType" & vbNewLine & _
     "WHERE lngPKBeneficiaryType = @lngPK'"

    vStr = vStr & " END"

    vcmd.CommandText = vStr
    ' This is the last statement. Once it succeeds, the Try block completes with the flag still
    ' True.
    vcmd.ExecuteNonQuery()

  Catch ex As SqlClient.SqlException
    ' Only SqlException reaches this handler, which covers server errors from any ALTER or CREATE
    ' as well as command timeouts. MsgBox blocks the calling thread until the user dismisses it,
    ' so this function expects to run where a user can see and close the message.
    MsgBox(ex.Message)
    ' Clearing the flag here is what makes the caller see False. The message text itself is not
    ' returned.
    vTest = False
  Finally
    ' Assigning to the function's own name sets its return value. Because this sits in Finally, it
    ' runs after a clean run and after the Catch alike. Example: if the tenth ALTER fails, the
    ' first nine statements stay applied, nothing after the tenth runs, and the function returns
    ' False.
    CreatePKIndexes = vTest
  End Try

End Function

End Module
