' Creates SQL Server objects for a database upgrade step over a connection supplied by the caller.
' CreatePortalStoredProcedures hands the module-level gstrPortalStoredProcedures scripts to
' ExecuteScripts, and CreateViews sends a fixed series of CREATE VIEW statements itself. Each
' function returns True on success or False after a SqlException, which it reports in a message
' box. CreateViews runs its statements in order on one command and stops at the first failure, so
' views created before that point remain and later ones are not attempted.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Module modCreateProcs
	
	''' <summary>
	''' Returns the Boolean from ExecuteScripts, or False when that call throws a SqlException.
	''' Exceptions of any other type are not caught and pass to the caller.
	''' </summary>
	Public Function CreatePortalStoredProcedures(ByVal vcnn As SqlClient.SqlConnection) As Boolean
		
		
		Dim cmd As SqlClient.SqlCommand
		Dim blnSucess As Boolean
		cmd = vcnn.CreateCommand
		cmd.CommandType = CommandType.Text
		blnSucess = True
		Dim strSQL As String
		strSQL = " "
		
		
		Try
			
			' The function name is passed as the third argument so that ExecuteScripts receives a
			' label along with the script text.
			blnSucess = ExecuteScripts(vcnn, gstrPortalStoredProcedures, "CreatePortalStoredProcedures")
		Catch ex As SqlClient.SqlException
			MsgBox(ex.InnerException.ToString)
			blnSucess = False
			
		Finally
			' Because this assignment is in the Finally block, it runs on both paths. After a
			' caught SqlException it returns False.
			CreatePortalStoredProcedures = blnSucess
		End Try
		
	End Function
	
	
	''' <summary>
	''' Every view is sent as a BEGIN ... END batch that calls sp_executesql with the view text as
	''' an N'...' literal. CREATE VIEW must be the only statement in its batch, and sp_executesql
	''' runs the text as a batch of its own. CREATE VIEW fails on a name that already exists, so
	''' each view must be absent before this runs.
	''' </summary>
	Function CreateViews(ByVal vcnn As SqlClient.SqlConnection) As Boolean
		
		Dim cmd As SqlClient.SqlCommand
		Dim blnSucess As Boolean
		' This single command is reused for every view. Its CommandText is replaced before each
		' ExecuteNonQuery, and ExecuteNonQuery needs vcnn to be open.
		cmd = vcnn.CreateCommand
		cmd.CommandType = CommandType.Text
		blnSucess = True
		Dim strSQL As String
		strSQL = " "
		
		Try
			
			strSQL = "BEGIN" & vbNewLine
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine & vbNewLine
			' Returns one row per lngfkemployee, holding the highest lngfkpay recorded for that
			' employee in tblautoenrolhistory.
			strSQL = strSQL & "create view [dbo].[qrySelectAutoEnrolHistoryMaxFKPayForEmployee] as "
			strSQL = strSQL & " select lngfkemployee, max(lngfkpay) as lngfkpay from tblautoenrolhistory group by lngfkemployee"
			' The newlines sit inside the literal and become part of the stored view text. The
			' single quote that follows closes the N'...' literal before END.
			strSQL = strSQL & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & "'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()
			
			strSQL = "BEGIN" & vbNewLine
			' These extra newlines are still inside the quoted literal, so they only pad the view
			' definition with whitespace.
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "CREATE view [dbo].[qryViewClosedEmpandPay] " & vbNewLine
			strSQL = strSQL & "as                  "
			strSQL = strSQL & " SELECT     tblEmployee.lngLastTaxWM, tblPay.lngPayStatus, tblEmployee.lngFKCompany, tblEmployee.lngLastPayStatus, tblLUPayFrequency.strPayFrequency" & vbNewLine
			strSQL = strSQL & "FROM         tblEmployee INNER JOIN" & vbNewLine
			' The pay row is matched by tax period: tblPay.lngTaxWM must equal the employee's
			' lngLastPayWM, in addition to the employee key.
			strSQL = strSQL & "                      tblPay ON tblEmployee.lngLastPayWM = tblPay.lngTaxWM AND tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN" & vbNewLine
			strSQL = strSQL & "                      tblLUPayFrequency AS tblLUPayFrequency ON tblPay.lngFKLUPayFrequency = tblLUPayFrequency.lngPKLUPayFrequency" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()
			
			strSQL = "BEGIN" & vbNewLine
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "CREATE view [dbo].[qryViewIRRemittancePrinted] " & vbNewLine
			strSQL = strSQL & "as                  "
			strSQL = strSQL & " select tblEmployee.blnIRRemittancePrinted, tblReportIRRemittance.lngFKUser, " & vbNewLine
			strSQL = strSQL & "tblCompany.lngPKCompany,tblLUPayFrequency.strPayFrequency, tblReportIRRemittance.lngPayPeriod from" & vbNewLine
			strSQL = strSQL & "tblLUPayFrequency INNER JOIN " & vbNewLine
			' tblCompany joins to employees and to tblReportIRRemittance separately, so each
			' employee is paired with every remittance report row of the same company.
			strSQL = strSQL & "                ((tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = " & vbNewLine
			strSQL = strSQL & "                tblEmployee.lngFKCompany) INNER JOIN tblReportIRRemittance ON " & vbNewLine
			strSQL = strSQL & "                tblCompany.lngPKCompany = tblReportIRRemittance.lngFKCompany) ON " & vbNewLine
			strSQL = strSQL & "                tblLUPayFrequency.lngPKLUPayFrequency = tblReportIRRemittance.lngFKLUPayFrequency" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()
			
			strSQL = "BEGIN" & vbNewLine
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "CREATE view [dbo].[qryViewP14P60Printed] " & vbNewLine
			strSQL = strSQL & "as                  "
			strSQL = strSQL & " select tblEmployee.blnP14P60Printed, tblLUPayrollStatus.strPayrollStatus,tblEmployee.lngLastPayWM, " & vbNewLine
			strSQL = strSQL & "tblLUPayFrequency.strPayFrequency, tblPay.lngPayStatus, " & vbNewLine
			strSQL = strSQL & "tblCompany.lngFKSection, tblCompany.lngPKCompany , " & vbNewLine
			strSQL = strSQL & "tblEmployee.strCurTaxCode, tblEmployee.blnSubcontractor, tblEmployee.blnQPayMode" & vbNewLine
			' The two LEFT JOINs keep employees that have no tblEmployeeBF or tblEmployeeBFNI
			' rows. The INNER JOINs drop any employee that lacks a pay row, a matching NI code,
			' pay frequency, payroll status or tax year.
			strSQL = strSQL & "from tblLUTaxYear INNER JOIN (tblLUPayrollStatus INNER " & vbNewLine
			strSQL = strSQL & "                JOIN (tblLUPayFrequency INNER JOIN (tblLUNICode INNER JOIN " & vbNewLine
			strSQL = strSQL & "                ((((tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = " & vbNewLine
			strSQL = strSQL & "                tblEmployee.lngFKCompany) LEFT JOIN tblEmployeeBF ON tblEmployee.lngPKEmployee " & vbNewLine
			strSQL = strSQL & "                = tblEmployeeBF.lngFKEmployee) LEFT JOIN tblEmployeeBFNI ON " & vbNewLine
			strSQL = strSQL & "                tblEmployee.lngPKEmployee = tblEmployeeBFNI.lngFKEmployee) INNER " & vbNewLine
			strSQL = strSQL & "                JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) " & vbNewLine
			strSQL = strSQL & "                ON tblLUNICode.lngPKLUNICode = tblPay.lngFKLUNICode) ON " & vbNewLine
			' Here the pay frequency comes from the employee's lngFKLUPayFrequency, while the P45
			' and payslip views take it from tblPay.
			strSQL = strSQL & "                tblLUPayFrequency.lngPKLUPayFrequency = tblEmployee.lngFKLUPayFrequency) " & vbNewLine
			strSQL = strSQL & "                ON tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus) " & vbNewLine
			strSQL = strSQL & "                ON tblLUTaxYear.lngPKLUTaxYear = tblPay.lngFKLUTaxYear" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()
			
			strSQL = "BEGIN" & vbNewLine
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "CREATE view [dbo].[qryViewP38ACorrelationIDBulk] " & vbNewLine
			strSQL = strSQL & "as                  "
			' Links each tblP38A row to its correlation record. Rows whose lngFKP38ACorrelationID
			' has no match in tblP38ACorrelationID are excluded.
			strSQL = strSQL & " SELECT     tblP38A.lngFKCompany, tblP38ACorrelationID.blnBlank, tblP38ACorrelationID.strEOYP38ACorreleationID, " & vbNewLine
			strSQL = strSQL & "                      tblP38ACorrelationID.lngPKP38ACorrelationID, tblP38A.lngFKP38ACorrelationID" & vbNewLine
			strSQL = strSQL & "FROM         tblP38A INNER JOIN" & vbNewLine
			strSQL = strSQL & "                      tblP38ACorrelationID ON tblP38A.lngFKP38ACorrelationID = tblP38ACorrelationID.lngPKP38ACorrelationID" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "BEGIN" & vbNewLine
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "CREATE view [dbo].[qryViewP45Printed] " & vbNewLine
			strSQL = strSQL & "as                  "
			strSQL = strSQL & " select tblPay.blnP45Printed, tblLUPayrollStatus.strPayrollStatus,tblEmployee.lngLastPayWM, " & vbNewLine
			strSQL = strSQL & "tblLUPayFrequency.strPayFrequency, tblPay.lngPayStatus, " & vbNewLine
			strSQL = strSQL & "tblCompany.lngFKSection, tblCompany.lngPKCompany, tblPay.blnFinalPayment from " & vbNewLine
			strSQL = strSQL & "tblLUTitle INNER JOIN (tblLUPayrollStatus INNER " & vbNewLine
			' The RIGHT JOIN keeps employees that have no department. The INNER JOIN to tblLUTitle
			' at the end drops employees whose lngFKLUTitle has no match.
			strSQL = strSQL & "                JOIN (tblLUPayFrequency INNER JOIN (((tblDepartment RIGHT JOIN " & vbNewLine
			strSQL = strSQL & "               (tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = " & vbNewLine
			strSQL = strSQL & "                tblEmployee.lngFKCompany) ON tblDepartment.lngPKDepartment = " & vbNewLine
			strSQL = strSQL & "                tblEmployee.lngFKDepartment) LEFT JOIN tblEmployeeBF ON tblEmployee.lngPKEmployee " & vbNewLine
			strSQL = strSQL & "                = tblEmployeeBF.lngFKEmployee) INNER JOIN tblPay ON tblEmployee.lngPKEmployee " & vbNewLine
			strSQL = strSQL & "                = tblPay.lngFKEmployee) ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency) " & vbNewLine
			strSQL = strSQL & "                ON tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus) " & vbNewLine
			strSQL = strSQL & "                ON tblLUTitle.lngPKLUTitle = tblEmployee.lngFKLUTitle" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()
			
			strSQL = "BEGIN" & vbNewLine
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "CREATE view [dbo].[qryViewPayslipPrinted] " & vbNewLine
			strSQL = strSQL & "as                   "
			' Returns one row per pay record, with its payslip flag and net pay alongside the
			' employee, company and lookup fields used for filtering.
			strSQL = strSQL & " select tblPay.blnPayslipPrinted, tblPay.dblnetpay, tblLUPayrollStatus.strPayrollStatus,tblLUPayFrequency.strPayFrequency, tblEmployee.blnQPayMode, " & vbNewLine
			strSQL = strSQL & "tblCompany.lngPKCompany, tblCompany.lngFKSection, tblPay.lngPayWM, tblPay.lngPayStatus  from " & vbNewLine
			strSQL = strSQL & "tblLUPayFrequency INNER JOIN " & vbNewLine
			strSQL = strSQL & "            tblPay ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency INNER JOIN" & vbNewLine
			strSQL = strSQL & "            tblEmployee ON tblPay.lngFKEmployee = tblEmployee.lngPKEmployee INNER JOIN " & vbNewLine
			strSQL = strSQL & "            tblCompany ON tblEmployee.lngFKCompany = tblCompany.lngPKCompany INNER JOIN " & vbNewLine
			strSQL = strSQL & "            tblLUPayrollStatus ON tblEmployee.lngFKLUPayrollStatus = tblLUPayrollStatus.lngPKLUPayrollStatus" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()


			strSQL = "BEGIN" & vbNewLine
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine & vbNewLine
			strSQL = strSQL & "Create view [dbo].[qryViewRTIEPSPayrollStatusSub] " & vbNewLine
			strSQL = strSQL & "as "
			' The two MAX values are computed independently, so they can come from different rows.
			' For example, rows (month 3, log 10) and (month 5, log 8) give MonthNumber 5 and
			' PKRTILog 10.
			strSQL = strSQL & " SELECT     tblCompany.lngPKCompany, max(tblEOYTotal.lngMonthNumber) as MonthNumber, max(tblRTILog.lngPKRTILog) as PKRTILog" & vbNewLine
			strSQL = strSQL & "FROM         tblRTILog INNER JOIN" & vbNewLine
			' The RIGHT OUTER JOIN keeps companies that have no EOY totals. Their log columns are
			' null, which the "is null" test in the WHERE clause lets through.
			strSQL = strSQL & "                      tblEOYTotal ON tblRTILog.lngPKRTILog = tblEOYTotal.lngFKRTILog RIGHT OUTER JOIN" & vbNewLine
			strSQL = strSQL & "                      tblCompany ON tblEOYTotal.lngFKCompany = tblCompany.lngPKCompany" & vbNewLine
			' The doubled quotes are needed because this text is inside the N'...' literal, and
			' each pair reaches sp_executesql as one quote. Any quote added to a view body must be
			' doubled the same way.
			strSQL = strSQL & "WHERE tblCompany.blnClosed = 0 and (tblRTILog.strRTIMessageType = ''EPS'' or tblRTILog.strRTIMessageType is null )" & vbNewLine
			strSQL = strSQL & "group by tblCompany.lngPKCompany" & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
			strSQL = strSQL & "'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "BEGIN" & vbNewLine
			strSQL = strSQL & "execute dbo.sp_executesql @statement = N'" & vbNewLine
			' No schema is given for this view, so SQL Server creates it in the default schema of
			' the connecting login rather than explicitly in dbo.
			strSQL = strSQL & "Create view vwEYUNITotals" & vbNewLine
			' No space follows "as" here, so the separating space comes from the start of the next
			' string. Removing it would produce "asSELECT".
			strSQL = strSQL & "as"
			strSQL = strSQL & " SELECT     lngFKEYU, SUM(dblEmployeeNI) AS dblEmployeeNITotal, SUM(dblEmployerNI) AS dblEmployerNITotal" & vbNewLine
			strSQL = strSQL & "FROM         tblEYUNI" & vbNewLine
			' The closing quote is appended directly after the GROUP BY clause, so this view has
			' no trailing newlines.
			strSQL = strSQL & "GROUP BY lngFKEYU'"
			strSQL = strSQL & " END"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()


		Catch ex As SqlClient.SqlException
			' Shows the inner exception when there is one, otherwise the SqlException message.
			' Execution then falls to Finally with the result set to False.
			MsgBox(If(ex.InnerException IsNot Nothing, ex.InnerException.ToString, ex.Message))
			blnSucess = False
			
		Finally
			CreateViews = blnSucess
		End Try
	End Function

    
End Module
