' Creates a fixed set of T-SQL user-defined functions on the SQL Server database behind the
' supplied connection. Almost all are inline table-valued functions that filter or aggregate
' payroll, pension, NI, tax, attachment and auto-enrolment tables for reports and exports; one is
' a scalar postcode-format check. CreateFunctions reuses a single SqlCommand: each statement is
' built in strsql, copied into CommandText and run with ExecuteNonQuery, strictly in the order
' written. Several functions select from functions created earlier in the same sequence, so that
' order carries dependencies, and any new function that calls another must be added after it. The
' Boolean result starts True and is set False only when a SqlException is caught, at which point
' the remaining statements are not run.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Partial Module modCreateProcs

    ''' <summary>
    ''' Returns True when every CREATE statement ran, or False after the first SqlException. vcnn
    ''' must already be open: ExecuteNonQuery on a closed SqlConnection throws
    ''' InvalidOperationException, which is not a SqlException and so escapes this function instead
    ''' of producing False. CREATE FUNCTION raises a SqlException when an object of that name
    ''' already exists. Running this against a database that already has the first function
    ''' therefore stops at once and returns False.
    ''' </summary>
    Public Function CreateFunctions(ByVal vcnn As SqlConnection) As Boolean

        ' One command object serves every statement and only CommandText changes between
        ' executions, so any setting made on it here applies to all of them.
        Dim vCmd As SqlCommand

        vCmd = vcnn.CreateCommand
        ' Text, because each statement is an ad hoc T-SQL batch and not the name of a stored
        ' procedure.
        vCmd.CommandType = CommandType.Text

        ' Assigning to the function name sets the value returned on a normal exit. The Catch block
        ' is the only place that changes it.
        CreateFunctions = True

        Dim strsql As String = " "

        ' A failure in any ExecuteNonQuery below jumps straight to the Catch, so every later
        ' function is left uncreated while those already executed stay in the database. Nothing
        ' here wraps the statements in a transaction.
        Try


' Each statement is wrapped as BEGIN, then sp_executesql with the CREATE text as an N'' literal,
' then END. CREATE FUNCTION must be the first statement of its batch, and passing it through
' sp_executesql gives it a batch of its own. Because the body sits inside that literal, every
' quote inside the SQL is doubled. This first function returns, for each pay in
' tblPensionSyncSubmissionPayLink, the highest linked sync transaction id; a pay linked to
' transactions 5 and 8 yields one row with 8.
strsql = "BEGIN
execute dbo.sp_executesql @statement = N'
Create FUNCTION [dbo].[qryReportPensionSubmissionPensionSync1]
(
)
RETURNS TABLE
AS
                          " &
" RETURN
						 SELECT        MAX(tblPensionSyncTransaction.lngPKPensionSyncTransaction) AS lngPKPensionSyncTransaction, tblPensionSyncSubmissionPayLink.lngFKPay
FROM            tblPensionSyncTransaction INNER JOIN
                         tblPensionSyncSubmissionPayLink ON tblPensionSyncTransaction.lngPKPensionSyncTransaction = tblPensionSyncSubmissionPayLink.lngFKPensionSyncTransaction
GROUP BY tblPensionSyncSubmissionPayLink.lngFKPay'" &
" END"

        ' Setting CommandText replaces the previous statement entirely. No parameters are ever
        ' added, so nothing carries over between executions.
        vCmd.CommandText = strsql
        ' The affected-row count returned here is not used; only success or a thrown exception
        ' matters.
        vCmd.ExecuteNonQuery()


' Joins each latest transaction id from qryReportPensionSubmissionPensionSync1 back to
' tblPensionSyncTransaction to add its creation date, tax period and status, so that function must
' be created first. Pays without a linked transaction do not appear, because both joins are inner.
strsql = "BEGIN
execute dbo.sp_executesql @statement = N'
CREATE FUNCTION [dbo].[qryReportPensionSubmissionPensionSync2LatestTransaction]
(
)
RETURNS TABLE
AS
                          " &
" RETURN
SELECT        tblPensionSyncTransaction.lngPKPensionSyncTransaction, tblPensionSyncTransaction.dtmDateCreated as dtmPensionSyncDateSubmitted, qryReportPensionSubmissionPensionSync1_1.lngFKPay, 
                         tblPensionSyncTransaction.lngTaxPeriod, tblPensionSyncTransaction.strPensionSyncStatus
FROM            tblPensionSyncTransaction INNER JOIN
                         dbo.qryReportPensionSubmissionPensionSync1() AS qryReportPensionSubmissionPensionSync1_1 ON 
                         tblPensionSyncTransaction.lngPKPensionSyncTransaction = qryReportPensionSubmissionPensionSync1_1.lngPKPensionSyncTransaction
'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

  ' Keeps only Nest transactions with lngenmWebApiMethod = 2 before taking the highest transaction
  ' id per pay. That column is also grouped on, but the filter leaves it a single value, so the
  ' result is still one row per pay.
  strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

	  CREATE FUNCTION [dbo].[qryReportPensionSubmissionNest1LatestTransaction]
(
)
RETURNS TABLE
AS
                         " &
" RETURN
SELECT        MAX(tblNestTransaction.lngPKNestTransaction) AS lngPKNestTransaction, tblNestSubmissionPayLink.lngFKPay,  tblNestTransaction.lngenmWebApiMethod
FROM            tblNestTransaction INNER JOIN
                         tblNestSubmissionPayLink ON tblNestTransaction.lngPKNestTransaction = tblNestSubmissionPayLink.lngFKNestTransaction 
where  tblNestTransaction.lngenmWebApiMethod = 2
GROUP BY tblNestSubmissionPayLink.lngFKPay, tblNestTransaction.lngenmWebApiMethod'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Starts from the latest transaction per pay in
        ' qryReportPensionSubmissionNest1LatestTransaction, then looks up a second Nest row whose
        ' lngAcknowledgementId equals this row's lngApproveForPaymentAckID. When the ack id is 0
        ' the approval status column is 5. Otherwise it takes the matched row's status, and is
        ' NULL when the left join finds no match, as is dtmNestApprovedForPayment.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'
	  CREATE FUNCTION [dbo].[qryReportPensionSubmissionNest2]
(
)
RETURNS TABLE
AS
                         " &
" RETURN
SELECT        tblNestTransaction.lngenmStatus AS lngenmNestContributionsStatus, tblNestTransaction.lngApproveForPaymentAckID, 
                       case tblNestTransaction.lngApproveForPaymentAckID when 0 then 5 else  tblNestTransaction_1.lngenmStatus end  AS lngenmNestApproveforPaymentStatus, qryReportPensionSubmissionNest1LatestTransaction.lngFKPay,
					   tblNestTransaction_1.dtmDateCreated AS dtmNestApprovedForPayment
FROM            tblNestTransaction INNER JOIN
                         dbo.qryReportPensionSubmissionNest1LatestTransaction() AS qryReportPensionSubmissionNest1LatestTransaction ON 
                         tblNestTransaction.lngPKNestTransaction = qryReportPensionSubmissionNest1LatestTransaction.lngPKNestTransaction LEFT OUTER JOIN
                         tblNestTransaction AS tblNestTransaction_1 ON tblNestTransaction.lngApproveForPaymentAckID = tblNestTransaction_1.lngAcknowledgementId

'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

 ' Gives each employee the highest tblPay id among pays whose lngPayStatus is not 4; the inner
 ' join drops employees with no pay rows. qryReportAECostAnalysis1SalaryPayHistory and
 ' qryReportEmployeeRecordCardCurrentPayHist call this function, so it must stay ahead of them.
 strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















create FUNCTION [dbo].[qryReportLatestPKPay]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLEMPLOYEE.LNGPKEMPLOYEE, MAX(TBLPAY.LNGPKPAY) AS MAXOFLNGPKPAY
FROM TBLEMPLOYEE INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE = TBLPAY.LNGFKEMPLOYEE
WHERE (((TBLPAY.LNGPAYSTATUS)<>4))
GROUP BY TBLEMPLOYEE.LNGPKEMPLOYEE




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Lists pay history rows only for employees who have no tblPay row at all: the LEFT JOIN
        ' to tblPay followed by the IS NULL test keeps the unmatched employees. The RIGHT JOIN
        ' from tblLUPayFrequency keeps history rows whose frequency id has no lookup row, with
        ' strPayFrequency NULL.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















Create FUNCTION  [dbo].[qryReportEmployeeRecordCardNoPayFunc]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT tblPayHistory.lngFKEmployee, tblLUPayFrequency.strPayFrequency, tblPayHistory.dtmStartDate, tblPayHistory.lngCalculationType, tblPayHistory.dblSalary, tblPayHistory.dblStdHours, tblPayHistory.dblPayRate, tblPayHistory.lngPKPayHistory
FROM (tblLUPayFrequency RIGHT JOIN tblPayHistory ON tblLUPayFrequency.lngPKLUPayFrequency = tblPayHistory.lngFKPayFrequency) LEFT JOIN tblPay ON tblPayHistory.lngFKEmployee = tblPay.lngFKEmployee
WHERE (((tblPay.lngFKEmployee) Is Null))




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Groups by employee and status together, so an employee with pays in two statuses other
        ' than 4 gets two rows, each with the latest pay date for that status. For example, pays
        ' in statuses 1 and 3 produce two rows. The HAVING tests a grouped column, so it acts as a
        ' plain row filter.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportEmployeeRecordCardLatestPay]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPay.lngFKEmployee, tblPay.lngPayStatus, Max(tblPay.dtmPayDate) AS MaxOfdtmPayDate
FROM tblPay
GROUP BY tblPay.lngFKEmployee, tblPay.lngPayStatus
HAVING (((tblPay.lngPayStatus)<>4));




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

' Sums employer pension (DBLMPER) per pay. ISNULL inside the SUM turns each NULL into a
' decimal(10,2) zero, so a pay whose only pension row holds NULL returns 0.00 rather than NULL.
strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportJobCostingPayPension]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT SUM(ISNULL(TBLPAYPENSIONFUND.DBLMPER,Cast(0.00 AS decimal(10,2)))) AS DBLMPER, TBLPAYPENSIONFUND.LNGFKPAY
FROM TBLPAYPENSIONFUND
GROUP BY TBLPAYPENSIONFUND.LNGFKPAY





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Collapses all pension funds on a pay into one row. MIN is applied to each column on its
        ' own, so with two funds the returned number, suffix and selection are each the smallest
        ' value of their column and may come from different funds.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportP14P60Pension]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT MIN(TBLPENSIONFUND.STRSCONCOMP) AS STRSCONCOMP, MIN(TBLPENSIONFUND.STRSCONCOMPSUFFIX) 
AS STRSCONCOMPSUFFIX,
 MIN(TBLPENSIONFUND.LNGECONSCONSELECTION) AS LNGECONSCONSELECTION, TBLPAYPENSIONFUND.LNGFKPAY
FROM TBLPENSIONFUND INNER JOIN TBLPAYPENSIONFUND ON TBLPENSIONFUND.LNGPKPENSIONFUND=
TBLPAYPENSIONFUND.LNGFKPENSIONFUND
GROUP BY TBLPAYPENSIONFUND.LNGFKPAY






'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Sums every NI amount column of tblPayNI per pay, across whatever NI codes the pay's rows
        ' carry. qryReportP35SummaryPaySub joins to this function later, so it must be created
        ' first.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportPayNISum]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPayNI.lngFKPay, Sum(tblPayNI.dblNIEE) AS SumOfdblNIEE, Sum(tblPayNI.dblNIER) AS SumOfdblNIER, 
Sum(tblPayNI.dblNITotal) AS SumOfdblNITotal, Sum(tblPayNI.dblNIEeRebate) AS SumOfdblNIEeRebate, 
Sum(tblPayNI.dblNIErRebate) AS SumOfdblNIErRebate, Sum(tblPayNI.dblNIEeRefund) AS SumOfdblNIEeRefund, 
Sum(tblPayNI.dblNIErRefund) AS SumOfdblNIErRefund
FROM tblPayNI
GROUP BY tblPayNI.lngFKPay




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same as qryReportLatestPKPay but also excludes pays flagged blnFinalPayment. For an
        ' employee whose highest non-4 pay is final, the result is the highest non-final pay
        ' instead.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportP45LatestPKPay]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLEMPLOYEE.LNGPKEMPLOYEE, MAX(TBLPAY.LNGPKPAY) AS MAXOFLNGPKPAY
FROM TBLEMPLOYEE INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE = TBLPAY.LNGFKEMPLOYEE
WHERE (((TBLPAY.LNGPAYSTATUS)<>4)) and tblpay.blnFinalPayment =0  
GROUP BY TBLEMPLOYEE.LNGPKEMPLOYEE





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Depends on qryReportEmployeeRecordCardLatestPay, created earlier. Returns pay history
        ' start dates for employees present in that function, keeping only dates on or before
        ' GETDATE(), which is evaluated each time the function is queried, not when it is created.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



















CREATE FUNCTION [dbo].[qryReportEmployeeRecordCardStartDate]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPayHistory.lngFKEmployee, Max(tblPayHistory.dtmStartDate) AS MaxOfdtmStartDate
FROM tblPayHistory RIGHT JOIN (qryReportEmployeeRecordCardLatestPay() as LATEST INNER JOIN tblEmployee ON LATEST.lngFKEmployee = tblEmployee.lngPKEmployee) ON tblPayHistory.lngFKEmployee = tblEmployee.lngPKEmployee
GROUP BY tblPayHistory.lngFKEmployee, tblPayHistory.dtmStartDate
having tblPayHistory.dtmStartDate <= GETDATE() 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Reports the lowest and highest pay period in tblReportIRRemittance per frequency name,
        ' company and user, keeping only groups whose frequency name equals 'MONTHLY'.
        ' qryReportIRRemittanceFunc inner-joins to this, so companies without monthly rows drop
        ' out there.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportIRRemittancePayPeriod]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLLUPAYFREQUENCY.STRPAYFREQUENCY, MIN(TBLREPORTIRREMITTANCE.LNGPAYPERIOD) AS MINOFLNGPAYPERIOD, MAX(TBLREPORTIRREMITTANCE.LNGPAYPERIOD) AS MAXOFLNGPAYPERIOD, TBLREPORTIRREMITTANCE.LNGFKCOMPANY, TBLREPORTIRREMITTANCE.LNGFKUSER
FROM TBLLUPAYFREQUENCY INNER JOIN TBLREPORTIRREMITTANCE ON TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY=TBLREPORTIRREMITTANCE.LNGFKLUPAYFREQUENCY
GROUP BY TBLLUPAYFREQUENCY.STRPAYFREQUENCY, TBLREPORTIRREMITTANCE.LNGFKCOMPANY, TBLREPORTIRREMITTANCE.LNGFKUSER
HAVING (((TBLLUPAYFREQUENCY.STRPAYFREQUENCY)=''MONTHLY''))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest tax period (LNGPAYWM) per employee among pays with BLNQPAYMODE 1 and
        ' LNGPAYSTATUS 3. Status is grouped on too, but the HAVING leaves a single status value,
        ' so each employee has one row.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryExportEmployeeMaxPay]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN
SELECT TBLPAY.BLNQPAYMODE, TBLPAY.LNGFKEMPLOYEE, MAX(TBLPAY.LNGPAYWM) AS MAXOFLNGPAYWM
FROM TBLPAY
GROUP BY TBLPAY.BLNQPAYMODE, TBLPAY.LNGFKEMPLOYEE,
TBLPAY.LNGPAYSTATUS
HAVING (((TBLPAY.BLNQPAYMODE)=1) AND ((TBLPAY.LNGPAYSTATUS)=3))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Sums net pay, statutory reclaims, qualifying earnings and pension deductions over an
        ' employee's pays. It excludes status 4 and covers only employees with blnQPayMode 1.
        ' Status is part of the grouping, so an employee with pays in statuses 1 and 3 gets two
        ' summed rows, one per status.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryExportEmployeeSum]
(
)
RETURNS TABLE 
AS
                      " &
" RETURN
SELECT     tblEmployee.lngPKEmployee, SUM(tblPay.dblNetPay) AS SUMOFDBLNETPAY, tblPay.lngPayStatus, tblEmployee.blnQPayMode, 
                      SUM(tblPay.dblOSPPReclaim) AS SUMOFDBLOSPPRECLAIM, SUM(tblPay.dblSAPReclaim) AS SUMOFDBLSAPRECLAIM, SUM(tblPay.dblSMPReclaim) 
                      AS SUMOFDBLSMPRECLAIM, SUM(tblPay.dblSharedPLReclaim) AS SUMOFdblSharedPLReclaim,
					  sum(tblpay.dblQualifyingEarnings) as dblQualifyingEarnings, sum (dblPensionDeductions)  as SumOfdblPensionDeductions 
FROM         tblEmployee INNER JOIN
                      tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee
GROUP BY tblEmployee.lngPKEmployee, tblPay.lngPayStatus, tblEmployee.blnQPayMode
HAVING      (tblPay.lngPayStatus <> 4) AND (tblEmployee.blnQPayMode = 1)




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Returns the highest pay id, not a date, per employee among pays with BLNQPAYMODE 1 and
        ' status 3. qryFBIPay joins back to tblPay through MAXOFLNGPKPAY.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'























CREATE FUNCTION [dbo].[qryFBIMaxPayDate]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAY.BLNQPAYMODE, TBLPAY.LNGFKEMPLOYEE, MAX(TBLPAY.LNGPKPAY) AS MAXOFLNGPKPAY
FROM TBLPAY
GROUP BY TBLPAY.BLNQPAYMODE, TBLPAY.LNGFKEMPLOYEE, TBLPAY.LNGPAYSTATUS
HAVING (((TBLPAY.BLNQPAYMODE)=1) AND ((TBLPAY.LNGPAYSTATUS)=3))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest non-status-4 pay id per employee, the same query as qryReportLatestPKPay.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryFBIP45Part1MaxPay]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLEMPLOYEE.LNGPKEMPLOYEE, MAX(TBLPAY.LNGPKPAY) AS MAXOFLNGPKPAY
FROM TBLEMPLOYEE INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE=TBLPAY.LNGFKEMPLOYEE
WHERE (((TBLPAY.LNGPAYSTATUS)<>4))
GROUP BY TBLEMPLOYEE.LNGPKEMPLOYEE





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()


        ' Joins qryFBIMaxPayDate, created earlier, back to tblPay to fetch the tax code on each
        ' employee's highest qualifying pay. The WHERE repeats the mode and status tests and
        ' matches lngPKPay to MAXOFLNGPKPAY, so only that pay row is returned.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryFBIPay]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAY.BLNQPAYMODE, TBLPAY.STRTAXCODE, TBLPAY.LNGFKEMPLOYEE, MAXPAY.MAXOFLNGPKPAY
FROM TBLPAY INNER JOIN (TBLEMPLOYEE INNER JOIN QRYFBIMAXPAYDATE() as MAXPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE=MAXPAY.LNGFKEMPLOYEE) ON TBLPAY.LNGFKEMPLOYEE=MAXPAY.LNGFKEMPLOYEE
WHERE (((TBLPAY.BLNQPAYMODE)=1) AND ((MAXPAY.MAXOFLNGPKPAY)=TBLPAY.LNGPKPAY) AND ((TBLPAY.LNGPAYSTATUS)=3))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Like qryReportP14P60Pension with two more columns; each column is its own MIN across all
        ' the funds on the pay.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryFBIPension]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT MIN(TBLPENSIONFUND.STRSCONCOMP) AS STRSCONCOMP, MIN(TBLPENSIONFUND.STRSCONCOMPSUFFIX) AS STRSCONCOMPSUFFIX, MIN(TBLPENSIONFUND.LNGECONSCONSELECTION) AS LNGECONSCONSELECTION, TBLPAYPENSIONFUND.LNGFKPAY, MIN(TBLPENSIONFUND.STRSCONCOSR) AS STRSCONCOSR, MIN(TBLPENSIONFUND.STRSCONCOSRSUFFIX) AS STRSCONCOSRSUFFIX
FROM TBLPENSIONFUND INNER JOIN TBLPAYPENSIONFUND ON TBLPENSIONFUND.LNGPKPENSIONFUND=TBLPAYPENSIONFUND.LNGFKPENSIONFUND
GROUP BY TBLPAYPENSIONFUND.LNGFKPAY






