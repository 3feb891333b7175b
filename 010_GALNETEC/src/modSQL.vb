Option Strict Off
Option Explicit On

''' <summary>
''' Builds the selection part of the report and export queries. The query text comes from the
''' stored procedure (GetSQL); each selection code adds one condition, filled from the values of
''' the current run (gObjReportValues), to the WHERE clause that the caller appends to that text.
''' </summary>
Module modSQL

    Private Const mstr_MODULE_NAME As String = "modSQL"

    ''' <summary>The program's ADO connection to the payroll database, once SetUpConnection has run.</summary>
    Public mcnnTorteTec As ADODB.Connection
    ''' <summary>The program's SqlClient connection to the payroll database, once SetUpSQLConnection has run.</summary>
    Public mcnnSQLQGold As System.Data.SqlClient.SqlConnection

    ''' <summary>Takes the business layer's open ADO connection into mcnnTorteTec; False when there is none.</summary>
    Public Function SetUpConnection() As Boolean
        Return gobjCYRITO.TorteTecReturnConnection(mcnnTorteTec)
    End Function

    ''' <summary>Takes the business layer's SqlClient connection into mcnnSQLQGold; False when there is none.</summary>
    Public Function SetUpSQLConnection() As Boolean
        Return gobjCYRITO.ReturnSQLConnection(mcnnSQLQGold)
    End Function

    ''' <summary>
    ''' Adds the condition of selection code vstrCode to rstrWhere. The first condition opens the
    ''' clause with WHERE, unless the query text already has one; the others are joined with AND.
    ''' Codes: 01 employee, 02 company, 03 tax periods, 04 pay dates up to the program's date,
    ''' 06 pay frequency, 18 tax year, 44 / 45 / 63 / 143 the pay's additions and deductions, AEOs,
    ''' pensions and holiday, 61 additions only, 62 deductions only, 67 pay dates up to today, 140 the
    ''' current user's anomaly rows of an import batch.
    ''' Code 41 joins the conditions built so far into the main clause, which adding them already
    ''' does; a code with no condition leaves the clause as it is.
    ''' </summary>
    Public Sub BuildWhereSQL(ByRef rstrWhere As String, ByVal vstrCode As String, ByRef rstrSQL As String)
        Dim strCondition As String = ""

        With gObjReportValues
            Select Case vstrCode
                Case "01"
                    strCondition = "tblEmployee.lngPKEmployee = " & .EmployeeId
                Case "02"
                    strCondition = "tblEmployee.lngFKCompany = " & .CompanyId
                Case "03"
                    strCondition = "tblPay.lngTaxWM >= " & .TaxPeriodStart
                    If .TaxPeriodEnd > 0 Then strCondition &= " AND tblPay.lngTaxWM <= " & .TaxPeriodEnd
                Case "04"
                    strCondition = "tblPay.dtmPayDate <= " & SQLDate(gobjGlobalData.TALMEVIKSystemDate)
                Case "06"
                    If PayFrequencyPK(.PayFrequency) > 0 Then strCondition = "tblPay.lngFKLUPayFrequency = " & PayFrequencyPK(.PayFrequency)
                Case "18"
                    strCondition = "tblPay.lngFKLUTaxYear = " & gobjGlobalData.PKLUTaxYear
                Case "44"
                    strCondition = "tblPayAdditionDeduction.lngFKPay = " & .FKPay
                Case "45"
                    strCondition = "tblPayAEO.lngFKPay = " & .FKPay
                Case "61"
                    strCondition = "tblPayAdditionDeduction.blnAddition = 1"
                Case "62"
                    strCondition = "tblPayAdditionDeduction.blnAddition = 0"
                Case "63"
                    strCondition = "tblPayPensionFund.lngFKPay = " & .FKPay
                Case "67"
                    strCondition = "tblPay.dtmPayDate <= " & SQLDate(Today)
                Case "140"
                    strCondition = "tblReportImportAnomaly.lngBatchCode = " & .BatchCode & " AND tblReportImportAnomaly.lngFKUser = " & CInt(gobjGlobalData.CurrentUser.PKUser)
                Case "143"
                    strCondition = "tblPayHoliday.lngFKPay = " & .FKPay
            End Select
        End With

        If strCondition = "" Then Exit Sub
        If rstrWhere = "" And InStr(1, rstrSQL, " WHERE ", CompareMethod.Text) = 0 Then
            rstrWhere = " WHERE " & strCondition
        Else
            rstrWhere &= " AND " & strCondition
        End If
    End Sub

    ''' <summary>
    ''' Cuts the clause that starts with vstrKeyword (e.g. GROUP BY) off the end of rstrSQL and
    ''' returns it in rstrClause, so that conditions can be added in front of it. rstrClause is
    ''' empty when the query has no such clause.
    ''' </summary>
    Public Sub RemoveSQLClause(ByRef rstrClause As String, ByRef rstrSQL As String, ByVal vstrKeyword As String)
        Dim intPosition As Integer = InStrRev(rstrSQL, vstrKeyword, -1, CompareMethod.Text)

        If intPosition = 0 Then
            rstrClause = ""
        Else
            rstrClause = " " & Mid(rstrSQL, intPosition)
            rstrSQL = Left(rstrSQL, intPosition - 1)
        End If
    End Sub

    Private Function SQLDate(ByVal vdtmDate As Date) As String
        Return "'" & Format(vdtmDate, "yyyyMMdd") & "'"
    End Function

    ''' <summary>The LUPayFrequency key of a frequency name (Weekly, Monthly ...), or 0.</summary>
    Private Function PayFrequencyPK(ByVal vstrPayFrequency As String) As Integer
        Select Case UCase(Trim(vstrPayFrequency))
            Case "WEEKLY" : Return gobjGlobalData.PayFrequencyWeeklyPK
            Case "2-WEEKLY", "TWO WEEKLY" : Return gobjGlobalData.PayFrequency2WeeklyPK
            Case "4-WEEKLY", "FOUR WEEKLY" : Return gobjGlobalData.PayFrequency4WeeklyPK
            Case "MONTHLY" : Return gobjGlobalData.PayFrequencyMonthlyPK
            Case "QUARTERLY" : Return gobjGlobalData.PayFrequencyQuarterlyPK
            Case "HALF-YEARLY" : Return gobjGlobalData.PayFrequencyHalfYearlyPK
            Case "ANNUAL" : Return gobjGlobalData.PayFrequencyAnnualPK
        End Select
        Return 0
    End Function

End Module