'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Unlike most functions here, this one takes two parameters and filters tblEOYTotal to one
        ' company and one month number. With no GROUP BY, the aggregates always return exactly one
        ' row; if nothing matches, every column is NULL, including the MAX of company and month.
        ' MAX wraps company and month only because an aggregate query cannot also return plain
        ' columns.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE function [dbo].[qryFunctionReportRTIEPSPayrollStatusYTDForCompany]
(
@lngPKCompany int,
@lngMonthNumber int
)
returns table
as " &
" return
SELECT     max(lngFKCompany) as lngFKCompany,  max(lngMonthNumber) as lngMonthNumber,
			SUM(dblSSPRecovery) AS SumOfdblSSPRecovery, 
			SUM(dblSMPRecovery) AS SumOfdblSMPRecovery, SUM(dblSMPNIComp) AS SumOfdblSMPNIComp,   
			SUM(dblOSPPRecovery) AS SumOfdblOSPPRecovery, SUM(dblOSPPCompensation) AS SumOfOSPPCompensation, 
			SUM(dblASPPRecovery) AS SumOfASPPRecovery,SUM(dblASPPCompensation) AS SumOfASPPCompensation, 		
			SUM(dblSAPRecovery) AS SumOfdblSAPRecovery, SUM(dblSAPNIComp) AS SumOfdblSAPNIComp,		
			SUM(dblCISDeductions) AS SumOfdblCISDeductions, SUM(dblNICHoliday) AS SumOfdblNICHoliday, SUM(dblShPPCompensation) AS SumOfdblShPNIComp, SUM(dblShPPRecovery) AS SumOfShPPRecovery
FROM         tblEOYTotal where lngFKCompany = @lngPKCompany and lngMonthNumber = @lngMonthNumber





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' For each employee's latest pay, taken from qryReportLatestPKPay, finds the latest pay
        ' history start date strictly before that pay's date. For example, start dates 1 Jan and 1
        ' Mar with a latest pay dated 15 Feb give 1 Jan. The WHERE tests tblPayHistory and tblPay
        ' columns after the RIGHT OUTER JOIN, so rows the join left unmatched are filtered out.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

create FUNCTION [dbo].[qryReportAECostAnalysis1SalaryPayHistory]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT tblPayHistory.lngFKEmployee, max(tblPayHistory.dtmStartDate) as dtmPayHistoryStartDate
FROM         tblEmployee INNER JOIN
                      tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN
                      tblPayHistory ON tblEmployee.lngPKEmployee = tblPayHistory.lngFKEmployee RIGHT OUTER JOIN
                      dbo.qryReportLatestPKPay() AS qryReportLatestPKPay_1 ON tblPay.lngPKPay = qryReportLatestPKPay_1.MAXOFLNGPKPAY
WHERE tblPayHistory.dtmStartDate < tblPay.dtmPayDate 
 group by tblPayHistory.lngfkemployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Turns the start date from qryReportAECostAnalysis1SalaryPayHistory back into pay history
        ' ids by matching both employee and date. Two history rows with the same employee and
        ' start date both come back.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

create FUNCTION [dbo].[qryReportAECostAnalysis2SalaryPayHistory]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT       tblPayHistory.lngFKEmployee, tblPayHistory.lngPKPayHistory
FROM            dbo.qryReportAECostAnalysis1SalaryPayHistory() AS qryReportAECostAnalysis1SalaryPayHistory_1 INNER JOIN
                         tblPayHistory ON qryReportAECostAnalysis1SalaryPayHistory_1.lngFKEmployee = tblPayHistory.lngFKEmployee
WHERE        tblPayHistory.dtmStartDate = qryReportAECostAnalysis1SalaryPayHistory_1.dtmPayHistoryStartDate and tblPayHistory.lngFKEmployee =qryReportAECostAnalysis1SalaryPayHistory_1.lngFKEmployee
                           





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Latest pay history start date per employee, regardless of any pay date; unlike the first
        ' step, it makes no comparison with the latest pay.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

create FUNCTION [dbo].[qryReportAECostAnalysis3SalaryPayHistory]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT        tblPayHistory.lngFKEmployee, MAX(tblPayHistory.dtmStartDate) AS dtmPayHistoryStartDate
FROM            tblEmployee INNER JOIN
                         tblPayHistory ON tblEmployee.lngPKEmployee = tblPayHistory.lngFKEmployee
GROUP BY tblPayHistory.lngFKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Maps the dates from qryReportAECostAnalysis3SalaryPayHistory back to pay history ids, as
        ' the second step does for the first.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

create FUNCTION [dbo].[qryReportAECostAnalysis4SalaryPayHistory]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT       tblPayHistory.lngFKEmployee, tblPayHistory.lngPKPayHistory
FROM            dbo.qryReportAECostAnalysis3SalaryPayHistory() AS qryReportAECostAnalysis1SalaryPayHistory_1 INNER JOIN
                         tblPayHistory ON qryReportAECostAnalysis1SalaryPayHistory_1.lngFKEmployee = tblPayHistory.lngFKEmployee
WHERE        tblPayHistory.dtmStartDate = qryReportAECostAnalysis1SalaryPayHistory_1.dtmPayHistoryStartDate and tblPayHistory.lngFKEmployee =qryReportAECostAnalysis1SalaryPayHistory_1.lngFKEmployee
                           





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Pensionable additions per employee. When the definition's dblOptionalRate is above 0,
        ' the value is blnHours times that rate times dblMultiplier; for example 10, 12.5 and 1.5
        ' give 187.5. Otherwise the stored dblValue is used. The strings 'true' are converted for
        ' comparison, which for bit columns gives 1. The WHERE on tblAdditionDeduction columns
        ' removes rows the right join left unmatched.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportAECostAnalysisCalculateAdditions]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT        tblEmployeeAdditionDeduction.lngFKEmployee, 
                         CASE WHEN tblAdditionDeduction.dblOptionalRate > 0 THEN ((tblEmployeeAdditionDeduction.blnHours * tblAdditionDeduction.dblOptionalRate) 
                         * tblAdditionDeduction.dblMultiplier) ELSE tblEmployeeAdditionDeduction.dblValue END AS dblValue
FROM            tblAdditionDeduction RIGHT OUTER JOIN
                         tblEmployeeAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblEmployeeAdditionDeduction.lngFKAdditionDeduction
WHERE        (tblAdditionDeduction.blnAddition = ''true'') AND (tblAdditionDeduction.blnPension = ''true'')






'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Pensionable deductions per employee: definitions with blnAddition false and blnPension
        ' true, taking dblValue as stored with no rate calculation.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportAECostAnalysisCalculateDeductions]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT        tblEmployeeAdditionDeduction.lngFKEmployee, tblEmployeeAdditionDeduction.dblValue
FROM            tblAdditionDeduction INNER JOIN
                         tblEmployeeAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblEmployeeAdditionDeduction.lngFKAdditionDeduction
WHERE        (tblAdditionDeduction.blnAddition = ''false'') AND (tblAdditionDeduction.blnPension = ''true'')







'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest pay id per employee over all pays. Unlike the other latest-pay functions, it
        ' applies no status filter.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAECostAnalysisPayRecord]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT        lngFKEmployee, MAX(lngPKPay) AS lngPKPay
FROM            tblPay
GROUP BY lngFKEmployee







'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' The FULL OUTER JOIN pairs each employee's addition and deduction rows, so employees with
        ' only one kind still appear. ISNULL fills the missing side, taking the employee from
        ' whichever side is present and 0 for an absent value. For example, an addition of 100
        ' against a deduction of 30 gives 70, and a lone deduction of 30 gives -30.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportAECostAnalysisPensionablePayDetail]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT    ISNULL(qryReportAECostAnalysisCalculateAdditions_1.lngFKEmployee, qryReportAECostAnalysisCalculateDeductions_1.lngFKEmployee) AS lngFKEmployee, (ISNULL(qryReportAECostAnalysisCalculateAdditions_1.dblValue, 0) - ISNULL(qryReportAECostAnalysisCalculateDeductions_1.dblValue, 0)) AS dblValue

FROM            dbo.qryReportAECostAnalysisCalculateAdditions() AS qryReportAECostAnalysisCalculateAdditions_1 FULL OUTER JOIN
                         dbo.qryReportAECostAnalysisCalculateDeductions() AS qryReportAECostAnalysisCalculateDeductions_1 ON 
                         qryReportAECostAnalysisCalculateAdditions_1.lngFKEmployee = qryReportAECostAnalysisCalculateDeductions_1.lngFKEmployee







'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Totals the rows of qryReportAECostAnalysisPensionablePayDetail into one pensionable pay
        ' figure per employee, so that function must exist first.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAECostAnalysisPensionableAddDedsTotal]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT        lngFKEmployee, SUM(dblValue) as dblPensionablePay
FROM            dbo.qryReportAECostAnalysisPensionablePayDetail() AS qryReportAECostAnalysisPensionablePayDetail_1 GROUP BY lngFKEmployee






'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Chooses one pay history id per employee. The base is
        ' qryReportAECostAnalysis4SalaryPayHistory (latest history overall); the left join adds
        ' qryReportAECostAnalysis2SalaryPayHistory (latest history before the latest pay). ISNULL
        ' prefers the second when it exists, so the newest start date earlier than the latest pay
        ' wins, falling back to the newest history row.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportAECostAnalysisSalary]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT        tblPayHistory.lngFKEmployee, ISNULL(MAX(qryReportAECostAnalysisSalaryPayHistory_1.lngPKPayHistory), MAX(qryReportAECostAnalysis4SalaryPayHistory_1.lngPKPayHistory)) AS lngPKPayHistory
FROM            tblPayHistory INNER JOIN
                         dbo.qryReportAECostAnalysis4SalaryPayHistory() AS qryReportAECostAnalysis4SalaryPayHistory_1 ON 
                         tblPayHistory.lngPKPayHistory = qryReportAECostAnalysis4SalaryPayHistory_1.lngPKPayHistory LEFT OUTER JOIN
                         dbo.qryReportAECostAnalysis2SalaryPayHistory() AS qryReportAECostAnalysisSalaryPayHistory_1 ON 
                         tblPayHistory.lngFKEmployee = qryReportAECostAnalysisSalaryPayHistory_1.lngFKEmployee
GROUP BY tblPayHistory.lngFKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' The FULL OUTER JOIN is followed by a WHERE on tblPensionFund columns. This keeps funds
        ' that are qualifying or default auto-enrolment schemes, including such funds with no
        ' employee row, for which lngFKEmployee is NULL. Employee pension rows whose fund is
        ' neither are dropped.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

Create FUNCTION [dbo].[qryReportAEEmployeeAssessmentSub]
(
)
RETURNS TABLE 
AS
                      " &
" RETURN

SELECT     tblPensionFund.blnQualifyingScheme, tblPensionFund.strPensionFundName, tblEmployeePensionFund.dblErPercent, 
                      tblEmployeePensionFund.dblEePercent, tblEmployeePensionFund.lngFKEmployee
FROM         tblEmployeePensionFund FULL OUTER JOIN
                      tblPensionFund ON tblEmployeePensionFund.lngFKPensionFund = tblPensionFund.lngPKPensionFund
WHERE     (tblPensionFund.blnQualifyingScheme = 1 or tblPensionFund.blnDefaultAEPension = 1)





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Returns every employee with two optional pension links. AE is any employee pension row
        ' flagged blnAEPension; QE is a main pension in a fund flagged as a qualifying scheme.
        ' Both are left joins, so employees without them keep NULL fund ids, and an employee with
        ' two AE rows appears twice.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

























CREATE FUNCTION [dbo].[qryReportAEGeneralNoticeAQualifyingPensions]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     tblEmployee.lngPKEmployee, tblEmployee.lngFKCompany, tblEmployee.strSurname, tblEmployee.strForenames, AE.lngFKPensionFund AS lngFKAEPensionFund, QE.lngFKPensionFund AS lngFKQEPensionFund, tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation, tblEmployee.lngFKLUTitle, 
                      tblEmployee.strSalutation, tblEmployee.lngFKLUPayFrequency, tblEmployee.dtmWorkerPostponeDate, AE.blnAEPension
FROM         tblEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_2.lngPKEmployee, tblEmployee_2.blnActiveAEPension, tblEmployeePensionFund.lngFKPensionFund, tblEmployeePensionFund.blnMainPension, tblEmployeePensionFund.blnAEPEnsion
                            FROM          tblEmployee AS tblEmployee_2 INNER JOIN
                                                   tblEmployeePensionFund ON tblEmployee_2.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee
                            WHERE      (tblEmployeePensionFund.blnAEPension = 1)) AS AE ON tblEmployee.lngPKEmployee = AE.lngPKEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_1.lngPKEmployee, tblEmployee_1.blnActiveAEPension, tblEmployeePensionFund_1.blnMainPension, tblEmployeePensionFund_1.blnAEPension, 
                                                   tblEmployeePensionFund_1.lngFKPensionFund, tblPensionFund.blnQualifyingScheme
                            FROM          tblEmployee AS tblEmployee_1 INNER JOIN
                                                   tblEmployeePensionFund AS tblEmployeePensionFund_1 ON tblEmployee_1.lngPKEmployee = tblEmployeePensionFund_1.lngFKEmployee INNER JOIN
                                                   tblPensionFund ON tblEmployeePensionFund_1.lngFKPensionFund = tblPensionFund.lngPKPensionFund
                            WHERE      (tblEmployeePensionFund_1.blnMainPension = 1) AND (tblPensionFund.blnQualifyingScheme = 1)) AS QE ON tblEmployee.lngPKEmployee = QE.lngPKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Picks one pension fund per employee from qryReportAEGeneralNoticeAQualifyingPensions:
        ' the qualifying main fund when present, otherwise the auto-enrolment fund. When both are
        ' NULL, the fund is NULL.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

























CREATE FUNCTION [dbo].[qryReportAEGeneralNoticeASelectPension]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     lngPKEmployee, blnAEPension, dtmWorkerPostponeDate, lngFKLUPayFrequency, strSalutation, lngFKLUTitle, lngFKLocation, lngFKDepartment, lngFKDivision, strForenames, strSurname, 
                      (CASE WHEN lngFKQEPensionFund IS NOT NULL THEN lngFKQEPensionFund ELSE lngFKAEPensionFund END) AS lngFKPensionFund, lngFKCompany
FROM         dbo.qryReportAEGeneralNoticeAQualifyingPensions() AS qryReportAEGeneralNoticeAQualifyingPensions_1




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Auto-enrolment history rows whose type is '5' or '10'. The values are written as strings
        ' with doubled quotes because they sit inside the N'' literal.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

























CREATE FUNCTION [dbo].[qryReportAEGeneralNoticeASub]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     dtmTypeDate, lngFKEmployee, lngAutoEnrolType
FROM         tblAutoEnrolHistory
WHERE     (lngAutoEnrolType = ''5'' or lngAutoEnrolType = ''10'')




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same employee-to-AE-and-QE pension join as qryReportAEGeneralNoticeAQualifyingPensions,
        ' created under its own name for this letter.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'




CREATE FUNCTION [dbo].[qryReportAELetter1NonPostponementQualifyingPensions]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     tblEmployee.lngPKEmployee, tblEmployee.lngFKCompany, tblEmployee.strSurname, tblEmployee.strForenames, AE.lngFKPensionFund AS lngFKAEPensionFund, QE.lngFKPensionFund AS lngFKQEPensionFund, tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation, tblEmployee.lngFKLUTitle, 
                      tblEmployee.strSalutation, tblEmployee.lngFKLUPayFrequency, tblEmployee.dtmWorkerPostponeDate, AE.blnAEPension
FROM         tblEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_2.lngPKEmployee, tblEmployee_2.blnActiveAEPension, tblEmployeePensionFund.lngFKPensionFund, tblEmployeePensionFund.blnMainPension, tblEmployeePensionFund.blnAEPEnsion
                            FROM          tblEmployee AS tblEmployee_2 INNER JOIN
                                                   tblEmployeePensionFund ON tblEmployee_2.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee
                            WHERE      (tblEmployeePensionFund.blnAEPension = 1)) AS AE ON tblEmployee.lngPKEmployee = AE.lngPKEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_1.lngPKEmployee, tblEmployee_1.blnActiveAEPension, tblEmployeePensionFund_1.blnMainPension, tblEmployeePensionFund_1.blnAEPension, 
                                                   tblEmployeePensionFund_1.lngFKPensionFund, tblPensionFund.blnQualifyingScheme
                            FROM          tblEmployee AS tblEmployee_1 INNER JOIN
                                                   tblEmployeePensionFund AS tblEmployeePensionFund_1 ON tblEmployee_1.lngPKEmployee = tblEmployeePensionFund_1.lngFKEmployee INNER JOIN
                                                   tblPensionFund ON tblEmployeePensionFund_1.lngFKPensionFund = tblPensionFund.lngPKPensionFund
                            WHERE      (tblEmployeePensionFund_1.blnMainPension = 1) AND (tblPensionFund.blnQualifyingScheme = 1)) AS QE ON tblEmployee.lngPKEmployee = QE.lngPKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Applies the QE-else-AE fund choice to rows read from
        ' qryReportAELetter1NonPostponementQualifyingPensions, created just above.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'




CREATE FUNCTION [dbo].[qryReportAELetter1NonPostponementSelectPension]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     lngPKEmployee, blnAEPension, dtmWorkerPostponeDate, lngFKLUPayFrequency, strSalutation, lngFKLUTitle, lngFKLocation, lngFKDepartment, lngFKDivision, strForenames, strSurname, 
                      (CASE WHEN lngFKQEPensionFund IS NOT NULL THEN lngFKQEPensionFund ELSE lngFKAEPensionFund END) AS lngFKPensionFund, lngFKCompany
FROM         dbo.qryReportAELetter1NonPostponementQualifyingPensions() AS qryReportAELetter1NonPostponementQualifyingPensions_1




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' History rows of type '0', '1', '2' or '12'.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





CREATE FUNCTION [dbo].[qryReportAELetter1NonPostponementSub]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     dtmTypeDate, lngFKEmployee, lngAutoEnrolType
FROM         tblAutoEnrolHistory
WHERE     (lngAutoEnrolType = ''0'' OR lngAutoEnrolType = ''1'' OR lngAutoEnrolType = ''2''  OR lngAutoEnrolType = ''12'')




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same AE and QE pension join as the other QualifyingPensions functions.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'




CREATE FUNCTION [dbo].[qryReportAELetter1QualifyingPensions]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     tblEmployee.lngPKEmployee, tblEmployee.lngFKCompany, tblEmployee.strSurname, tblEmployee.strForenames, AE.lngFKPensionFund AS lngFKAEPensionFund, QE.lngFKPensionFund AS lngFKQEPensionFund, tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation, tblEmployee.lngFKLUTitle, 
                      tblEmployee.strSalutation, tblEmployee.lngFKLUPayFrequency, tblEmployee.dtmWorkerPostponeDate, AE.blnAEPension
FROM         tblEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_2.lngPKEmployee, tblEmployee_2.blnActiveAEPension, tblEmployeePensionFund.lngFKPensionFund, tblEmployeePensionFund.blnMainPension, tblEmployeePensionFund.blnAEPEnsion
                            FROM          tblEmployee AS tblEmployee_2 INNER JOIN
                                                   tblEmployeePensionFund ON tblEmployee_2.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee
                            WHERE      (tblEmployeePensionFund.blnAEPension = 1)) AS AE ON tblEmployee.lngPKEmployee = AE.lngPKEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_1.lngPKEmployee, tblEmployee_1.blnActiveAEPension, tblEmployeePensionFund_1.blnMainPension, tblEmployeePensionFund_1.blnAEPension, 
                                                   tblEmployeePensionFund_1.lngFKPensionFund, tblPensionFund.blnQualifyingScheme
                            FROM          tblEmployee AS tblEmployee_1 INNER JOIN
                                                   tblEmployeePensionFund AS tblEmployeePensionFund_1 ON tblEmployee_1.lngPKEmployee = tblEmployeePensionFund_1.lngFKEmployee INNER JOIN
                                                   tblPensionFund ON tblEmployeePensionFund_1.lngFKPensionFund = tblPensionFund.lngPKPensionFund
                            WHERE      (tblEmployeePensionFund_1.blnMainPension = 1) AND (tblPensionFund.blnQualifyingScheme = 1)) AS QE ON tblEmployee.lngPKEmployee = QE.lngPKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Applies the QE-else-AE fund choice over qryReportAELetter1QualifyingPensions.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'




CREATE FUNCTION [dbo].[qryReportAELetter1SelectPension]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     lngPKEmployee, blnAEPension, dtmWorkerPostponeDate, lngFKLUPayFrequency, strSalutation, lngFKLUTitle, lngFKLocation, lngFKDepartment, lngFKDivision, strForenames, strSurname, 
                      (CASE WHEN lngFKQEPensionFund IS NOT NULL THEN lngFKQEPensionFund ELSE lngFKAEPensionFund END) AS lngFKPensionFund, lngFKCompany
FROM         dbo.qryReportAELetter1QualifyingPensions() AS qryReportAELetter1QualifyingPensions_1




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' History rows of type '0', '1' or '2'.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'




CREATE FUNCTION [dbo].[qryReportAELetter1Sub]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     dtmTypeDate, lngFKEmployee, lngAutoEnrolType
FROM         tblAutoEnrolHistory
WHERE     (lngAutoEnrolType = ''0'' OR lngAutoEnrolType = ''1'' OR lngAutoEnrolType = ''2'')




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same AE and QE pension join, under the Letter2 non-postponement name.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter2NonPostponementQualifyingPensions]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     tblEmployee.lngPKEmployee, tblEmployee.lngFKCompany, tblEmployee.strSurname, tblEmployee.strForenames, AE.lngFKPensionFund AS lngFKAEPensionFund, QE.lngFKPensionFund AS lngFKQEPensionFund, tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation, tblEmployee.lngFKLUTitle, 
                      tblEmployee.strSalutation, tblEmployee.lngFKLUPayFrequency, tblEmployee.dtmWorkerPostponeDate, AE.blnAEPension
FROM         tblEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_2.lngPKEmployee, tblEmployee_2.blnActiveAEPension, tblEmployeePensionFund.lngFKPensionFund, tblEmployeePensionFund.blnMainPension, tblEmployeePensionFund.blnAEPEnsion
                            FROM          tblEmployee AS tblEmployee_2 INNER JOIN
                                                   tblEmployeePensionFund ON tblEmployee_2.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee
                            WHERE      (tblEmployeePensionFund.blnAEPension = 1)) AS AE ON tblEmployee.lngPKEmployee = AE.lngPKEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_1.lngPKEmployee, tblEmployee_1.blnActiveAEPension, tblEmployeePensionFund_1.blnMainPension, tblEmployeePensionFund_1.blnAEPension, 
                                                   tblEmployeePensionFund_1.lngFKPensionFund, tblPensionFund.blnQualifyingScheme
                            FROM          tblEmployee AS tblEmployee_1 INNER JOIN
                                                   tblEmployeePensionFund AS tblEmployeePensionFund_1 ON tblEmployee_1.lngPKEmployee = tblEmployeePensionFund_1.lngFKEmployee INNER JOIN
                                                   tblPensionFund ON tblEmployeePensionFund_1.lngFKPensionFund = tblPensionFund.lngPKPensionFund
                            WHERE      (tblEmployeePensionFund_1.blnMainPension = 1) AND (tblPensionFund.blnQualifyingScheme = 1)) AS QE ON tblEmployee.lngPKEmployee = QE.lngPKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Reads qryReportAELetter1QualifyingPensions, created earlier in this sequence, and
        ' applies the same QE-else-AE fund choice.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter2NonPostponementSelectPension]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     lngPKEmployee, blnAEPension, dtmWorkerPostponeDate, lngFKLUPayFrequency, strSalutation, lngFKLUTitle, lngFKLocation, lngFKDepartment, lngFKDivision, strForenames, strSurname, 
                      (CASE WHEN lngFKQEPensionFund IS NOT NULL THEN lngFKQEPensionFund ELSE lngFKAEPensionFund END) AS lngFKPensionFund, lngFKCompany
FROM         dbo.qryReportAELetter1QualifyingPensions() AS qryReportAELetter1QualifyingPensions_1




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' History rows of type '8' only.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportAELetter2NonPostponementSub]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     dtmTypeDate, lngFKEmployee, lngAutoEnrolType
FROM         tblAutoEnrolHistory
WHERE     (lngAutoEnrolType = ''8'')




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same AE and QE pension join, under the Letter2 name.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter2QualifyingPensions]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     tblEmployee.lngPKEmployee, tblEmployee.lngFKCompany, tblEmployee.strSurname, tblEmployee.strForenames, AE.lngFKPensionFund AS lngFKAEPensionFund, QE.lngFKPensionFund AS lngFKQEPensionFund, tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation, tblEmployee.lngFKLUTitle, 
                      tblEmployee.strSalutation, tblEmployee.lngFKLUPayFrequency, tblEmployee.dtmWorkerPostponeDate, AE.blnAEPension
FROM         tblEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_2.lngPKEmployee, tblEmployee_2.blnActiveAEPension, tblEmployeePensionFund.lngFKPensionFund, tblEmployeePensionFund.blnMainPension, tblEmployeePensionFund.blnAEPEnsion
                            FROM          tblEmployee AS tblEmployee_2 INNER JOIN
                                                   tblEmployeePensionFund ON tblEmployee_2.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee
                            WHERE      (tblEmployeePensionFund.blnAEPension = 1)) AS AE ON tblEmployee.lngPKEmployee = AE.lngPKEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_1.lngPKEmployee, tblEmployee_1.blnActiveAEPension, tblEmployeePensionFund_1.blnMainPension, tblEmployeePensionFund_1.blnAEPension, 
                                                   tblEmployeePensionFund_1.lngFKPensionFund, tblPensionFund.blnQualifyingScheme
                            FROM          tblEmployee AS tblEmployee_1 INNER JOIN
                                                   tblEmployeePensionFund AS tblEmployeePensionFund_1 ON tblEmployee_1.lngPKEmployee = tblEmployeePensionFund_1.lngFKEmployee INNER JOIN
                                                   tblPensionFund ON tblEmployeePensionFund_1.lngFKPensionFund = tblPensionFund.lngPKPensionFund
                            WHERE      (tblEmployeePensionFund_1.blnMainPension = 1) AND (tblPensionFund.blnQualifyingScheme = 1)) AS QE ON tblEmployee.lngPKEmployee = QE.lngPKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Applies the QE-else-AE fund choice over qryReportAELetter2QualifyingPensions.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter2SelectPension]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     lngPKEmployee, blnAEPension, dtmWorkerPostponeDate, lngFKLUPayFrequency, strSalutation, lngFKLUTitle, lngFKLocation, lngFKDepartment, lngFKDivision, strForenames, strSurname, 
                      (CASE WHEN lngFKQEPensionFund IS NOT NULL THEN lngFKQEPensionFund ELSE lngFKAEPensionFund END) AS lngFKPensionFund, lngFKCompany
FROM         dbo.qryReportAELetter2QualifyingPensions() AS qryReportAELetter2QualifyingPensions_1




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' History rows of type '8', the same filter as the Letter2 non-postponement function.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportAELetter2Sub]
(
)
RETURNS TABLE 
AS
                      " &
" RETURN
SELECT     dtmTypeDate, lngFKEmployee, lngAutoEnrolType
FROM         tblAutoEnrolHistory
WHERE     (lngAutoEnrolType = ''8'')




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same AE and QE pension join, under the Letter3 non-postponement name.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter3NonPostponementQualifyingPensions]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     tblEmployee.lngPKEmployee, tblEmployee.lngFKCompany, tblEmployee.strSurname, tblEmployee.strForenames, AE.lngFKPensionFund AS lngFKAEPensionFund, QE.lngFKPensionFund AS lngFKQEPensionFund, tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation, tblEmployee.lngFKLUTitle, 
                      tblEmployee.strSalutation, tblEmployee.lngFKLUPayFrequency, tblEmployee.dtmWorkerPostponeDate, AE.blnAEPension
FROM         tblEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_2.lngPKEmployee, tblEmployee_2.blnActiveAEPension, tblEmployeePensionFund.lngFKPensionFund, tblEmployeePensionFund.blnMainPension, tblEmployeePensionFund.blnAEPEnsion
                            FROM          tblEmployee AS tblEmployee_2 INNER JOIN
                                                   tblEmployeePensionFund ON tblEmployee_2.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee
                            WHERE      (tblEmployeePensionFund.blnAEPension = 1)) AS AE ON tblEmployee.lngPKEmployee = AE.lngPKEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_1.lngPKEmployee, tblEmployee_1.blnActiveAEPension, tblEmployeePensionFund_1.blnMainPension, tblEmployeePensionFund_1.blnAEPension, 
                                                   tblEmployeePensionFund_1.lngFKPensionFund, tblPensionFund.blnQualifyingScheme
                            FROM          tblEmployee AS tblEmployee_1 INNER JOIN
                                                   tblEmployeePensionFund AS tblEmployeePensionFund_1 ON tblEmployee_1.lngPKEmployee = tblEmployeePensionFund_1.lngFKEmployee INNER JOIN
                                                   tblPensionFund ON tblEmployeePensionFund_1.lngFKPensionFund = tblPensionFund.lngPKPensionFund
                            WHERE      (tblEmployeePensionFund_1.blnMainPension = 1) AND (tblPensionFund.blnQualifyingScheme = 1)) AS QE ON tblEmployee.lngPKEmployee = QE.lngPKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Applies the QE-else-AE fund choice over
        ' qryReportAELetter3NonPostponementQualifyingPensions.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter3NonPostponementSelectPension]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     lngPKEmployee, blnAEPension, dtmWorkerPostponeDate, lngFKLUPayFrequency, strSalutation, lngFKLUTitle, lngFKLocation, lngFKDepartment, lngFKDivision, strForenames, strSurname, 
                      (CASE WHEN lngFKQEPensionFund IS NOT NULL THEN lngFKQEPensionFund ELSE lngFKAEPensionFund END) AS lngFKPensionFund, lngFKCompany
FROM         dbo.qryReportAELetter3NonPostponementQualifyingPensions() AS qryReportAELetter3NonPostponementQualifyingPensions_1




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' History rows of type '9'.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportAELetter3NonPostponementSub]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     dtmTypeDate, lngFKEmployee, lngAutoEnrolType
FROM         tblAutoEnrolHistory
WHERE     (lngAutoEnrolType = ''9'')




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same AE and QE pension join, under the Letter4 name.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter4QualifyingPensions]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     tblEmployee.lngPKEmployee, tblEmployee.lngFKCompany, tblEmployee.strSurname, tblEmployee.strForenames, AE.lngFKPensionFund AS lngFKAEPensionFund, QE.lngFKPensionFund AS lngFKQEPensionFund, tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation, tblEmployee.lngFKLUTitle, 
                      tblEmployee.strSalutation, tblEmployee.lngFKLUPayFrequency, tblEmployee.dtmWorkerPostponeDate, AE.blnAEPension
FROM         tblEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_2.lngPKEmployee, tblEmployee_2.blnActiveAEPension, tblEmployeePensionFund.lngFKPensionFund, tblEmployeePensionFund.blnMainPension, tblEmployeePensionFund.blnAEPEnsion
                            FROM          tblEmployee AS tblEmployee_2 INNER JOIN
                                                   tblEmployeePensionFund ON tblEmployee_2.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee
                            WHERE      (tblEmployeePensionFund.blnAEPension = 1)) AS AE ON tblEmployee.lngPKEmployee = AE.lngPKEmployee LEFT OUTER JOIN
                          (SELECT     tblEmployee_1.lngPKEmployee, tblEmployee_1.blnActiveAEPension, tblEmployeePensionFund_1.blnMainPension, tblEmployeePensionFund_1.blnAEPension, 
                                                   tblEmployeePensionFund_1.lngFKPensionFund, tblPensionFund.blnQualifyingScheme
                            FROM          tblEmployee AS tblEmployee_1 INNER JOIN
                                                   tblEmployeePensionFund AS tblEmployeePensionFund_1 ON tblEmployee_1.lngPKEmployee = tblEmployeePensionFund_1.lngFKEmployee INNER JOIN
                                                   tblPensionFund ON tblEmployeePensionFund_1.lngFKPensionFund = tblPensionFund.lngPKPensionFund
                            WHERE      (tblEmployeePensionFund_1.blnMainPension = 1) AND (tblPensionFund.blnQualifyingScheme = 1)) AS QE ON tblEmployee.lngPKEmployee = QE.lngPKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Applies the QE-else-AE fund choice over qryReportAELetter4QualifyingPensions.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter4SelectPension]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     lngPKEmployee, blnAEPension, dtmWorkerPostponeDate, lngFKLUPayFrequency, strSalutation, lngFKLUTitle, lngFKLocation, lngFKDepartment, lngFKDivision, strForenames, strSurname, 
                      (CASE WHEN lngFKQEPensionFund IS NOT NULL THEN lngFKQEPensionFund ELSE lngFKAEPensionFund END) AS lngFKPensionFund, lngFKCompany
FROM         dbo.qryReportAELetter4QualifyingPensions() AS qryReportAELetter4QualifyingPensions_1




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' History rows of type '3'.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportAELetter4Sub]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN
SELECT     dtmTypeDate, lngFKEmployee, lngAutoEnrolType
FROM         tblAutoEnrolHistory
WHERE     (lngAutoEnrolType = ''3'')




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest tax period per LNGFKEMPLOYEEAEO. The RIGHT JOIN keeps every tblPayAEO row, so an
        ' entry whose pay is missing from tblPay still appears, with MAXOFLNGTAXWM NULL. No status
        ' filter applies here.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'























 
create function [dbo].[qryReportAEOSummaryMaxPay]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN


SELECT MAX(TBLPAY.LNGTAXWM) AS MAXOFLNGTAXWM, TBLPAYAEO.LNGFKEMPLOYEEAEO
FROM TBLPAY RIGHT JOIN TBLPAYAEO ON TBLPAY.LNGPKPAY=TBLPAYAEO.LNGFKPAY
GROUP BY TBLPAYAEO.LNGFKEMPLOYEEAEO








'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Lists each TBLPAYAEO amount with its pay's tax period and the employee record id,
        ' excluding pays in status 4. All joins are inner, so each row needs both the pay and the
        ' TBLEMPLOYEEAEO record.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















 
Create FUNCTION  [dbo].[qryReportAEOSummaryPayAEO]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAY.LNGTAXWM, TBLPAYAEO.DBLAMOUNT, TBLEMPLOYEEAEO.LNGPKEMPLOYEEAEO
FROM TBLPAY INNER JOIN (TBLEMPLOYEEAEO INNER JOIN TBLPAYAEO ON TBLEMPLOYEEAEO.LNGPKEMPLOYEEAEO=TBLPAYAEO.LNGFKEMPLOYEEAEO) ON TBLPAY.LNGPKPAY=TBLPAYAEO.LNGFKPAY where TBLPAY.lngPayStatus <> 4 





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Contacts flagged BLNBUREAU, with their title text and STRCOMPANYNAME returned as
        ' STRBUREAUNAME. The inner join to TBLLUTITLE drops contacts whose title id has no lookup
        ' row.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















 
CREATE FUNCTION [dbo].[qryReportBacsAuthContact]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLCONTACT.LNGPKCONTACT, TBLCONTACT.BLNBUREAU, TBLLUTITLE.STRTITLE, TBLCONTACT.STRSURNAME, TBLCONTACT.STRFORENAME, TBLCONTACT.STRFAXNUMBER, TBLCONTACT.STRFAXEXTENSION, TBLCONTACT.STRCOMPANYNAME AS STRBUREAUNAME
FROM TBLLUTITLE INNER JOIN TBLCONTACT ON TBLLUTITLE.LNGPKLUTITLE=TBLCONTACT.LNGFKLUTITLE
WHERE (((TBLCONTACT.BLNBUREAU)=1))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay, sums the amounts of lines whose definition has blnTax 0 and blnAddition 1.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















Create FUNCTION  [dbo].[qryReportCISDedStatAdd]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT Sum(tblPayAdditionDeduction.dblAmount) AS SumOfdblAmount, tblPayAdditionDeduction.lngFKPay
FROM tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction
WHERE (((tblAdditionDeduction.blnTax)=0) AND ((tblAdditionDeduction.blnAddition)=1))
GROUP BY tblPayAdditionDeduction.lngFKPay;




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay, sums lines flagged blnCISDedn on the pay line itself, whatever the definition's
        ' tax and addition flags are.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















Create FUNCTION  [dbo].[qryReportCISDedStatCIS]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT Sum(tblPayAdditionDeduction.dblAmount) AS SumOfdblAmount, tblPayAdditionDeduction.lngFKPay
FROM tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction
WHERE (((tblPayAdditionDeduction.blnCISDedn)=1))
GROUP BY tblPayAdditionDeduction.lngFKPay;




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay, sums lines whose definition has blnTax 1 and blnAddition 0, the mirror of
        ' qryReportCISDedStatAdd.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















Create FUNCTION  [dbo].[qryReportCISDedStatDed]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT Sum(tblPayAdditionDeduction.dblAmount) AS SumOfdblAmount, tblPayAdditionDeduction.lngFKPay
FROM tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction
WHERE (((tblAdditionDeduction.blnTax)=1) AND ((tblAdditionDeduction.blnAddition)=0))
GROUP BY tblPayAdditionDeduction.lngFKPay;




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Sums CIS-flagged lines per pay. When the sum is 0, the CASE yields the string '0.00'.
        ' CASE takes the higher-precedence type of its branches, so that string is converted to
        ' the numeric type of the SUM. The HAVING tests the grouped flag, so it acts as a filter.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportCISPayDeduction]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT DBLAMOUNT = CASE SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT)
	WHEN 0
	THEN ''0.00'' 
	ELSE SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT)
END, TBLPAYADDITIONDEDUCTION.LNGFKPAY
FROM TBLPAYADDITIONDEDUCTION
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLPAYADDITIONDEDUCTION.BLNCISDEDN
HAVING (((TBLPAYADDITIONDEDUCTION.BLNCISDEDN)=1))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay totals of employee and employer pension amounts and of dblEmpAVCValue across all
        ' the pay's pension rows.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportCompanyTotalsPension]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAYPENSIONFUND.LNGFKPAY, SUM(TBLPAYPENSIONFUND.DBLMPEE) AS SUMOFDBLMPEE, SUM(TBLPAYPENSIONFUND.DBLMPER) AS SUMOFDBLMPER, SUM(dblEmpAVCValue) AS SUMOFDBLEmpAVCValue 
FROM TBLPAYPENSIONFUND
GROUP BY TBLPAYPENSIONFUND.LNGFKPAY





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Deduction lines (BLNADDITION 0) with employee and pay details. The test
        ' DBLBFLOANDEDUCTION <> -1 also excludes rows where that column is NULL, since a
        ' comparison with NULL is never true. DISTINCT removes rows that are identical in every
        ' selected column.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION  [dbo].[qryReportDetailedDecBalancePay]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT DISTINCT TBLADDITIONDEDUCTION.STRDESCRIPTION, TBLADDITIONDEDUCTION.BLNADDITION, TBLPAYADDITIONDEDUCTION.DBLBFLOANAMOUNT, TBLPAYADDITIONDEDUCTION.DBLBFLOANDEDUCTION, TBLPAYADDITIONDEDUCTION.DBLAMOUNT, TBLPAY.DTMPAYDATE, TBLEMPLOYEE.LNGFKLUPAYROLLSTATUS, TBLEMPLOYEE.LNGPKEMPLOYEE, TBLEMPLOYEE.LNGFKCOMPANY, TBLEMPLOYEE.STRSTAFFNO, TBLEMPLOYEE.STRSURNAME, TBLEMPLOYEE.STRFORENAMES, TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION, TBLPAY.LNGPAYSTATUS , tblPay.lngFKPayrollGroup  
FROM (TBLEMPLOYEE INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE=TBLPAY.LNGFKEMPLOYEE) INNER JOIN (TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION=TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION) ON TBLPAY.LNGPKPAY=TBLPAYADDITIONDEDUCTION.LNGFKPAY
WHERE (((TBLADDITIONDEDUCTION.BLNADDITION)=0) AND ((TBLPAYADDITIONDEDUCTION.DBLBFLOANDEDUCTION)<>-1))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Employer pension per pay, with NULLs counted as 0. The totals match
        ' qryReportJobCostingPayPension, but here the zero is an integer literal and the pay id
        ' comes first.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportEmployeeCostERPen]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAYPENSIONFUND.LNGFKPAY, SUM(ISNULL(TBLPAYPENSIONFUND.DBLMPER,0)) AS DBLMPER 
FROM TBLPAYPENSIONFUND
GROUP BY TBLPAYPENSIONFUND.LNGFKPAY





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Employee pension rows that are neither main nor auto-enrolment, with the scheme type
        ' description and fund name. The inner joins drop rows missing either lookup.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportEmployeeRecordCardAddPen]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN
SELECT     tblEmployeePensionFund.lngFKEmployee, tblEmployeePensionFund.dblMPEE, tblEmployeePensionFund.dblMPER, 
                      tblEmployeePensionFund.blnEmployeePercentage, tblEmployeePensionFund.blnEmployerPercentage, 
                      tblEmployeePensionFund.blnEmployerPaysEeNIRebate, tblEmployeePensionFund.blnLimits, tblLUPensionSchemeType.strDescription, 
                      tblEmployeePensionFund.blnMainPension, tblPensionFund.strPensionFundName, tblEmployeePensionFund.dblEePercent, 
                      tblEmployeePensionFund.dblErPercent, tblEmployeePensionFund.strEmployeeSchemeRef, tblEmployeePensionFund.blnAEPension
FROM         tblPensionFund INNER JOIN
                      tblLUPensionSchemeType INNER JOIN
                      tblEmployeePensionFund ON tblLUPensionSchemeType.lngPKLUPensionSchemeType = tblEmployeePensionFund.lngFKLUPensionSchemeType ON 
                      tblPensionFund.lngPKPensionFund = tblEmployeePensionFund.lngFKPensionFund
WHERE     (tblEmployeePensionFund.blnMainPension = 0) and tblEmployeePensionFund.blnAEPension = 0 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Non-main auto-enrolment pension rows with AVC and end-date columns. The employee table
        ' is left-joined, so a pension row with no matching employee still appears, with NULL
        ' employee dates.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportEmployeeRecordCardAEPen]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN
SELECT     tblEmployeePensionFund.lngFKEmployee, tblEmployeePensionFund.dblMPEE, tblEmployeePensionFund.dblMPER, 
                      tblEmployeePensionFund.blnEmployeePercentage, tblEmployeePensionFund.blnEmployerPercentage, 
                      tblEmployeePensionFund.blnEmployerPaysEeNIRebate, tblEmployeePensionFund.blnLimits, tblLUPensionSchemeType.strDescription, 
                      tblEmployeePensionFund.blnMainPension, tblPensionFund.strPensionFundName, tblEmployeePensionFund.dblEePercent, 
                      tblEmployeePensionFund.dblErPercent, tblEmployeePensionFund.strEmployeeSchemeRef, tblEmployeePensionFund.blnAEPension, 
                      tblEmployee.dtmOptInEnrolment, tblEmployee.dtmJobholderOptOut, tblEmployee.dtmEmpPostponementEndDate, tblEmployeePensionFund.dblEEPerAVCValue, tblEmployeePensionFund.dblEmpAVCValue, 
 tblEmployeePensionFund.blnEeAVCPercentage, tblEmployeePensionFund.dtmPensionEndDate 
FROM         tblPensionFund INNER JOIN
                      tblLUPensionSchemeType INNER JOIN
                      tblEmployeePensionFund ON tblLUPensionSchemeType.lngPKLUPensionSchemeType = tblEmployeePensionFund.lngFKLUPensionSchemeType ON 
                      tblPensionFund.lngPKPensionFund = tblEmployeePensionFund.lngFKPensionFund LEFT OUTER JOIN
                      tblEmployee ON tblEmployeePensionFund.lngFKEmployee = tblEmployee.lngPKEmployee
WHERE     (tblEmployeePensionFund.blnMainPension = 0) AND (tblEmployeePensionFund.blnAEPension = 1)




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Counts the rows qryReportEmployeeRecordCardNoPayFunc returns for each employee: the
        ' number of pay history rows for an employee who has no pays. That function must be
        ' created first.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















Create FUNCTION  [dbo].[qryReportEmployeeRecordCardCount]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT Count(NOPay.lngFKEmployee) AS CountOflngFKEmployee, NOPay.lngFKEmployee
FROM qryReportEmployeeRecordCardNoPayFunc() as NOPay
GROUP BY NOPay.lngFKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same shape as qryReportAECostAnalysis1SalaryPayHistory: the latest start date before the
        ' date of the employee's latest pay, plus the highest pay history id among those earlier
        ' rows. The two MAX values are computed independently over the same rows.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportEmployeeRecordCardCurrentPayHist]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN
SELECT    max(tblPayHistory.dtmStartDate) as maxdtmStartDate,tblPayHistory.lngFKemployee, max(tblPayHistory.lngPKPayHistory) as MaxOflngPKPayHistory
FROM         tblEmployee INNER JOIN
                      tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN
                      tblPayHistory ON tblEmployee.lngPKEmployee = tblPayHistory.lngFKEmployee RIGHT OUTER JOIN
                      dbo.qryReportLatestPKPay() AS qryReportLatestPKPay_1 ON tblPay.lngPKPay = qryReportLatestPKPay_1.MAXOFLNGPKPAY
where  tblPayHistory.dtmStartDate < tblPay.dtmPayDate
Group by tblPayHistory.lngFKemployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' A plain projection of TBLEMPLOYEEBF, one output row per row of that table.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportEmployeeRecordCardEmpBF]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLEMPLOYEEBF.DBLGP, TBLEMPLOYEEBF.DBLTAX, TBLEMPLOYEEBF.DBLROUND, TBLEMPLOYEEBF.DBLSSP, TBLEMPLOYEEBF.DBLSMP, TBLEMPLOYEEBF.DBLSMPRECLAIM, TBLEMPLOYEEBF.DBLSLOAN, TBLEMPLOYEEBF.DBLWFTC, TBLEMPLOYEEBF.DBLNICARS, TBLEMPLOYEEBF.DBLNIHOLIDAY, TBLEMPLOYEEBF.LNGFKEMPLOYEE, TBLEMPLOYEEBF.LNGTAXWM, TBLEMPLOYEEBF.DBLNETPAY, TBLEMPLOYEEBF.DBLTAXGRS
FROM TBLEMPLOYEEBF





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Main pension rows (BLNMAINPENSION 1) with the scheme type description and fund name;
        ' both lookups are inner joins.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'























 
create function [dbo].[qryReportEmployeeRecordCardMainPen]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT TBLEMPLOYEEPENSIONFUND.LNGFKEMPLOYEE, TBLEMPLOYEEPENSIONFUND.DBLMPEE, TBLEMPLOYEEPENSIONFUND.DBLMPER, TBLEMPLOYEEPENSIONFUND.BLNEMPLOYEEPERCENTAGE, TBLEMPLOYEEPENSIONFUND.BLNEMPLOYERPERCENTAGE, TBLEMPLOYEEPENSIONFUND.BLNEMPLOYERPAYSEENIREBATE, TBLEMPLOYEEPENSIONFUND.BLNLIMITS, TBLLUPENSIONSCHEMETYPE.STRDESCRIPTION, TBLEMPLOYEEPENSIONFUND.BLNMAINPENSION, TBLPENSIONFUND.STRPENSIONFUNDNAME, TBLEMPLOYEEPENSIONFUND.DBLEEPERCENT, TBLEMPLOYEEPENSIONFUND.DBLERPERCENT, TBLEMPLOYEEPENSIONFUND.STREMPLOYEESCHEMEREF
FROM TBLPENSIONFUND INNER JOIN (TBLLUPENSIONSCHEMETYPE INNER JOIN TBLEMPLOYEEPENSIONFUND ON TBLLUPENSIONSCHEMETYPE.LNGPKLUPENSIONSCHEMETYPE = TBLEMPLOYEEPENSIONFUND.LNGFKLUPENSIONSCHEMETYPE) ON TBLPENSIONFUND.LNGPKPENSIONFUND = TBLEMPLOYEEPENSIONFUND.LNGFKPENSIONFUND
WHERE (((TBLEMPLOYEEPENSIONFUND.BLNMAINPENSION)=1))








'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Pays with blnForiegnTaxDeduction set, excluding status 4. Grouping by pay id as well as
        ' employee gives a row per employee and pay rather than an employee total;
        ' qryReportForeignTaxPaymentSummary gives the per-employee total.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportForeignTax]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT     SUM(dblUKlessForiegnTaxDeduction) AS dblForeignTax, lngFKEmployee, lngPKPay
FROM         tblPay
WHERE     (blnForiegnTaxDeduction = 1) AND (lngPayStatus <> 4)
GROUP BY lngFKEmployee, lngPKPay




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per-employee total of dblUKlessForiegnTaxDeduction over flagged pays not in status 4.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportForeignTaxPaymentSummary]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN

SELECT     SUM(dblUKlessForiegnTaxDeduction) AS dblForeignTax, lngFKEmployee
FROM         tblPay
WHERE     (blnForiegnTaxDeduction = 1) AND (lngPayStatus <> 4)
GROUP BY lngFKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'




CREATE FUNCTION [dbo].[qryReportFPSSubmissionDetailSub]
(
)
RETURNS TABLE 
AS
                         " &
" RETURN
                       
                       
SELECT lngPKPay, lngFKRTILog, CAST(0 AS BIT) AS blnIncludedAsLeaver FROM tblPay  WHERE (lngFKRTILog <> ''-1'' AND lngFKRTILog <> ''0'')  
                    
/*
UNION

SELECT rstPay.lngPKPay, rstEmp.lngFKRTILog AS lngFKRTILog, CAST(1 AS BIT) AS blnIncludedAsLeaver FROM
(SELECT    lngPKEmployee, tblEmployee.strP451CorrelationID AS lngFKRTILog
FROM         tblEmployee
WHERE     (tblEmployee.strP451CorrelationID <> '''') AND (tblEmployee.strP451CorrelationID <> ''-1'') AND (tblEmployee.strP451CorrelationID <> ''0'')) rstEmp

INNER JOIN
(
SELECT     lngFKEmployee, MAX(lngPKPay) AS lngPKPay
FROM         tblEmployee INNER JOIN
                      tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee
WHERE     (tblEmployee.strP451CorrelationID <> '''') AND (tblEmployee.strP451CorrelationID <> ''-1'') AND (tblEmployee.strP451CorrelationID <> ''0'')
GROUP BY lngFKEmployee
) rstPay on rstPay.lngFKEmployee = rstEmp.lngPKEmployee*/





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Pays with at least one line whose definition is flagged BLNBACSDEDUCTION, tagged with
        ' the constant 'BACS'. Grouping by pay and flag yields one row per pay, and the inner join
        ' to TBLLUPAYMENTMETHOD drops lines without a matching method.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportFuncBACSList]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNBACSDEDUCTION, STRPAYPAYMENTMETHOD = 
''BACS'' 
FROM TBLLUPAYMENTMETHOD INNER JOIN (TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION 
ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION=TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION) 
ON TBLLUPAYMENTMETHOD.LNGPKLUPAYMENTMETHOD=TBLPAYADDITIONDEDUCTION.LNGFKLUPAYMENTMETHOD
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNBACSDEDUCTION
HAVING (((TBLADDITIONDEDUCTION.BLNBACSDEDUCTION)=1))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay, the sum of addition lines. BLNADDITION stays in the output, and the HAVING
        ' fixes it at 1.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportGLExportAdditions]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAYADDITIONDEDUCTION.LNGFKPAY, SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT) AS SUMOFDBLAMOUNT, TBLADDITIONDEDUCTION.BLNADDITION
FROM TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION=TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION
HAVING (((TBLADDITIONDEDUCTION.BLNADDITION)=1))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay, the sum of deduction lines; the counterpart of qryReportGLExportAdditions, with
        ' BLNADDITION 0.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















 
CREATE FUNCTION [dbo].[qryReportGLExportDeductions]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAYADDITIONDEDUCTION.LNGFKPAY, SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT) AS SUMOFDBLAMOUNT, TBLADDITIONDEDUCTION.BLNADDITION
FROM TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION=TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION
HAVING (((TBLADDITIONDEDUCTION.BLNADDITION)=0))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay, the total of TBLPAYAEO amounts. Pays with none are absent because the join is
        ' inner.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportGLExportPayAEO]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAY.LNGPKPAY, SUM(TBLPAYAEO.DBLAMOUNT) AS SUMOFDBLAMOUNT
FROM TBLPAY INNER JOIN TBLPAYAEO ON TBLPAY.LNGPKPAY=TBLPAYAEO.LNGFKPAY
GROUP BY TBLPAY.LNGPKPAY





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay sums of holiday credit columns. Each value is wrapped in ISNULL with a
        ' decimal(10,2) zero before summing, so a pay whose rows are all NULL in a column reports
        ' 0.00 for it.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportIRRemHol]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN

SELECT 
Sum(ISNULL(tblPayHoliday.dblHolidayPayCreditsAccruedThisPeriod, CAST(0.00 AS decimal(10, 2)))) AS dblHolidayPayCreditsAccruedThisPeriod,
Sum(ISNULL(tblPayHoliday.dblBFHolidayPayCreditsAccrued, CAST(0.00 AS decimal(10, 2)))) AS dblBFHolidayPayCreditsAccrued,
Sum(ISNULL(tblPayHoliday.dblBFHolidayPayCreditsTaken, CAST(0.00 AS decimal(10, 2)))) AS dblBFHolidayPayCreditsTaken,
Sum(ISNULL(tblPayHoliday.dblHolidayPayCreditsTaken, CAST(0.00 AS decimal(10, 2)))) AS dblHolidayPayCreditsTaken,
Sum(ISNULL(tblPayHoliday.dblBFHolCreditsAdjustment, CAST(0.00 AS decimal(10, 2)))) AS dblBFHolCreditsAdjustment,
Sum(ISNULL(tblPayHoliday.dblHolidayCreditsAdjustment, CAST(0.00 AS decimal(10, 2)))) AS dblHolidayCreditsAdjustment,
 tblPayHoliday.lngFKPay
FROM tblPayHoliday
GROUP BY tblPayHoliday.lngFKPay;




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Sums end-of-year figures per company and month. dblEmploymentAllowance is also in the
        ' GROUP BY, so a company-month whose rows hold different allowance values yields one row
        ' per distinct value. qryReportIRRemittanceFunc joins to this on company and month.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportIRRemittanceEOYTotals]
(
)
RETURNS TABLE 
AS
                      " &
" RETURN
SELECT     SUM(dblTaxFunding) AS SUMOFDBLTAXFUNDING, SUM(dblSAPSMPSPPSSPFunding) AS SUMOFDBLSAPSMPSPPSSPFUNDING, 
                      SUM(dblTaxCreditFunding) AS SUMOFDBLTAXCREDITFUNDING, SUM(dblIncentive) AS SUMOFDBLINCENTIVE, lngFKCompany, lngMonthNumber, 
                      SUM(dblIRPayments) AS SUMOFDBLIRPAYMENTS, SUM(dblCalculatedIRReturns) AS SUMOFDBLCALCULATEDIRRETURNS, SUM(dblCISDeductions) 
                      AS SumofCISDeductions, SUM(dblEmploymentAllowance) AS SumofEmploymentAllowance, SUM(dblOverpaymentWithheld) AS sumofdblOverpaymentWithheld, 
					  SUM(dblApprenticeLevyPaid) as SumofdblApprenticeLevyPaid, SUM(dblApprenticeLevyCreditYTD) as SumofdblApprenticeLevyCreditYTD,SUM(dblApprenticeLevyCredit) as SumofdblApprenticeLevyCredit  
FROM         tblEOYTotal
GROUP BY lngFKCompany, lngMonthNumber, dblEmploymentAllowance




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Builds remittance rows from tblReportIRRemittance and needs
        ' qryReportIRRemittancePayPeriod and qryReportIRRemittanceEOYTotals already created. EOY
        ' totals are matched on company and on lngSection as the month; the right outer join keeps
        ' remittance rows that have no totals. ISNULL turns the tax, funding, incentive and CIS
        ' sums into 0.00, while SUMOFDBLIRPAYMENTS and SUMOFDBLCALCULATEDIRRETURNS stay NULL. The
        ' inner join to PAY limits rows to companies with monthly remittance rows.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'










CREATE Function [dbo].[qryReportIRRemittanceFunc]
-- Parameters listed below

(
)
RETURNS TABLE 
AS
                    " &
" RETURN


SELECT     tblCompany.strCompanyName, tblLUPayFrequency.strPayFrequency, tblLUTaxYear.strTaxYear, tblReportIRRemittance.lngSection, 
                      tblReportIRRemittance.lngPayPeriod, tblReportIRRemittance.lngSortOrder, tblReportIRRemittance.strPayPeriodDesc, 
                      tblReportIRRemittance.dblIncomeTax, tblReportIRRemittance.dblSLoan, tblReportIRRemittance.dblTaxCredits, tblReportIRRemittance.dblNetNic, 
                      tblReportIRRemittance.dblSicknessPaymentRec, tblReportIRRemittance.dblMaternityPaymentRec, 
                      tblReportIRRemittance.dblMaternityPaymentNIComp, tblReportIRRemittance.dblPaternityPaymentRec, 
                      tblReportIRRemittance.dblPaternityPaymentNIComp, tblReportIRRemittance.dblAdoptionPaymentRec, 
                      tblReportIRRemittance.dblAdoptionPaymentNIComp, ISNULL(EOY.SUMOFDBLTAXFUNDING, CAST(0.00 AS decimal(10, 2))) AS SumOfdblTaxFunding, 
                      ISNULL(EOY.SUMOFDBLSAPSMPSPPSSPFUNDING, CAST(0.00 AS decimal(10, 2))) AS SumOfdblSAPSMPSPPSSPFunding, 
                      ISNULL(EOY.SUMOFDBLTAXCREDITFUNDING, CAST(0.00 AS decimal(10, 2))) AS SumOfdblTaxCreditFunding, PAY.MINOFLNGPAYPERIOD, 
                      PAY.MAXOFLNGPAYPERIOD, tblCompany.lngPKCompany, tblCompany.blnShowEeCostIRRem, ISNULL(EOY.SUMOFDBLINCENTIVE, 
                      CAST(0.00 AS decimal(10, 2))) AS SumOfdblIncentive, tblCompany.strClientNumber, EOY.SUMOFDBLIRPAYMENTS, 
                      EOY.SUMOFDBLCALCULATEDIRRETURNS, tblCompany.blnYTDIRRem, tblReportIRRemittance.dblSubContractorTax, PAY.LNGFKUSER, 
                      tblCompany.strEmailPassword, tblCompany.strEmailAddress, tblCompany.strAccountOfficeRef, ISNULL(EOY.SumofCISDeductions, 
                      CAST(0.00 AS decimal(10, 2))) AS SumofCISDeductions, tblReportIRRemittance.dblOrdPatPaymentRec, tblReportIRRemittance.dblAddPatPaymentRec, 
                      tblReportIRRemittance.dblOrdPatPaymentNIComp, tblReportIRRemittance.dblAddPatPaymentNIComp,tblReportIRRemittance.dblSharedPLRec, tblReportIRRemittance.dblSharedPLNIComp 
FROM         tblLUTaxYear INNER JOIN
                      tblLUPayFrequency INNER JOIN
                      dbo.qryReportIRRemittancePayPeriod() AS PAY INNER JOIN
                      tblCompany ON PAY.LNGFKCOMPANY = tblCompany.lngPKCompany INNER JOIN
                      dbo.qryReportIRRemittanceEOYTotals() AS EOY RIGHT OUTER JOIN
                      tblReportIRRemittance ON EOY.LNGFKCOMPANY = tblReportIRRemittance.lngFKCompany AND 
                      EOY.LNGMONTHNUMBER = tblReportIRRemittance.lngSection ON tblCompany.lngPKCompany = tblReportIRRemittance.lngFKCompany ON 
                      tblLUPayFrequency.lngPKLUPayFrequency = tblReportIRRemittance.lngFKLUPayFrequency ON 
                      tblLUTaxYear.lngPKLUTaxYear = tblReportIRRemittance.lngFKLUTaxYear






'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Employer pension per pay with NULL counted as 0, reached through company and employee;
        ' the inner joins drop pays whose employee or company is missing.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportIRRemPension]
 (
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT SUM(ISNULL(TBLPAYPENSIONFUND.DBLMPER,0)) AS DBLMPER, TBLPAY.LNGPKPAY
FROM ((TBLCOMPANY INNER JOIN TBLEMPLOYEE ON TBLCOMPANY.LNGPKCOMPANY=TBLEMPLOYEE.LNGFKCOMPANY) INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE=TBLPAY.LNGFKEMPLOYEE) INNER JOIN TBLPAYPENSIONFUND ON TBLPAY.LNGPKPAY=TBLPAYPENSIONFUND.LNGFKPAY
GROUP BY TBLPAY.LNGPKPAY





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Returns departments for which the correlated subquery counts zero. That subquery counts
        ' uses of the department as the department of an addition or deduction definition on a pay
        ' line, so a department is listed only when no such line refers to it. DISTINCT removes
        ' duplicates of id, name and company.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





create FUNCTION [dbo].[qryReportJobCostingBasicPay] 

(
)
RETURNS TABLE 
AS
                     " &
" RETURN
SELECT DISTINCT lngPKDepartment, strDepartmentName, lngFKCompany 
FROM         tblDepartment AS dept1 
WHERE     ((SELECT     COUNT(tblDepartment.lngPKDepartment) AS Expr1 
                         FROM         tblDepartment RIGHT OUTER JOIN 
                                               tblAdditionDeduction ON tblDepartment.lngPKDepartment = tblAdditionDeduction.lngFKDepartment RIGHT OUTER JOIN 
                                               tblPay LEFT OUTER JOIN 
                                               tblPayAdditionDeduction ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay ON 
            tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction 
                         WHERE    dept1.lngPKDepartment = tblDepartment.lngPKDepartment) = 0) 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' One row per pay line for each pay, with company, frequency, department, tax year and
        ' payroll status. Employer pension comes from qryReportJobCostingPayPension, created
        ' earlier, and defaults to 0.00. tblPayAdditionDeduction is left-joined last, so a pay
        ' with no lines appears once with dblAmount 0.00, and a pay with three lines appears three
        ' times.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportJobCostingGP]
-- Parameters listed below
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblCompany.strCompanyName, tblLUPayFrequency.strPayFrequency, tblDepartment.strDepartmentName, tblEmployee.strStaffNo, tblEmployee.strSurname, tblEmployee.strForenames, 
IsNull(tblPayAdditionDeduction.dblAmount,Cast(0.00 AS decimal(10,2))) AS dblAmount, tblPay.lngPayWM, tblPay.dblGrossPay, tblPay.dblNIER, 
IsNull(PEN.dblMPER,Cast(0.00 AS decimal(10,2))) AS dblMPER, tblLUTaxYear.strTaxYear, tblEmployee.lngPKEmployee, tblEmployee.blnQPayMode, tblLUPayrollStatus.strPayrollStatus, tblCompany.lngPKCompany, tblDepartment.lngPKDepartment
FROM (tblLUTaxYear INNER JOIN (tblLUPayrollStatus INNER JOIN (tblLUPayFrequency INNER JOIN ((tblDepartment INNER JOIN (tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany) ON tblDepartment.lngPKDepartment = tblEmployee.lngFKDepartment) INNER JOIN (qryReportJobCostingPayPension() AS PEN RIGHT JOIN tblPay ON PEN.lngFKPay = tblPay.lngPKPay) ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency) ON tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus) ON tblLUTaxYear.lngPKLUTaxYear = tblPay.lngFKLUTaxYear) LEFT JOIN tblPayAdditionDeduction ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay;





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay sums of hours, rates and amounts over all lines, with NULLs counted as 0.00;
        ' rates are summed, not averaged.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















 
CREATE FUNCTION [dbo].[qryReportJobCostingPay]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT 
SUM(ISNULL(TBLPAYADDITIONDEDUCTION.DBLNUMBEROFHOURS,Cast(0.00 AS decimal(10,2)))) AS DBLNUMBEROFHOURS, 
SUM(ISNULL(TBLPAYADDITIONDEDUCTION.DBLRATE,Cast(0.00 AS decimal(10,2)))) AS DBLRATE, SUM(ISNULL(TBLPAYADDITIONDEDUCTION.DBLAMOUNT,Cast(0.00 AS decimal(10,2)))) AS DBLAMOUNT, TBLPAYADDITIONDEDUCTION.LNGFKPAY
FROM TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION=TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Job costing rows per pay line, where the department comes from the line's definition.
        ' When that department's name is an empty string, both name and id are taken from the
        ' employee's department. Otherwise the id falls back to the employee's department through
        ' ISNULL. The final inner join means pays without lines do not appear.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportJobCostingSub]
-- Parameters listed below
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblCompany.strCompanyName, tblLUPayFrequency.strPayFrequency, 
CASE tblDepartment.strDepartmentName
	WHEN '''' THEN tblDepartment_1.strDepartmentName
	ELSE IsNull(tblDepartment.strDepartmentName,Cast(0.00 AS decimal(10,2)))
end AS strDepartmentName, 
tblEmployee.strStaffNo, tblEmployee.strSurname, tblEmployee.strForenames, tblAdditionDeduction.strDescription, 
IsNull(tblPayAdditionDeduction.dblNumberOfHours,Cast(0.00 AS decimal(10,2)))AS dblNumberOfHours, 
IsNull(tblPayAdditionDeduction.dblRate,Cast(0.00 AS decimal(10,2))) AS dblRate, 
IsNull(tblPayAdditionDeduction.dblAmount,Cast(0.00 AS decimal(10,2))) AS dblAmount, 
tblPay.lngPayWM, tblPay.dblGrossPay, tblPay.dblNIER, 
IsNull(PEN.dblMPER,Cast(0.00 AS decimal(10,2))) AS dblMPER, 
tblLUTaxYear.strTaxYear, tblAdditionDeduction.lngPKAdditionDeduction, tblEmployee.lngPKEmployee, tblEmployee.blnQPayMode, 
tblLUPayrollStatus.strPayrollStatus, tblCompany.lngPKCompany, 
CASE tblDepartment.strDepartmentName
	WHEN '''' THEN tblDepartment_1.lngPKDepartment
	ELSE IsNull(tblDepartment.lngPKDepartment,tblDepartment_1.lngPKDepartment)
end AS lngPKDepartment
FROM (tblLUTaxYear INNER JOIN (tblLUPayrollStatus INNER JOIN (tblLUPayFrequency INNER JOIN ((tblDepartment AS tblDepartment_1 INNER JOIN (tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany) ON tblDepartment_1.lngPKDepartment = tblEmployee.lngFKDepartment) INNER JOIN (qryReportJobCostingPayPension() AS PEN RIGHT JOIN tblPay ON PEN.lngFKPay = tblPay.lngPKPay) ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency) ON tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus) ON tblLUTaxYear.lngPKLUTaxYear = tblPay.lngFKLUTaxYear) INNER JOIN ((tblDepartment INNER JOIN tblAdditionDeduction ON tblDepartment.lngPKDepartment = tblAdditionDeduction.lngFKDepartment) INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction) ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay;





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest non-status-4 pay id per employee; qryReportJSAThisPeriodPay joins back to tblPay
        ' through it.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















 
CREATE FUNCTION  [dbo].[qryReportJSAThisPeriodMaxPayPeriod]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLEMPLOYEE.LNGPKEMPLOYEE, MAX(TBLPAY.LNGPKPAY) AS MAXOFLNGPKPAY
FROM TBLEMPLOYEE INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE=TBLPAY.LNGFKEMPLOYEE
WHERE (((TBLPAY.LNGPAYSTATUS)<>4))
GROUP BY TBLEMPLOYEE.LNGPKEMPLOYEE







'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Tax period (lngPayWM) of each employee's latest pay from
        ' qryReportJSAThisPeriodMaxPayPeriod. The WHERE matches the pay id to MaxOflngPKPay, so
        ' only that pay is kept.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

























CREATE FUNCTION [dbo].[qryReportJSAThisPeriodPay]
-- Parameters listed below

(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT tblPay.lngFKEmployee, tblPay.lngPayWM
FROM qryReportJSAThisPeriodMaxPayPeriod() AS MAXPERIOD INNER JOIN 
tblPay ON MAXPERIOD.lngPKEmployee = tblPay.lngFKEmployee
WHERE (((tblPay.lngPKPay)=MAXPERIOD.[MaxOflngPKPay]));







'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' The tax code of every pay, unfiltered; qryReportLatestPayDetails uses it as a lookup.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE function [dbo].[qryReportLastTaxCode]
-- Parameters listed below
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
Select tblPay.lngPKPay, tblPay.strTaxCode
from TblPay




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Combines qryReportP45LatestPKPay with qryReportLastTaxCode to give each employee's
        ' latest non-final pay and its tax code. The GROUP BY over every output column removes
        ' duplicate rows.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportLatestPayDetails]
-- Parameters listed below
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT     PK.LNGPKEMPLOYEE, PK.MAXOFLNGPKPAY, LastTaxCode.strTaxCode
FROM         dbo.qryReportP45LatestPKPay() AS PK INNER JOIN
          tblPay ON PK.MAXOFLNGPKPAY = tblPay.lngPKPay INNER JOIN
          dbo.qryReportLastTaxCode() AS LastTaxCode ON tblPay.lngPKPay = 
			LastTaxCode.lngPKPay
GROUP BY PK.LNGPKEMPLOYEE, PK.MAXOFLNGPKPAY, LastTaxCode.strTaxCode;




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Every tblPayAEO line with its pay, employee and company columns, returning
        ' dblAdminCharge as expAdminCharge. All joins are inner.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















create FUNCTION [dbo].[qryReportMacProAEOFunc]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPayAEO.lngPKPayAEO, tblPayAEO.lngFKPay, tblLUAEO.strDescription, tblPayAEO.dblAmount, 
tblPayAEO.dblAdminCharge AS expAdminCharge, tblPay.lngFKDivision, tblPay.lngFKDepartment, 
tblPay.lngFKLocation, tblCompany.lngPKCompany, tblPay.lngPayWM, tblPay.lngPayStatus, tblPay.lngFKLUPayFrequency, 
tblCompany.blnEmployeePayAdvice, tblEmployee.lngPKEmployee
FROM ((tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany) 
INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) INNER JOIN (tblLUAEO 
INNER JOIN tblPayAEO ON tblLUAEO.lngPKLUAEO = tblPayAEO.lngFKLUAEO) ON tblPay.lngPKPay = tblPayAEO.lngFKPay;




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Deduction lines whose definition has blnTax 1, with pay, employee and company columns.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















create FUNCTION [dbo].[qryReportMacProDedFunc]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPayAdditionDeduction.lngFKPay, tblAdditionDeduction.strDescription, tblAdditionDeduction.blnAddition, tblPayAdditionDeduction.dblAmount, tblAdditionDeduction.lngPayslipPriority, tblPay.lngFKDivision, tblPay.lngFKDepartment, tblPay.lngFKLocation, tblCompany.lngPKCompany, tblEmployee.lngPKEmployee, tblPay.lngPayWM, tblPay.lngPayStatus, tblPay.lngFKLUPayFrequency, tblCompany.blnEmployeePayAdvice, tblAdditionDeduction.blnTax
FROM ((tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany) INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) INNER JOIN (tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction) ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay
WHERE (((tblAdditionDeduction.blnAddition)=0) AND ((tblAdditionDeduction.blnTax)=1));




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Addition lines with blnTax 0. Company is joined through the definition's lngFKCompany,
        ' not the employee's company.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















create FUNCTION [dbo].[qryReportMacProNonTaxAddfunc]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPayAdditionDeduction.lngFKPay, tblAdditionDeduction.strDescription, tblAdditionDeduction.blnAddition, tblPayAdditionDeduction.dblNumberOfHours, tblPayAdditionDeduction.dblAmount, tblAdditionDeduction.lngPayslipPriority, tblAdditionDeduction.blnGrossUp, tblPayAdditionDeduction.dblGrossedUpAmount, tblAdditionDeduction.dblOptionalRate, tblAdditionDeduction.dblMultiplier, tblPayAdditionDeduction.dblRate, tblPay.lngFKDivision, tblPay.lngFKDepartment, tblPay.lngFKLocation, tblCompany.lngPKCompany, tblPay.lngPayWM, tblEmployee.lngPKEmployee, tblPay.lngFKLUPayFrequency, tblCompany.blnEmployeePayAdvice, tblAdditionDeduction.blnTax, tblAdditionDeduction.blnNIC
FROM (tblEmployee INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) INNER JOIN (tblCompany INNER JOIN (tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction) ON tblCompany.lngPKCompany = tblAdditionDeduction.lngFKCompany) ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay
WHERE (((tblAdditionDeduction.blnAddition)=1) AND ((tblAdditionDeduction.blnTax)=0));




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Addition lines with blnTax 1; otherwise the same columns and joins as
        ' qryReportMacProNonTaxAddfunc.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















create FUNCTION [dbo].[qryReportMacProPaymentsfunc]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPayAdditionDeduction.lngFKPay, tblAdditionDeduction.strDescription, tblAdditionDeduction.blnAddition, tblPayAdditionDeduction.dblNumberOfHours, tblPayAdditionDeduction.dblAmount, tblAdditionDeduction.lngPayslipPriority, tblAdditionDeduction.blnGrossUp, tblPayAdditionDeduction.dblGrossedUpAmount, tblAdditionDeduction.dblOptionalRate, tblAdditionDeduction.dblMultiplier, tblPayAdditionDeduction.dblRate, tblPay.lngFKDivision, tblPay.lngFKDepartment, tblPay.lngFKLocation, tblCompany.lngPKCompany, tblPay.lngPayWM, tblEmployee.lngPKEmployee, tblPay.lngFKLUPayFrequency, tblCompany.blnEmployeePayAdvice, tblAdditionDeduction.blnTax, tblAdditionDeduction.blnNIC
FROM (tblEmployee INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) INNER JOIN (tblCompany INNER JOIN (tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction) ON tblCompany.lngPKCompany = tblAdditionDeduction.lngFKCompany) ON tblPay.lngPKPay = tblPayAdditionDeduction.lngFKPay
WHERE (((tblAdditionDeduction.blnAddition)=1) AND ((tblAdditionDeduction.blnTax)=1));




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay total of tblPayAEO amounts.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















create FUNCTION [dbo].[qryReportMacProSumAEO]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPayAEO.lngFKPay, Sum(tblPayAEO.dblAmount) AS SumOfdblAmount
FROM tblPayAEO
GROUP BY tblPayAEO.lngFKPay;





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Finds which of the company's five user-defined labels is exactly 'Email Payslips' and
        ' returns the employee's matching flag. The WHEN clauses are tested in order, so the
        ' lowest-numbered matching label wins; labels 2 and 4 both matching give flag 2. No match
        ' gives 0.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportMeritPayslipEmail]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN
SELECT     tblCompany.strUserDefinedLabel1, tblCompany.strUserDefinedLabel2, tblCompany.strUserDefinedLabel3, tblCompany.strUserDefinedLabel4, 
                      tblCompany.strUserDefinedLabel5, tblEmployee.blnUserDefinedFlag1, tblEmployee.blnUserDefinedFlag2, tblEmployee.blnUserDefinedFlag3, 
                      tblEmployee.blnUserDefinedFlag4, tblEmployee.blnUserDefinedFlag5, tblEmployee.lngPKEmployee,
Case When tblCompany.strUserDefinedLabel1=''Email Payslips'' then tblEmployee.blnUserDefinedFlag1 
when tblCompany.strUserDefinedLabel2=''Email Payslips'' then tblEmployee.blnUserDefinedFlag2 
when tblCompany.strUserDefinedLabel3=''Email Payslips'' then tblEmployee.blnUserDefinedFlag3
when tblCompany.strUserDefinedLabel4=''Email Payslips'' then tblEmployee.blnUserDefinedFlag4
when tblCompany.strUserDefinedLabel5=''Email Payslips'' then tblEmployee.blnUserDefinedFlag5 else 0 END as blnEmailPayslips
FROM         tblCompany INNER JOIN
                      tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay sums of every NI column; the same query as qryReportPayNISum.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportNISum]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT tblPayNI.lngFKPay, Sum(tblPayNI.dblNIEE) AS SumOfdblNIEE, Sum(tblPayNI.dblNIER) AS SumOfdblNIER, Sum(tblPayNI.dblNITotal) AS SumOfdblNITotal, Sum(tblPayNI.dblNIEeRebate) AS SumOfdblNIEeRebate, Sum(tblPayNI.dblNIErRebate) AS SumOfdblNIErRebate, Sum(tblPayNI.dblNIEeRefund) AS SumOfdblNIEeRefund, Sum(tblPayNI.dblNIErRefund) AS SumOfdblNIErRefund
FROM tblPayNI
GROUP BY tblPayNI.lngFKPay




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per employee, company and NI code, sums NI earnings bands and contributions, adding
        ' pension columns from qryReportP14P60Pension, which must exist first. The HAVING keeps
        ' employees with blnQPayMode 1 and pays not in status 4. lngPayStatus and the first
        ' character of the NI code are in the GROUP BY, so each distinct status yields its own
        ' row.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportP14P60NINoMatch]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT     tblLUNICode.strNICode, SUM(tblPayNI.dblUP2LELEarn) AS SumOfdblUP2LELEarn, SUM(tblPayNI.dblUAP2UEL) AS SumOfdblUAP2UELEarn, 
                      SUM(tblPayNI.dblNIEE) AS SumOfdblNIEE, SUM(tblPayNI.dblNIER) AS SumOfdblNIER, tblCompany.lngPKCompany, tblPay.lngFKEmployee, 
                      SUM(tblPayNI.dblNIEeRebate) AS SumOfdblNIEeRebate, SUM(tblPayNI.dblNIErRebate) AS SumOfdblNIErRebate, tblEmployee.blnQPayMode, 
                      tblLUNICode.lngPKLUNICode, tblPayNI.lngFKLUNICode, SUM(tblPayNI.dblNIEeRefund) AS SumOfdblNIEERefund, SUM(tblPayNI.dblNIErRefund) 
                      AS SumOfdblNIErRefund, PEN.STRSCONCOMP, PEN.STRSCONCOMPSUFFIX, PEN.LNGECONSCONSELECTION, SUM(tblPayNI.dblLELToSecTEarn) 
                      AS SumOfdblLELToSecTEarn, SUM(tblPayNI.dblSecTToPriTEarn) AS SumOfdblSecTToPriTEarn, SUM(tblPayNI.dblPriTToUAPEarn) 
                      AS SumOfdblPriTToUAPEarn,  tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation, SUM(tblPayNI.dblSecTToUAPEarn) AS SumOfdblSecTToUAPEarn, SUM(tblPayNI.dblPriTToSecTEarn) AS SumOfdblPriTToSecTEarn, 
                      SUM(tblPayNI.dblLELToPriTEarn) AS SumOfdblLELToPriTEarn, SUM(tblPayNI.dblSecT2UEL ) AS SumOfdblSecT2UEL ,SUM(tblPayNI.dblNIEarnings ) AS SumOfdblEarnings
FROM         tblCompany RIGHT OUTER JOIN
                      tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany LEFT OUTER JOIN
                      tblEmployeeBFNI ON tblEmployee.lngPKEmployee = tblEmployeeBFNI.lngFKEmployee LEFT OUTER JOIN
                      tblEmployeePensionFund ON tblEmployee.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee RIGHT OUTER JOIN
                      dbo.qryReportP14P60Pension() AS PEN RIGHT OUTER JOIN
                      tblPay ON PEN.LNGFKPAY = tblPay.lngPKPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN
                      tblPayNI LEFT OUTER JOIN
                      tblLUNICode ON tblPayNI.lngFKLUNICode = tblLUNICode.lngPKLUNICode ON tblPay.lngPKPay = tblPayNI.lngFKPay
GROUP BY tblLUNICode.strNICode, tblCompany.lngPKCompany, tblPay.lngFKEmployee, tblEmployee.blnQPayMode, tblLUNICode.lngPKLUNICode, 
                      tblPayNI.lngFKLUNICode, PEN.STRSCONCOMP, PEN.STRSCONCOMPSUFFIX, PEN.LNGECONSCONSELECTION, tblPay.lngPayStatus, 
                      LEFT(tblLUNICode.strNICode, 1),  tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation
HAVING      (tblEmployee.blnQPayMode = 1) AND (tblPay.lngPayStatus <> 4)




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Like qryReportP14P60NINoMatch but without the tblEmployeeBFNI and tblEmployeePensionFund
        ' joins. It takes MIN of the pension columns instead of grouping on them, and also
        ' excludes NI code id 0.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportP14P60NIUnion1] 
(
)
RETURNS Table
AS " &
" RETURN
SELECT     tblLUNICode.strNICode, SUM(tblPayNI.dblUP2LELEarn) AS SumOfdblUP2LELEarn,   SUM(tblPayNI.dblUAP2UEL) AS SumOfdblUAP2UELEarn,                           SUM(tblPayNI.dblNIEE) AS SumOfdblNIEE, SUM(tblPayNI.dblNIER) AS SumOfdblNIER,   tblCompany.lngPKCompany, tblPay.lngFKEmployee,                           SUM(tblPayNI.dblNIEeRebate) AS SumOfdblNIEeRebate, SUM(tblPayNI.dblNIErRebate)   AS SumOfdblNIErRebate, tblEmployee.blnQPayMode,                           tblLUNICode.lngPKLUNICode, tblPayNI.lngFKLUNICode, SUM(tblPayNI.dblNIEeRefund) AS SumOfdblNIEeRefund,   SUM(tblPayNI.dblNIErRefund)                         AS SumOfdblNIErRefund, MIN(PEN.STRSCONCOMP) AS strSCONCOMP,   MIN(PEN.STRSCONCOMPSUFFIX) AS strSCONCOMPSuffix,                           MIN(PEN.LNGECONSCONSELECTION) AS lngECONSCONSelection, SUM(tblPayNI.dblLELToSecTEarn) AS SumOfdblLELToSecTEarn,                           SUM(tblPayNI.dblSecTToPriTEarn) AS SumOfdblSecTToPriTEarn,   SUM(tblPayNI.dblPriTToUAPEarn) AS SumOfdblPriTToUAPEarn,                           tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation,   SUM(tblPayNI.dblSecTToUAPEarn) AS SumOfdblSecTToUAPEarn, SUM(tblPayNI.dblPriTToSecTEarn) AS SumOfdblPriTToSecTEarn,                           SUM(tblPayNI.dblLELToPriTEarn) AS SumOfdblLELToPriTEarn,
 SUM(tblPayNI.dblSecT2UEL ) AS SumOfdblSecT2UEL  ,SUM(tblPayNI.dblNIEarnings ) AS SumOfdblEarnings   
FROM         tblCompany RIGHT OUTER JOIN                        tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany RIGHT OUTER JOIN                        dbo.qryReportP14P60Pension() AS PEN RIGHT OUTER JOIN                        tblPay ON PEN.LNGFKPAY = tblPay.lngPKPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN                        tblPayNI LEFT OUTER JOIN                        tblLUNICode ON tblPayNI.lngFKLUNICode = tblLUNICode.lngPKLUNICode ON tblPay.lngPKPay = tblPayNI.lngFKPay  GROUP BY tblLUNICode.strNICode, tblCompany.lngPKCompany, tblPay.lngFKEmployee, tblEmployee.blnQPayMode, tblLUNICode.lngPKLUNICode,                         tblPayNI.lngFKLUNICode, LEFT(tblLUNICode.strNICode, 1), tblPay.lngPayStatus, tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment,                         tblEmployee.lngFKLocation HAVING tblEmployee.blnQPayMode = 1 AND tblPayNI.lngFKLUNICode <> 0 AND tblPay.lngPayStatus <> 4




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Pays with non-zero dblSSP and status not 4, each with a month number. For frequencies
        ' whose name ends in WEEKLY, tax week ranges map to months: 1 to 4 give '1', 5 to 9 '2',
        ' and so on up to 48 to 56 giving '12'; week 10 gives '3'. Weeks above 56 also give '1'
        ' through the inner ELSE, and weeks of 0 or below match the first branch. Other
        ' frequencies return lngTaxWM unchanged.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE function [dbo].[qryReportP14P60SSPFunc]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT     tblCompany.lngPKCompany, tblEmployee.lngPKEmployee, tblPay.dblSSP, tblLUPayFrequency.strPayFrequency, tblPay.lngPayStatus, 
                      tblPay.lngTaxWM, CASE RIGHT(tblLUPayFrequency.strPayFrequency, 6) 
                      WHEN ''WEEKLY'' THEN CASE WHEN tblPay.lngTaxWM <= 4 THEN ''1'' WHEN tblPay.lngTaxWM > 4 AND 
                      tblPay.lngTaxWM <= 9 THEN ''2'' WHEN tblPay.lngTaxWM > 9 AND tblPay.lngTaxWM <= 13 THEN ''3'' WHEN tblPay.lngTaxWM > 13 AND 
                      tblPay.lngTaxWM <= 17 THEN ''4'' WHEN tblPay.lngTaxWM > 17 AND tblPay.lngTaxWM <= 21 THEN ''5'' WHEN tblPay.lngTaxWM > 21 AND 
                      tblPay.lngTaxWM <= 26 THEN ''6'' WHEN tblPay.lngTaxWM > 26 AND tblPay.lngTaxWM <= 30 THEN ''7'' WHEN tblPay.lngTaxWM > 30 AND 
                      tblPay.lngTaxWM <= 35 THEN ''8'' WHEN tblPay.lngTaxWM > 35 AND tblPay.lngTaxWM <= 39 THEN ''9'' WHEN tblPay.lngTaxWM > 39 AND 
                      tblPay.lngTaxWM <= 43 THEN ''10'' WHEN tblPay.lngTaxWM > 43 AND tblPay.lngTaxWM <= 47 THEN ''11'' WHEN tblPay.lngTaxWM > 47 AND 
                      tblPay.lngTaxWM <= 56 THEN ''12'' ELSE ''1'' END ELSE tblPay.lngTaxWM END AS strMonthNo
FROM         tblLUPayFrequency INNER JOIN
                      tblCompany INNER JOIN
                      tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany INNER JOIN
                      tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee ON 
                      tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency 
WHERE     (tblPay.dblSSP <> 0) AND (tblPay.lngPayStatus <> 4) 





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per company sums of the end-of-year funding, recovery, compensation, allowance and levy
        ' columns. Companies without tblEOYTotal rows are absent because the join is inner.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'










CREATE FUNCTION [dbo].[qryReportP35SummaryEOYTotalsSub]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT     tblCompany.lngPKCompany, SUM(tblEOYTotal.dblTaxFunding) AS SUMOFDBLTAXFUNDING, SUM(tblEOYTotal.dblSubContractorPayments) 
                      AS SUMOFDBLSUBCONTRACTORPAYMENTS, SUM(tblEOYTotal.dblSAPSMPSPPSSPFunding) AS SUMOFDBLSAPSMPSPPSSPFUNDING, 
                      SUM(tblEOYTotal.dblTaxCreditFunding) AS SUMOFDBLTAXCREDITFUNDING, SUM(tblEOYTotal.dblIRPayments) AS SUMOFDBLIRPAYMENTS, 
                      SUM(tblEOYTotal.dblCISDeductions) AS SUMOFDBLCISDEDUCTIONS, SUM(tblEOYTotal.dblIncentive) AS SUMOFDBLINCENTIVE, 
                      SUM(tblEOYTotal.dblSSPRecovery) AS SUMOFDBLSSPRECOVERY, SUM(tblEOYTotal.dblSMPRecovery) AS SUMOFDBLSMPRECOVERY, 
                      SUM(tblEOYTotal.dblSMPNIComp) AS SUMOFDBLSMPNICOMP, SUM(tblEOYTotal.dblSAPRecovery) AS SUMOFDBLSAPRECOVERY, 
                      SUM(tblEOYTotal.dblSAPNIComp) AS SUMOFDBLSAPNICOMP, SUM(tblEOYTotal.dblOSPPCompensation) AS SUMOFOSPPCompensation, 
                      SUM(tblEOYTotal.dblOSPPRecovery) AS SUMOFOSPPRecovery, SUM(tblEOYTotal.dblASPPCompensation) AS SUMOFASPPCompensation, 
                      SUM(tblEOYTotal.dblASPPRecovery) AS SUMOFASPPRecovery,SUM(tblEOYTotal.dblEmploymentAllowance) AS SUMOFEmploymentAllowance, 
                      SUM(tblEOYTotal.dblShPPRecovery) AS SUMOFDBLSHPPRECOVERY, SUM(tblEOYTotal.dblShPPCompensation) AS SUMOFDBLSHPPNICOMP ,
					   SUM(tblEOYTotal.dblApprenticeLevyPaid) AS SUMOFdblApprenticeLevyPaid, SUM(tblEOYTotal.dblApprenticeLevyCredit) AS SUMOFdblApprenticeLevyCredit
FROM         tblCompany INNER JOIN
                      tblEOYTotal ON tblCompany.lngPKCompany = tblEOYTotal.lngFKCompany
GROUP BY tblCompany.lngPKCompany'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per company and current tax code, totals NI from qryReportPayNISum, created earlier,
        ' plus tax, student loan and tax credits from tblPay. It covers pays in status 3 and
        ' employees with BLNQPAYMODE 1. MIN picks the lowest-sorting tax year string among the
        ' grouped pays.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportP35SummaryPaySub]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT  Sum(PaySub.sumofdblNITotal) AS dblNITotal, Sum(PaySub.sumofdblNIEERebate) AS dblNIEeRebate, Sum(PaySub.sumofdblNIErRebate) AS dblNIErRebate, Sum(PaySub.sumofdblNIEERefund) AS dblNIEeRefund, Sum(PaySub.sumofdblNIERRefund) AS dblNIErRefund, SUM(TBLPAY.DBLTAX) AS SUMOFDBLTAX, 
TBLCOMPANY.LNGPKCOMPANY, SUM(TBLPAY.DBLSLOANDEDN) AS SUMOFDBLSLOANDEDN, 
SUM(TBLPAY.DBLTAXCREDITS) AS SUMOFDBLTAXCREDITS, TBLCOMPANY.STRCOMPANYNAME, MIN(TBLLUTAXYEAR.STRTAXYEAR) 
AS MINOFSTRTAXYEAR, TBLEMPLOYEE.STRCURTAXCODE
FROM tblLUTaxYear INNER JOIN ((tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = 
tblEmployee.lngFKCompany) INNER JOIN (qryReportPayNISum() as PaySub INNER JOIN 
tblPay ON PaySub.lngFKPay = tblPay.lngPKPay) ON tblEmployee.lngPKEmployee = 
tblPay.lngFKEmployee) ON tblLUTaxYear.lngPKLUTaxYear = tblPay.lngFKLUTaxYear
WHERE (((TBLPAY.LNGPAYSTATUS)=3) AND ((TBLEMPLOYEE.BLNQPAYMODE)=1))
GROUP BY TBLCOMPANY.LNGPKCOMPANY, TBLCOMPANY.STRCOMPANYNAME, TBLEMPLOYEE.STRCURTAXCODE




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Tax code and blnCumulativeTaxBasis of every pay not marked final.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE function [dbo].[qryReportP45LastTaxCode]
-- Parameters listed below
(
)
RETURNS TABLE 
AS

                    " &
" RETURN
Select tblPay.lngPKPay, tblPay.strTaxCode,tblPay.blnCumulativeTaxBasis
from TblPay where tblPay.blnFinalPayment =0 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Takes each employee's latest non-final pay from qryReportP45LatestPKPay, adding its P45
        ' gross and tax and its tax code from qryReportP45LastTaxCode; both functions must exist
        ' first. Each group holds that single joined pay, so MIN returns the pay's own values.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportP45LatestPayDetails]
-- Parameters listed below
(
)
RETURNS TABLE 
AS

                    " &
" RETURN
SELECT     PK.LNGPKEMPLOYEE, PK.MAXOFLNGPKPAY, MIN(tblPay.dblP45GP) AS FirstOfdblP45GP, MIN(tblPay.dblP45Tax) AS FirstOfdblP45Tax, 
                      qryReportP45LastTaxCode_1.strTaxCode,qryReportP45LastTaxCode_1.blnCumulativeTaxBasis
FROM         dbo.qryReportP45LatestPKPay() AS PK INNER JOIN
                      tblPay ON PK.MAXOFLNGPKPAY = tblPay.lngPKPay INNER JOIN
                      dbo.qryReportP45LastTaxCode() AS qryReportP45LastTaxCode_1 ON tblPay.lngPKPay = qryReportP45LastTaxCode_1.lngPKPay
GROUP BY PK.LNGPKEMPLOYEE, PK.MAXOFLNGPKPAY, qryReportP45LastTaxCode_1.strTaxCode,qryReportP45LastTaxCode_1.blnCumulativeTaxBasis;






'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' TBLPERSONALREP records with their title text; the inner join drops records whose title
        ' has no lookup row.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportP45PersonalRep]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPERSONALREP.LNGPKPERSONALREP, TBLPERSONALREP.LNGFKTITLEPERSONALREP, TBLPERSONALREP.LNGFKEMPLOYEE, TBLPERSONALREP.STRPERSONALREPSURNAME, TBLPERSONALREP.STRPERSONALREPFORENAMES, TBLPERSONALREP.STRPERSONALREPADDRESS1, TBLPERSONALREP.STRPERSONALREPADDRESS2, TBLPERSONALREP.STRPERSONALREPADDRESS3, TBLPERSONALREP.STRPERSONALREPADDRESS4, TBLPERSONALREP.STRPERSONALREPPOSTCODE, TBLLUTITLE.STRTITLE
FROM TBLLUTITLE INNER JOIN TBLPERSONALREP ON TBLLUTITLE.LNGPKLUTITLE = TBLPERSONALREP.LNGFKTITLEPERSONALREP





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' An NI per-code query using the LEL-to-ET and ET-to-UEL earnings columns. It groups on
        ' pension columns from qryReportP14P60Pension and applies the same mode and status filters
        ' as qryReportP14P60NINoMatch.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






CREATE FUNCTION [dbo].[qryReportP60NINoMatch]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN

SELECT tblLUNICode.strNICode, Sum(tblPayNI.dblUP2LELEarn) AS SumOfdblUP2LELEarn, 
Sum(tblPayNI.dblLEL2ETEarn) AS SumOfdblLEL2ETEarn, Sum(tblPayNI.dblET2UELEarn) AS 
SumOfdblET2UELEarn, Sum(tblPayNI.dblNIEE) AS SumOfdblNIEE, Sum(tblPayNI.dblNIER) AS 
SumOfdblNIER, tblCompany.lngPKCompany, tblPay.lngFKEmployee, Sum(tblPayNI.dblNIEeRebate)
 AS SumOfdblNIEeRebate, Sum(tblPayNI.dblNIErRebate) AS SumOfdblNIErRebate, 
tblEmployee.blnQPayMode, tblLUNICode.lngPKLUNICode, tblPayNI.lngFKLUNICode, 
Sum(tblPayNI.dblNIEERefund) AS SumOfdblNIEERefund, Sum(tblPayNI.dblNIErRefund) 
AS SumOfdblNIErRefund, PEN.strSCONCOMP, 
PEN.strSCONCOMPSuffix, PEN.lngECONSCONSelection,  tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation
FROM ((((tblCompany RIGHT JOIN tblEmployee ON tblCompany.lngPKCompany = 
tblEmployee.lngFKCompany) LEFT JOIN tblEmployeeBFNI ON tblEmployee.lngPKEmployee = 
tblEmployeeBFNI.lngFKEmployee) LEFT JOIN tblEmployeePensionFund ON 
tblEmployee.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee) RIGHT JOIN 
(qryReportP14P60Pension() as PEN RIGHT JOIN tblPay ON PEN.lngFKPay = 
tblPay.lngPKPay) ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) INNER JOIN 
(tblPayNI LEFT JOIN tblLUNICode ON tblPayNI.lngFKLUNICode = tblLUNICode.lngPKLUNICode) 
ON tblPay.lngPKPay = tblPayNI.lngFKPay
GROUP BY tblLUNICode.strNICode, tblCompany.lngPKCompany, tblPay.lngFKEmployee, 
tblEmployee.blnQPayMode, tblLUNICode.lngPKLUNICode, tblPayNI.lngFKLUNICode, 
PEN.strSCONCOMP, PEN.strSCONCOMPSuffix, 
PEN.lngECONSCONSelection, tblPay.lngPayStatus, 
Left([strNICode],1),  tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation
HAVING (((tblEmployee.blnQPayMode)=1) AND ((tblPay.lngPayStatus)<>4));




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' The matching union-style query for the same columns. Status 4 is filtered before
        ' grouping, and the HAVING keeps blnQPayMode 1 and NI code ids other than 0.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






CREATE FUNCTION [dbo].[qryReportP60NIUNION1] 
(
)
RETURNS Table
AS

                     " &
" RETURN
SELECT tblLUNICode.strNICode, Sum(tblPayNI.dblUP2LELEarn) AS SumOfdblUP2LELEarn,   Sum(tblPayNI.dblLEL2ETEarn) AS SumOfdblLEL2ETEarn, Sum(tblPayNI.dblET2UELEarn) AS SumOfdblET2UELEarn,  Sum(tblPayNI.dblNIEE) AS SumOfdblNIEE, Sum(tblPayNI.dblNIER) AS SumOfdblNIER, tblCompany.lngPKCompany,   tblPay.lngFKEmployee, Sum(tblPayNI.dblNIEeRebate) AS SumOfdblNIEeRebate,   Sum(tblPayNI.dblNIErRebate) AS SumOfdblNIErRebate, tblEmployee.blnQPayMode, tblLUNICode.lngPKLUNICode,   tblPayNI.lngFKLUNICode, Sum(tblPayNI.dblNIEeRefund) AS SumOfdblNIEeRefund, Sum(tblPayNI.dblNIErRefund)   AS SumOfdblNIErRefund, min(PEN.strSCONCOMP) AS strSCONCOMP,   min(PEN.strSCONCOMPSuffix) AS strSCONCOMPSuffix, min(PEN.lngECONSCONSelection)   AS lngECONSCONSelection  ,  tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation
FROM ((tblCompany RIGHT JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany)   RIGHT JOIN (qryReportP14P60Pension() as PEN RIGHT JOIN tblPay ON PEN.lngFKPay = tblPay.lngPKPay) ON   tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) INNER JOIN (tblPayNI LEFT 
JOIN tblLUNICode ON   tblPayNI.lngFKLUNICode = tblLUNICode.lngPKLUNICode) ON tblPay.lngPKPay = tblPayNI.lngFKPay  WHERE (((tblPay.lngPayStatus)<>4))  
GROUP BY tblLUNICode.strNICode, tblCompany.lngPKCompany, tblPay.lngFKEmployee, tblEmployee.blnQPayMode,   tblLUNICode.lngPKLUNICode, tblPayNI.lngFKLUNICode, Left([strNICode],1),  tblEmployee.lngFKDivision, tblEmployee.lngFKDepartment, tblEmployee.lngFKLocation
HAVING tblEmployee.blnQPayMode = 1 AND tblPayNI.lngFKLUNICode <> 0




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same body as qryReportP14P60Pension: per pay, the MIN of each column across its funds.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportP60Pension]

(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT MIN(TBLPENSIONFUND.STRSCONCOMP) AS STRSCONCOMP, MIN(TBLPENSIONFUND.STRSCONCOMPSUFFIX) AS 
STRSCONCOMPSUFFIX, MIN(TBLPENSIONFUND.LNGECONSCONSELECTION) AS LNGECONSCONSELECTION, 
TBLPAYPENSIONFUND.LNGFKPAY
FROM TBLPENSIONFUND INNER JOIN TBLPAYPENSIONFUND ON TBLPENSIONFUND.LNGPKPENSIONFUND = 
TBLPAYPENSIONFUND.LNGFKPENSIONFUND
GROUP BY TBLPAYPENSIONFUND.LNGFKPAY







'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay total of cash equivalents from general, car and loan benefit rows, each NULL
        ' counted as 0.00. Because the query starts from tblPay with outer joins, every pay
        ' appears. For example, a benefit of 100 and a car benefit of 200 with no loan give 300.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



















create FUNCTION [dbo].[qryReportPayBIKSum]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN
SELECT        SUM(ISNULL(tblPayBenefitInKind.dblCashEquivalent, CAST(0.00 AS decimal(10, 2)))) + SUM(ISNULL(tblPayCarBenefitInKind.dblCashEquivalent, 
                         CAST(0.00 AS decimal(10, 2)))) + SUM(ISNULL(tblPayLoanBenefitInKind.dblCashEquivalentOfLoan, CAST(0.00 AS decimal(10, 2)))) AS SumOfdblCashEquivalent, 
                         tblPay.lngPKPay
FROM            tblPayBenefitInKind RIGHT OUTER JOIN
                         tblPay LEFT OUTER JOIN
                         tblPayCarBenefitInKind ON tblPay.lngPKPay = tblPayCarBenefitInKind.lngFKPay LEFT OUTER JOIN
                         tblPayLoanBenefitInKind ON tblPay.lngPKPay = tblPayLoanBenefitInKind.lngFKPay ON tblPayBenefitInKind.lngFKPay = tblPay.lngPKPay
GROUP BY tblPay.lngPKPay




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Totals per pay for lines with BLNADDITION 1 and BLNTAX 1. Grouping includes BLNGROSSUP,
        ' so a pay can get two rows: grossed-up lines summed from DBLGROSSEDUPAMOUNT, and the rest
        ' from DBLAMOUNT. qryReportPaymentSummaryA then adds these together; 120 grossed-up and 50
        ' plain give 170.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPaymentSummary1ASUB]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION, TBLADDITIONDEDUCTION.BLNTAX,
CASE TBLADDITIONDEDUCTION.BLNGROSSUP 
	WHEN 1 THEN SUM(TBLPAYADDITIONDEDUCTION.DBLGROSSEDUPAMOUNT)
	ELSE SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT)
END as DBLADDITIONTAX
FROM TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION = 
TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION, TBLADDITIONDEDUCTION.BLNTAX,TBLADDITIONDEDUCTION.BLNGROSSUP
HAVING (((TBLADDITIONDEDUCTION.BLNADDITION)=1) AND ((TBLADDITIONDEDUCTION.BLNTAX)=1)) 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same gross-up split as qryReportPaymentSummary1ASUB, for addition lines with BLNTAX 0.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'























CREATE FUNCTION [dbo].[qryReportPaymentSummary1BSUB]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION, TBLADDITIONDEDUCTION.BLNTAX, DBLNOTAXADDITION = CASE TBLADDITIONDEDUCTION.BLNGROSSUP 
	WHEN 1 THEN SUM(TBLPAYADDITIONDEDUCTION.DBLGROSSEDUPAMOUNT)
	ELSE SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT)
END
FROM TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION = TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION, TBLADDITIONDEDUCTION.BLNTAX,TBLADDITIONDEDUCTION.BLNGROSSUP
HAVING (((TBLADDITIONDEDUCTION.BLNADDITION)=1) AND ((TBLADDITIONDEDUCTION.BLNTAX)=0))




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Deduction lines with BLNTAX 0, summed per pay; deductions have no gross-up split.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPaymentSummary1CSUB]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION, TBLADDITIONDEDUCTION.BLNTAX, SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT) AS DBLDEDUCTIONTAX
FROM TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION = TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION, TBLADDITIONDEDUCTION.BLNTAX
HAVING (((TBLADDITIONDEDUCTION.BLNADDITION)=0) AND ((TBLADDITIONDEDUCTION.BLNTAX)=0))




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Deduction lines with BLNTAX 1, summed per pay.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPaymentSummary1DSUB]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION, TBLADDITIONDEDUCTION.BLNTAX, SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT) AS DBLNOTAXDEDUCTION
FROM TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION = TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNADDITION, TBLADDITIONDEDUCTION.BLNTAX
HAVING (((TBLADDITIONDEDUCTION.BLNADDITION)=0) AND ((TBLADDITIONDEDUCTION.BLNTAX)=1))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Adds the one or two rows per pay from qryReportPaymentSummary1ASUB into a single total.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPaymentSummaryA]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT     LNGFKPAY, BLNADDITION, BLNTAX, sum(DBLADDITIONTAX) as DBLADDITIONTAX
FROM         dbo.qryReportPaymentSummary1ASUB() AS qryReportPaymentSummaryASUB_1
group by LNGFKPAY, BLNADDITION, BLNTAX
having BLNADDITION=1 and BLNTAX=1 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Produces a single total per pay from qryReportPaymentSummary1BSUB.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPaymentSummaryB]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT     LNGFKPAY, BLNADDITION, BLNTAX, sum(DBLNOTAXADDITION) as DBLNOTAXADDITION
FROM         dbo.qryReportPaymentSummary1BSUB() AS qryReportPaymentSummaryBSUB_1
group by LNGFKPAY, BLNADDITION, BLNTAX
having BLNADDITION=1 and BLNTAX=0 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Re-aggregates qryReportPaymentSummary1CSUB per pay. That source already has one row per
        ' pay, so the totals are unchanged.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPaymentSummaryC]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT     LNGFKPAY, BLNADDITION, BLNTAX, sum(DBLDEDUCTIONTAX) as DBLDEDUCTIONTAX
FROM         dbo.qryReportPaymentSummary1CSUB() AS qryReportPaymentSummaryCSUB_1
group by LNGFKPAY, BLNADDITION, BLNTAX
having BLNADDITION=0 and BLNTAX=0 





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Re-aggregates qryReportPaymentSummary1DSUB per pay in the same way.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPaymentSummaryD]
(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT     LNGFKPAY, BLNADDITION, BLNTAX, sum(DBLNOTAXDEDUCTION) as DBLNOTAXDEDUCTION
FROM         dbo.qryReportPaymentSummary1DSUB() AS qryReportPaymentSummaryDSUB_1
group by LNGFKPAY, BLNADDITION, BLNTAX
having BLNADDITION=0 and BLNTAX=1 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay total of tblPayAEO amounts, returned as dblAEOAmount; the same figure as
        ' qryReportMacProSumAEO under a different column name.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE function [dbo].[qryReportPaymentSummarySumAEO]
 
(
)
RETURNS TABLE 
AS " &
" return


                     SELECT sum(dblAmount) as dblAEOAmount,lngFKPay
FROM tblPayAEO
group by tblPayAEO.lngFKPay




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest pay id per employee among pays not in status 4, read straight from tblPay
        ' without the employee join used in similar functions.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















Create FUNCTION  [dbo].[qryReportPayRatesMaxPay]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT Max(tblPay.lngPKPay) AS MaxOflngPKPay, tblPay.lngFKEmployee
FROM tblPay
WHERE (((tblPay.lngPayStatus)<>4))
GROUP BY tblPay.lngFKEmployee;




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Latest end period of successful ('S') FPS log rows per company and frequency, limited to
        ' rows with department, division and location 0 and employee -1. Each frequency column
        ' holds that maximum when the name matches and '' otherwise. CASE converts '' to the type
        ' of the MAX branch, which for an integer column is 0. A monthly row with maximum 7 gives
        ' lngFPSMONTHLY 7 and 0 in the other columns.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportPayrollStatusFPS]
-- Parameters listed below
(
)
RETURNS TABLE 
AS
                     " &
" RETURN

SELECT     tblRTILog.lngFKCompany, MAX(tblRTILog.lngEndPeriod) AS lngMAXEndPeriod, tblRTILog.lngFKLUPayFrequency, 
                      tblLUPayFrequency.strPayFrequency,
CASE TBLLUPAYFREQUENCY.STRPAYFREQUENCY WHEN ''MONTHLY'' THEN MAX(tblRTILog.lngEndPeriod) ELSE '''' END AS lngFPSMONTHLY,
 CASE TBLLUPAYFREQUENCY.STRPAYFREQUENCY WHEN ''WEEKLY'' THEN MAX(tblRTILog.lngEndPeriod) ELSE '''' END AS lngFPSWEEKLY, 
CASE TBLLUPAYFREQUENCY.STRPAYFREQUENCY WHEN ''2-WEEKLY'' THEN MAX(tblRTILog.lngEndPeriod) ELSE '''' END AS lngFPSTWOWEEKLY, 
CASE TBLLUPAYFREQUENCY.STRPAYFREQUENCY WHEN ''4-WEEKLY'' THEN MAX(tblRTILog.lngEndPeriod) ELSE '''' END AS lngFPSFOURWEEKLY,
CASE TBLLUPAYFREQUENCY.STRPAYFREQUENCY WHEN ''Quarterly'' THEN MAX(tblRTILog.lngEndPeriod) ELSE '''' END AS lngFPSQUARTERLY,
CASE TBLLUPAYFREQUENCY.STRPAYFREQUENCY WHEN ''Half-Yearly'' THEN MAX(tblRTILog.lngEndPeriod) ELSE '''' END AS lngFPSHALFYEARLY,
CASE TBLLUPAYFREQUENCY.STRPAYFREQUENCY WHEN ''Annual'' THEN MAX(tblRTILog.lngEndPeriod) ELSE '''' END AS lngFPSANNUAL
FROM         tblRTILog LEFT OUTER JOIN
                      tblLUPayFrequency ON tblRTILog.lngFKLUPayFrequency = tblLUPayFrequency.lngPKLUPayFrequency
WHERE     (tblRTILog.lngFKDepartment = 0) AND (tblRTILog.lngFKDivision = 0) AND (tblRTILog.lngFKLocation = 0) AND (tblRTILog.lngFKEmployee = - 1) AND 
                      (tblRTILog.strRTIMessageType = ''FPS'') AND (tblRTILog.strStatus = ''S'')
GROUP BY tblRTILog.lngFKCompany, tblRTILog.lngFKLUPayFrequency, tblLUPayFrequency.strPayFrequency





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Collapses qryReportPayrollStatusFPS to one row per company. MAX per column picks the
        ' non-zero value from the row of the matching frequency, so monthly 7 and weekly 30 in
        ' separate rows become one row holding both.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportPayrollStatusSub]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN
SELECT lngfkcompany, max(lngFPSMONTHLY) as lngFPSMonthly,  max(lngFPSWEEKLY) as lngFPSWeekly, 
max(lngFPSTWOWEEKLY) as lngFPSTwoWeekly, max(lngFPSFOURWEEKLY) as lngFPSFourWeekly,
 max(lngFPSQUARTERLY) as lngFPSQUARTERLY, max(lngFPSHALFYEARLY) as lngFPSHALFYEARLY
, max(lngFPSANNUAL) as lngFPSANNUAL
from qryReportPayrollStatusFPS()
Group BY lngfkcompany




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Addition totals per pay, split by BLNGROSSUP as in the payment summary: grossed-up lines
        ' use DBLGROSSEDUPAMOUNT, and others use DBLAMOUNT.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportPayrollSummary1ASUB]
-- Parameters listed below

(
)
RETURNS TABLE 
AS

                    " &
" RETURN
SELECT tblPayAdditionDeduction.lngFKPay, tblAdditionDeduction.blnAddition, 
CASE TBLADDITIONDEDUCTION.BLNGROSSUP 
	WHEN 1 THEN SUM(TBLPAYADDITIONDEDUCTION.DBLGROSSEDUPAMOUNT)
	ELSE SUM(TBLPAYADDITIONDEDUCTION.DBLAMOUNT)
END as dblAdditions
FROM tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction
GROUP BY tblPayAdditionDeduction.lngFKPay, tblAdditionDeduction.blnAddition,TBLADDITIONDEDUCTION.BLNGROSSUP
HAVING tblAdditionDeduction.blnAddition=1




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Deduction totals per pay.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPayrollSummary1BSUB]
-- Parameters listed below

(
)
RETURNS TABLE 
AS


                    " &
" RETURN
SELECT tblPayAdditionDeduction.lngFKPay, tblAdditionDeduction.blnAddition, 
Sum(tblPayAdditionDeduction.dblAmount) AS dblDeductions
FROM tblAdditionDeduction INNER JOIN tblPayAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction
GROUP BY tblPayAdditionDeduction.lngFKPay, tblAdditionDeduction.blnAddition
HAVING tblAdditionDeduction.blnAddition=0




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Merges the gross-up split rows of qryReportPayrollSummary1ASUB into one addition total
        ' per pay.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPayrollSummaryA]
(
)
RETURNS TABLE 
AS



                    " &
" RETURN
SELECT     LNGFKPAY, BLNADDITION, sum(dblAdditions) as dblAdditions
FROM         dbo.qryReportPayrollSummary1ASUB() AS qryReportPayrollSummary1ASUB_1
group by LNGFKPAY, BLNADDITION
having BLNADDITION=1 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Produces one deduction total per pay from qryReportPayrollSummary1BSUB.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPayrollSummaryB]
(
)
RETURNS TABLE 
AS



                    " &
" RETURN
SELECT     LNGFKPAY, BLNADDITION, sum(dblDeductions) as dblDeductions
FROM         dbo.qryReportPayrollSummary1BSUB() AS qryReportPayrollSummary1BSUB_1
group by LNGFKPAY, BLNADDITION
having BLNADDITION=0 




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Sums dblMPEE per employee and status over all pays that have pension rows, excluding
        ' status 4. An employee with pays in two statuses gets two rows.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















create FUNCTION [dbo].[qryReportPayslipFanfoldPension]
(
)
RETURNS TABLE 
AS

                    " &
" RETURN
SELECT     tblPay.lngFKEmployee, sum(tblPayPensionFund.dblMPEE) as SUMMPEE,tblPay.lngPaystatus
FROM         tblPay INNER JOIN
                      tblPayPensionFund ON tblPay.lngPKPay = tblPayPensionFund.lngFKPay
group by tblPay.lngFKEmployee,tblPay.lngPaystatus
HAVING tblPay.lngPaystatus <> 4




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Sums dblSSPDue from tblPaySick per employee and status, excluding status 4.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















create FUNCTION [dbo].[qryReportPayslipFanfoldSSP]
(
)
RETURNS TABLE 
AS

                    " &
" RETURN
SELECT     tblPay.lngFKEmployee, sum(tblPaySick.dblSSPDue) as SUMSSP,tblPay.lngPaystatus
FROM         tblPay INNER JOIN
                      tblPaySick ON tblPay.lngPKPay = tblPaySick.lngFKPay
group by tblPay.lngFKEmployee,tblPay.lngPaystatus
HAVING tblPay.lngPaystatus <> 4




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay sums of holiday taken and holiday pay credit columns. Unlike qryReportIRRemHol,
        ' NULLs are not replaced here.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportPayslipHoliday]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT TBLPAYHOLIDAY.LNGFKPAY, SUM(TBLPAYHOLIDAY.DBLBFHOLIDAYPAYCREDITSTAKEN) AS SUMOFDBLBFHOLIDAYPAYCREDITSTAKEN, SUM(TBLPAYHOLIDAY.DBLBFHOLIDAYPAYCREDITSACCRUED) AS SUMOFDBLBFHOLIDAYPAYCREDITSACCRUED, SUM(TBLPAYHOLIDAY.DBLHOLIDAYPAYCREDITSACCRUEDTHISPERIOD) AS SUMOFDBLHOLIDAYPAYCREDITSACCRUEDTHISPERIOD, SUM(TBLPAYHOLIDAY.DBLHOLIDAYTAKEN) AS SUMOFDBLHOLIDAYTAKEN, SUM(TBLPAYHOLIDAY.DBLHOLIDAYPAYCREDITSTAKEN) AS SUMOFDBLHOLIDAYPAYCREDITSTAKEN, SUM(TBLPAYHOLIDAY.DBLHOLIDAYCREDITSADJUSTMENT) AS SUMOFDBLHOLIDAYCREDITSADJUSTMENT, SUM(TBLPAYHOLIDAY.DBLBFHOLCREDITSADJUSTMENT) AS SUMOFDBLBFHOLCREDITSADJUSTMENT
FROM TBLPAYHOLIDAY
GROUP BY TBLPAYHOLIDAY.LNGFKPAY




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay NI totals. Both earnings figures have the employer refund subtracted, so current
        ' earnings of 500 with a refund of 20 give 480. MIN stands in for a first value of
        ' STRNIREFUNDNICODE.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


























CREATE FUNCTION [dbo].[qryReportPayslipNI]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT TBLPAYNI.LNGFKPAY, SUM(TBLPAYNI.DBLBFNIEE) AS SUMOFDBLBFNIEE, SUM(TBLPAYNI.DBLBFNIEARNINGS)- SUM(TBLPAYNI.DBLBFNIERREFUND) AS SUMOFDBLBFNIEARNINGS, SUM(TBLPAYNI.DBLBFNIER) AS SUMOFDBLBFNIER, SUM(TBLPAYNI.DBLNIEARNINGS) - SUM(TBLPAYNI.DBLNIERREFUND) AS SUMOFDBLNIEARNINGS, SUM(TBLPAYNI.DBLBFNIEEREBATE) AS SUMOFDBLBFNIEEREBATE, SUM(TBLPAYNI.DBLBFNIERREBATE) AS SUMOFDBLBFNIERREBATE, SUM(TBLPAYNI.DBLNIEEREBATE) AS SUMOFDBLNIEEREBATE, SUM(TBLPAYNI.DBLNIERREBATE) AS SUMOFDBLNIERREBATE, SUM(TBLPAYNI.DBLNIEEREFUND) AS SUMOFDBLNIEEREFUND, SUM(TBLPAYNI.DBLNIERREFUND) AS SUMOFDBLNIERREFUND, SUM(TBLPAYNI.DBLBFNIEEREFUND) AS SUMOFDBLBFNIEEREFUND, SUM(TBLPAYNI.DBLBFNIERREFUND) AS SUMOFDBLBFNIERREFUND, MIN(TBLPAYNI.STRNIREFUNDNICODE) AS FIRSTOFSTRNIREFUNDNICODE, SUM(TBLPAYNI.DBLNIEE) AS SUMOFDBLNIEE, SUM(TBLPAYNI.DBLNIER) AS SUMOFDBLNIER, sum(dblNIGrs) as SUMNIGrs 
FROM TBLPAYNI
GROUP BY TBLPAYNI.LNGFKPAY










'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per pay totals of DBLMPEE and DBLMPER.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'























 
CREATE FUNCTION [dbo].[qryReportPayslipPensionSub]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAYPENSIONFUND.LNGFKPAY, SUM(TBLPAYPENSIONFUND.DBLMPEE) AS SUMOFDBLMPEE, SUM(TBLPAYPENSIONFUND.DBLMPER) AS SUMOFDBLMPER
FROM TBLPAYPENSIONFUND
GROUP BY TBLPAYPENSIONFUND.LNGFKPAY







'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest non-status-4 pay id per employee among pays with at least one pension row, since
        ' the inner join to TBLPAYPENSIONFUND drops pays without one. A pay with two pension rows
        ' joins twice, which does not change the MAX.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportPensionYTDMaxPayWM]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLEMPLOYEE.LNGPKEMPLOYEE, MAX(TBLPAY.LNGPKPAY) AS MAXOFLNGPKPAY
FROM (TBLEMPLOYEE INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE = TBLPAY.LNGFKEMPLOYEE) INNER JOIN TBLPAYPENSIONFUND ON TBLPAY.LNGPKPAY = TBLPAYPENSIONFUND.LNGFKPAY
WHERE (((TBLPAY.LNGPAYSTATUS)<>4))
GROUP BY TBLEMPLOYEE.LNGPKEMPLOYEE





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Tax period and frequency of the pay chosen by qryReportPensionYTDMaxPayWM.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportPensionYTDPay]
-- Parameters listed below
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT MAXPAY.lngPKEmployee, tblPay.lngPayWM, tblPay.lngFKLUPayFrequency
FROM qryReportPensionYTDMaxPayWM() AS MAXPAY INNER JOIN tblPay ON MAXPAY.MaxOflngPKPay = tblPay.lngPKPay
GROUP BY MAXPAY.lngPKEmployee, tblPay.lngPayWM, tblPay.lngFKLUPayFrequency;





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' For employees with BLNQPAYMODE 1, total gross pay and the largest DBLP45GP over pays not
        ' in status 4.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



















CREATE FUNCTION [dbo].[qryReportPressureSealPayslipGP]
 
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT TBLPAY.LNGFKEMPLOYEE, SUM(TBLPAY.DBLGROSSPAY) AS SUMOFDBLGROSSPAY, max(TBLPAY.DBLP45GP) AS FIRSTOFDBLP45GP
FROM (TBLCOMPANY INNER JOIN TBLEMPLOYEE ON TBLCOMPANY.LNGPKCOMPANY=TBLEMPLOYEE.LNGFKCOMPANY) INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE=TBLPAY.LNGFKEMPLOYEE
WHERE (((TBLEMPLOYEE.BLNQPAYMODE)=1) AND ((TBLPAY.LNGPAYSTATUS)<>4))
GROUP BY TBLPAY.LNGFKEMPLOYEE




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' For Weekly, 2-weekly and 4-weekly frequencies, maps lngPayWM to a month: 1 to 4 give 1,
        ' 5 to 8 give 2, 9 to 13 give 3, and so on up to 48 to 56 giving 12. For example, period
        ' 27 gives 7. Other frequencies, and periods outside 1 to 56, keep lngPayWM unchanged.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryReportQuarterlyWeekToMonth]
(
)
RETURNS TABLE 
AS
                      " &
" RETURN

SELECT    tblLUPayFrequency.strPayFrequency,  tblPay.lngPKPay,tblPay.lngPayWM, tblLUPayFrequency.lngPKLUPayFrequency, CASE WHEN tblPay.lngPayWM BETWEEN 1 AND 4 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 1 WHEN lngPayWM BETWEEN 5 AND 8 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 2 WHEN lngPayWM BETWEEN 9 AND 13 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 3 WHEN lngPayWM BETWEEN 14 AND 17 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 4 WHEN lngPayWM BETWEEN 18 AND 21 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 5 WHEN lngPayWM BETWEEN 22 AND 26 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 6 WHEN lngPayWM BETWEEN 27 AND 30 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 7 WHEN lngPayWM BETWEEN 31 AND 35 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 8 WHEN lngPayWM BETWEEN 36 AND 39 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 9 WHEN lngPayWM BETWEEN 40 AND 43 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 10 WHEN lngPayWM BETWEEN 44 AND 47 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 11 WHEN lngPayWM BETWEEN 48 AND 56 AND 
                      (tblLUPayFrequency.strPayFrequency = ''Weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''2-weekly'' OR
                      tblLUPayFrequency.strPayFrequency = ''4-weekly'') THEN 12 ELSE lngPayWM END AS lngEoyTotalsMonth
FROM         tblPay INNER JOIN
                      tblLUPayFrequency ON tblPay.lngFKLUPayFrequency = tblLUPayFrequency.lngPKLUPayFrequency




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Companies whose blnClosed compares equal to the string 'False', which converts to 0 when
        ' the column is a bit.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportRTIDecStatusCompaniesSub]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT lngPKCompany, strCompanyName, tblCompany.blnClosed 
FROM tblCompany WHERE tblCompany.blnClosed = ''False''




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest RTI log id per company among rows where declarations are marked submitted.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportRTIDecStatusSub]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN



SELECT        MAX(lngPKRTILog)AS lngPKRTILog, lngFKCompany As lngFKCompany
FROM            tblRTILog
WHERE blnDeclarationsSubmitted = ''True''
GROUP BY lngFKCompany 












'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Joins the latest declaration row per company from qryReportRTIDecStatusSub and keeps it
        ' only if its status is 'S'. A company whose latest such row has another status is absent,
        ' rather than falling back to an earlier row.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'


CREATE FUNCTION [dbo].[qryReportRTIDecStatusSuccessfulSub]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT  tblRTILog.lngFKCompany, tblRTILog.blnDeclarationsSubmitted, tblRTILog.strRTIMessageType, tblRTILog.lngStartPeriod, tblRTILog.lngEndPeriod, tblRTILog.dtmDateSubmitted, tblRTILog.strRTICorrelationID
FROM   dbo.qryReportRTIDecStatusSub() AS qryReportRTIDecStatusSub_1 INNER JOIN
                         tblRTILog ON qryReportRTIDecStatusSub_1.lngPKRTILog = tblRTILog.lngPKRTILog
WHERE tblRTILog.strStatus = ''S''




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Employment allowance summed per company over months within the range held in
        ' tblConfiguration, bounds included; with start 1 and end 3, months 1, 2 and 3 count. The
        ' CROSS JOIN attaches the configuration values to every row so the WHERE can compare
        ' against them.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportSSRSEOYTotal]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN

SELECT        SUM(tblEOYTotal.dblEmploymentAllowance) AS dblSUMEmploymentAllowance, tblEOYTotal.lngFKCompany
FROM            tblEOYTotal CROSS JOIN
                         tblConfiguration
WHERE        (tblEOYTotal.lngMonthNumber >= tblConfiguration.lngSSRSStartWM) AND (tblEOYTotal.lngMonthNumber <= tblConfiguration.lngSSRSEndWM)
GROUP BY tblEOYTotal.lngFKCompany




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per-employee total of dblUKlessForiegnTaxDeduction over flagged pays not in status 4.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

create FUNCTION [dbo].[qryReportSSRSP60ForeignTax]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN

                     select sum(dblUKlessForiegnTaxDeduction) as dblP60ForeignTax, lngFKEmployee FROM TBLPAY
WHERE tblPay.blnForiegnTaxDeduction = 1 and tblpay.lngPaystatus <> 4 
Group by lngFKEmployee





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per-employee total of dbltax over pays with blnForiegnTaxDeduction 0 and status not 4;
        ' the counterpart of qryReportSSRSP60ForeignTax.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

create FUNCTION [dbo].[qryReportSSRSP60Tax]
(
)
RETURNS TABLE 
AS
                     " &
" RETURN


                     select sum(dbltax)  as dblP60Tax, lngFKEmployee FROM TBLPAY
WHERE tblPay.blnForiegnTaxDeduction = 0 and tblpay.lngPaystatus <> 4 
Group by lngFKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same query as qryReportFuncBACSList, under another name.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qryReportSubBACSList]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNBACSDEDUCTION, STRPAYPAYMENTMETHOD = ''BACS'' 
FROM TBLLUPAYMENTMETHOD INNER JOIN (TBLADDITIONDEDUCTION INNER JOIN TBLPAYADDITIONDEDUCTION ON TBLADDITIONDEDUCTION.LNGPKADDITIONDEDUCTION=TBLPAYADDITIONDEDUCTION.LNGFKADDITIONDEDUCTION) ON TBLLUPAYMENTMETHOD.LNGPKLUPAYMENTMETHOD=TBLPAYADDITIONDEDUCTION.LNGFKLUPAYMENTMETHOD
GROUP BY TBLPAYADDITIONDEDUCTION.LNGFKPAY, TBLADDITIONDEDUCTION.BLNBACSDEDUCTION
HAVING (((TBLADDITIONDEDUCTION.BLNBACSDEDUCTION)=1))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' dblTax per employee and pay, excluding flagged foreign-tax pays and status 4.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

CREATE FUNCTION [dbo].[qryReportTax]
(
)
RETURNS TABLE 
AS
                       " &
" RETURN


SELECT     SUM(dblTax) AS dblUKTax, lngFKEmployee, lngPKPay
FROM         tblPay
WHERE     (blnForiegnTaxDeduction = 0) AND (lngPayStatus <> 4)
GROUP BY lngFKEmployee, lngPKPay





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Highest non-status-4 pay id per employee; qryReportTaxNIYearToDatePay joins back to
        ' tblPay through it.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportTaxNIYearToDateMaxPayWM]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLEMPLOYEE.LNGPKEMPLOYEE, MAX(TBLPAY.LNGPKPAY) AS MAXOFLNGPKPAY
FROM TBLEMPLOYEE INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE=TBLPAY.LNGFKEMPLOYEE
WHERE (((TBLPAY.LNGPAYSTATUS)<>4))
GROUP BY TBLEMPLOYEE.LNGPKEMPLOYEE





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Tax period and frequency of the pay chosen by qryReportTaxNIYearToDateMaxPayWM, which is
        ' aliased as MAX inside the query.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportTaxNIYearToDatePay]
-- Parameters listed below
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT MAX.lngPKEmployee, tblPay.lngPayWM, tblPay.lngFKLUPayFrequency
FROM qryReportTaxNIYearToDateMaxPayWM() as MAX INNER JOIN tblPay ON MAX.MaxOflngPKPay = tblPay.lngPKPay
GROUP BY MAX.lngPKEmployee, tblPay.lngPayWM, tblPay.lngFKLUPayFrequency;





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Per-employee total of dblTax, excluding flagged foreign-tax pays and status 4.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'

create FUNCTION [dbo].[qryReportTaxPaymentSummary]
(
)
RETURNS TABLE 
AS
                        " &
" RETURN


SELECT     SUM(dblTax) AS dblUKTax, lngFKEmployee
FROM         tblPay
WHERE     (blnForiegnTaxDeduction = 0) AND (lngPayStatus <> 4)
GROUP BY lngFKEmployee




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Company bank details. The RIGHT JOIN keeps each company with a bank account even when
        ' the bank lookup is missing, leaving STRBANKNAME NULL. Companies without a bank account
        ' are dropped by the inner join.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'






















CREATE FUNCTION [dbo].[qryReportTelepayA]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN
SELECT TBLCOMPANY.LNGPKCOMPANY, TBLCOMPANY.STRCOMPANYNAME, TBLLUBANK.STRBANKNAME, TBLBANKACCOUNT.STRBOBSAUTOPAYNO
FROM TBLLUBANK RIGHT JOIN (TBLBANKACCOUNT INNER JOIN TBLCOMPANY ON TBLBANKACCOUNT.LNGPKBANKACCOUNT = TBLCOMPANY.LNGFKBANKACCOUNT) ON TBLLUBANK.LNGPKLUBANK = TBLBANKACCOUNT.LNGFKLUBANK






'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Returns every tblCompany column and row unchanged.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qrySelectCompaniesAll]

(

)

RETURNS TABLE 

AS

                    " &
" RETURN

SELECT TBLCOMPANY.*

FROM TBLCOMPANY





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Counts employees per company, payroll status and frequency, excluding the statuses
        ' 'LEAVER' and 'ON-HOLD'.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'
























CREATE FUNCTION [dbo].[qrySelectCompanyModePayFreqSub]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT TBLEMPLOYEE.LNGFKCOMPANY, COUNT(TBLLUPAYFREQUENCY.STRPAYFREQUENCY) AS COUNTOFSTRPAYFREQUENCY, TBLLUPAYROLLSTATUS.STRPAYROLLSTATUS, TBLLUPAYFREQUENCY.STRPAYFREQUENCY
FROM TBLLUPAYROLLSTATUS INNER JOIN (TBLLUPAYFREQUENCY INNER JOIN TBLEMPLOYEE ON TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY=TBLEMPLOYEE.LNGFKLUPAYFREQUENCY) ON TBLLUPAYROLLSTATUS.LNGPKLUPAYROLLSTATUS=TBLEMPLOYEE.LNGFKLUPAYROLLSTATUS
GROUP BY TBLEMPLOYEE.LNGFKCOMPANY, TBLLUPAYROLLSTATUS.STRPAYROLLSTATUS, TBLLUPAYFREQUENCY.STRPAYFREQUENCY
HAVING (((TBLLUPAYROLLSTATUS.STRPAYROLLSTATUS)<>''LEAVER'' AND (TBLLUPAYROLLSTATUS.STRPAYROLLSTATUS)<>''ON-HOLD''))






'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Counts employees per company, last pay period, payroll status and frequency, with the
        ' same status exclusions. The counts show how many staff sit at each last period.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qrySelectCompanyModePayPeriodSub]
(
)
RETURNS TABLE 
AS
                    " &
" RETURN

SELECT TBLEMPLOYEE.LNGFKCOMPANY, COUNT(TBLEMPLOYEE.LNGLASTPAYWM) AS COUNTOFLNGLASTPAYWM, TBLEMPLOYEE.LNGLASTPAYWM, TBLLUPAYROLLSTATUS.STRPAYROLLSTATUS, TBLLUPAYFREQUENCY.STRPAYFREQUENCY
FROM (TBLLUPAYROLLSTATUS INNER JOIN TBLEMPLOYEE ON TBLLUPAYROLLSTATUS.LNGPKLUPAYROLLSTATUS=TBLEMPLOYEE.LNGFKLUPAYROLLSTATUS) INNER JOIN TBLLUPAYFREQUENCY ON TBLEMPLOYEE.LNGFKLUPAYFREQUENCY=TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY
GROUP BY TBLEMPLOYEE.LNGFKCOMPANY, TBLEMPLOYEE.LNGLASTPAYWM, TBLLUPAYROLLSTATUS.STRPAYROLLSTATUS, TBLLUPAYFREQUENCY.STRPAYFREQUENCY
HAVING (((TBLLUPAYROLLSTATUS.STRPAYROLLSTATUS)<>''LEAVER'' AND (TBLLUPAYROLLSTATUS.STRPAYROLLSTATUS)<>''ON-HOLD''))




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' For the company passed as @LNGFKCOMPANY, returns the highest last tax period per pay
        ' frequency among employees whose last pay status is 3 and whose blnQPayMode is 1. MIN on
        ' the frequency name returns the single name of that frequency id.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qrySelectLatestClosedTaxPeriodForAllPayFreqs]

(

@LNGFKCOMPANY int 

)

RETURNS TABLE 

AS

                    " &
" RETURN

SELECT TBLEMPLOYEE.LNGFKCOMPANY, TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY, MAX(TBLEMPLOYEE.LNGLASTTAXWM) AS MAXOFLNGLASTTAXWM, MIN(TBLLUPAYFREQUENCY.STRPAYFREQUENCY) AS FIRSTOFSTRPAYFREQUENCY, tblEmployee.blnQPayMode

FROM TBLLUPAYFREQUENCY INNER JOIN TBLEMPLOYEE ON TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY = TBLEMPLOYEE.LNGFKLUPAYFREQUENCY

WHERE (((TBLEMPLOYEE.LNGLASTPAYSTATUS)=3))

GROUP BY TBLEMPLOYEE.LNGFKCOMPANY, TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY,  tblEmployee.blnQPayMode

HAVING (((TBLEMPLOYEE.LNGFKCOMPANY)=@LNGFKCOMPANY)AND tblEmployee.blnQPayMode=1)




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' For one employee, the highest tblPayNI id per NI code across all that employee's pays.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qrySelectLatestPayNIPksForAllNICodes]

(

@LNGFKEMPLOYEE int

)

RETURNS TABLE 

AS

                    " &
" RETURN

SELECT MAX(TBLPAYNI.LNGPKPAYNI) AS MAXOFLNGPKPAYNI, TBLPAYNI.LNGFKLUNICODE

FROM TBLPAY INNER JOIN TBLPAYNI ON TBLPAY.LNGPKPAY = TBLPAYNI.LNGFKPAY

WHERE (((TBLPAY.LNGFKEMPLOYEE)=@LNGFKEMPLOYEE))

GROUP BY TBLPAYNI.LNGFKLUNICODE





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Same as qrySelectLatestClosedTaxPeriodForAllPayFreqs, but without the last-pay-status
        ' filter.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qrySelectLatestTaxPeriodForAllPayFreqs]

(

@LNGFKCOMPANY int 

)

RETURNS TABLE 

AS

                    " &
" RETURN

SELECT TBLEMPLOYEE.LNGFKCOMPANY, TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY, MAX(TBLEMPLOYEE.LNGLASTTAXWM) AS MAXOFLNGLASTTAXWM, MIN(TBLLUPAYFREQUENCY.STRPAYFREQUENCY) AS FIRSTOFSTRPAYFREQUENCY,  tblEmployee.blnQPayMode

FROM TBLLUPAYFREQUENCY INNER JOIN TBLEMPLOYEE ON TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY = TBLEMPLOYEE.LNGFKLUPAYFREQUENCY

GROUP BY TBLEMPLOYEE.LNGFKCOMPANY, TBLLUPAYFREQUENCY.LNGPKLUPAYFREQUENCY, tblEmployee.blnQPayMode

HAVING (((TBLEMPLOYEE.LNGFKCOMPANY)=@LNGFKCOMPANY)AND tblEmployee.blnQPayMode=1)




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' Permission flags of every company link held by the given user.
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'





















CREATE FUNCTION [dbo].[qrySelectUserCompanyByUser]

(

@LNGFKUSER int

)

RETURNS TABLE 

AS

                    " &
" RETURN

SELECT TBLUSERCOMPANY.LNGPKUSERCOMPANY, TBLUSERCOMPANY.LNGFKUSER, TBLUSERCOMPANY.LNGFKCOMPANY, TBLUSERCOMPANY.BLNEMPLOYEEVIEW, TBLUSERCOMPANY.BLNEMPLOYEEEDIT, TBLUSERCOMPANY.BLNEMPLOYEEBACKPROCESS, TBLUSERCOMPANY.BLNEMPLOYEEDELETE, TBLUSERCOMPANY.BLNCOMPANYVIEW, TBLUSERCOMPANY.BLNCOMPANYEDIT

FROM TBLUSERCOMPANY

WHERE (((TBLUSERCOMPANY.LNGFKUSER)=@LNGFKUSER))





'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

        ' This is a scalar function returning a bit, so its body is BEGIN RETURN ... END, which is
        ' why this statement concatenates " BEGIN" rather than " RETURN". The CASE tests LIKE
        ' patterns in order and returns 1 at the first match, else 0. Each bracket set matches one
        ' character from the listed letters or digits, and a space in a pattern must appear
        ' literally in the input. The parameter is declared VARCHAR(8).
        strsql = "BEGIN
execute dbo.sp_executesql @statement = N'



CREATE FUNCTION [dbo].[qryValidatePostCodeUK]
(
	@PostCode VARCHAR(8)
)
RETURNS BIT
AS   " &
" BEGIN
	RETURN	CASE
			-- AANN NAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][ABCDEFGHKLMNOPQRSTUVWXY][0123456789][0123456789] [0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			-- AANA NAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][ABCDEFGHKLMNOPQRSTUVWXY][0123456789][ABEHMNPRVWXY] [0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--  ANN NAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][0123456789][0123456789] [0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--  AAN NAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][ABCDEFGHKLMNOPQRSTUVWXY][0123456789] [0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--  ANA NAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][0123456789][ABCDEFGHJKSTUW] [0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--   AN NAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][ABCDEFGHKLMNOPQRSTUVWXY][0123456789][0123456789][0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			-- AANANAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][ABCDEFGHKLMNOPQRSTUVWXY][0123456789][ABEHMNPRVWXY][0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--  ANNNAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][0123456789][0123456789][0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--  AANNAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][ABCDEFGHKLMNOPQRSTUVWXY][0123456789][0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--  ANANAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][0123456789][ABCDEFGHJKSTUW][0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--   ANNAA
			WHEN @PostCode LIKE ''[ABCDEFGHIJKLMNOPRSTUWYZ][0123456789] [0123456789][ABDEFGHJLNPQRSTUWXYZ][ABDEFGHJLNPQRSTUWXYZ]'' THEN 1
			--   Special case GIR 0AA
			WHEN @PostCode LIKE ''GIR 0AA'' THEN 1
			-- Not a valid postcode
			WHEN @PostCode LIKE '''' THEN 1
                        ELSE 0
                END
END




'" &
" END"

        vCmd.CommandText = strsql
        vCmd.ExecuteNonQuery()

Catch ex As SqlException

            ' Shows the inner exception text when one is attached, otherwise the SqlException
            ' message, in a modal box; execution waits until the user closes it.
            If ex.InnerException IsNot Nothing Then
                MsgBox(ex.InnerException.ToString)
            Else
                MsgBox(ex.Message)
            End If
            ' Only SqlException reaches this block; any other exception type propagates to the
            ' caller. Functions created before the failing statement remain in the database.
            CreateFunctions = False

        Finally

        End Try


    End Function



End Module
