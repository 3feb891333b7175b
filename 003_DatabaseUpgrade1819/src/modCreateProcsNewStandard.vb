' Installs a set of SQL Server user-defined functions for payroll reporting on an already open
' connection. Each function's text is built into one string and run on its own through a single
' reused command, because CREATE FUNCTION has to be the only statement in its batch. The four
' fnsPayGet functions all call fnsGetFirstDayOfTaxYear, which takes the tax year from the database
' name, so the calendar results depend on which database the connection points at. The first
' SqlException shows a message box, skips every later function and makes the call return False;
' functions already created stay in place, since no transaction wraps the calls.
Imports System.Data.SqlClient

Partial Module modCreateProcsNewStandard

  ''' <summary>
  ''' Returns True when every CREATE FUNCTION ran and False after the first SqlException. vcnn must
  ''' already be open, because nothing here opens it. Each statement is a plain CREATE, so running
  ''' this against a database that already holds one of these function names fails on that function
  ''' and stops there.
  ''' </summary>
  Public Function CreateFunctionsNewStandard(ByVal vcnn As SqlConnection) As Boolean

    'This Function Is used To alter / create all stored procedures For SQL server.
    Dim blnSuccess As Boolean
    Dim cmdAsc As SqlCommand
    Dim strsql As String

    ' Starts as success and only the Catch block clears it, so the value the Finally block returns
    ' reflects whether any SqlException occurred.
    blnSuccess = True
    strsql = ""

    'reset the sql command and assign the command text 
    cmdAsc = vcnn.CreateCommand
    cmdAsc.CommandType = CommandType.Text

    Try

      strsql = ""
      ' fnSplitStringOfIntegers turns a delimited list into rows of integers, with Position
      ' recording each item's order from 1 upward through the IDENTITY column.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnSplitStringOfIntegers]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & "    @List       varchar(max)," & vbNewLine
      strsql = strsql & "    @Delimiter  char(1)= ','" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "RETURNS @Values TABLE" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & "    Position int IDENTITY PRIMARY KEY," & vbNewLine
      strsql = strsql & "    Number int" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "  BEGIN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "  -- set up working variables" & vbNewLine
      strsql = strsql & "  DECLARE @Index INT" & vbNewLine
      strsql = strsql & "  DECLARE @ItemValue nvarchar(100)" & vbNewLine
      ' @Index starts at 1 only so that the WHILE test passes on the first pass; its real value
      ' comes from CHARINDEX inside the loop.
      strsql = strsql & "  SELECT @Index = 1" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "  -- iterate until we have no more characters to work with" & vbNewLine
      strsql = strsql & "  WHILE @Index > 0" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "    BEGIN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "      -- find first delimiter" & vbNewLine
      ' Worked example: for '3,7,12' the loop finds the comma at 2 and stores 3, leaving '7,12'.
      ' It then stores 7, leaving '12'. Finding no comma, it stores 12 and the WHILE ends because
      ' @Index is now 0.
      strsql = strsql & "      SELECT @Index = CHARINDEX(@Delimiter,@List)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "      -- extract the item value" & vbNewLine
      strsql = strsql & "      IF @Index  > 0     -- if found, take the value left of the delimiter" & vbNewLine
      ' Each item goes through nvarchar(100), so only the first 100 characters of an item are kept
      ' before the cast.
      strsql = strsql & "        SELECT @ItemValue = LEFT(@List,@Index - 1)" & vbNewLine
      strsql = strsql & "      ELSE               -- if none, take the remainder as the last value" & vbNewLine
      strsql = strsql & "        SELECT @ItemValue = @List" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "      -- insert the value into our new table" & vbNewLine
      ' Any item that is not a valid integer makes the CAST fail and aborts the whole call. An
      ' empty list, or an empty item between two delimiters, casts to 0 and so adds a row holding
      ' 0.
      strsql = strsql & "      INSERT INTO @Values (Number) VALUES (CAST(@ItemValue AS int))" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "      -- remove the found item from the working list" & vbNewLine
      ' When no delimiter was found, @Index is 0 and RIGHT returns the whole list. That is
      ' harmless, because the loop ends on the WHILE test.
      strsql = strsql & "      SELECT @List = RIGHT(@List,LEN(@List) - @Index)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "      -- if list is empty, we are done" & vbNewLine
      ' This break handles a trailing delimiter. For '1,2,' the list is empty after 2 is stored,
      ' so no extra 0 row is added.
      strsql = strsql & "      IF LEN(@List) = 0 BREAK" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "    END" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "  RETURN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "  END" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' Tags every pay row with its tax month, 1 to 12, and a caption, using the tax year linked
      ' to the pay. The left four characters of strTaxYear serve as the calendar year for April to
      ' December and the right four as the year for January to early April.
      strsql = strsql & "create FUNCTION [dbo].[fnSelectReportHMRCRemittanceMonthlyPeriod]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "RETURN" & vbNewLine
      strsql = strsql & "SELECT        tblPay.lngPKPay, tblPay.dtmPayDate, left(tblLUTaxYear.strTaxYear,4) + '-' + right(tblLUTaxYear.strTaxYear,4) as strTaxYearCaption," & vbNewLine
      ' The bounds are strings in month/day/year order that are implicitly converted for
      ' comparison with dtmPayDate. They therefore need a month-first session date format, where
      ' '04/06/' means 6 April. Worked example: a pay dated 15 September falls between '09/06/'
      ' and '10/05/' of the left year, which gives period 6.
      strsql = strsql & "CASE when tblPay.dtmPayDate  >= '04/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '05/05/' +  left(tblLUTaxYear.strTaxYear,4)   THEN 1" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '05/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '06/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN 2" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '06/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '07/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN 3" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '07/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '08/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN 4" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '08/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '09/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN 5" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '09/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '10/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN 6" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '10/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '11/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN 7" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '11/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '12/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN 8" & vbNewLine
      ' Period 9 is the one window that crosses the calendar year: it starts 6 December in the
      ' left-hand year and ends 5 January in the right-hand year.
      strsql = strsql & "when tblPay.dtmPayDate  >= '12/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '01/05/' +  right(tblLUTaxYear.strTaxYear,4) THEN 9" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '01/06/' +  right(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '02/05/' +  right(tblLUTaxYear.strTaxYear,4) THEN 10" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '02/06/' +  right(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '03/05/' +  right(tblLUTaxYear.strTaxYear,4) THEN 11" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '03/06/' +  right(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '04/05/' +  right(tblLUTaxYear.strTaxYear,4) THEN 12" & vbNewLine
      ' A pay date outside every window gets period 0 here and an empty caption below. This covers
      ' a pay linked to a tax year whose dates do not contain it, or a pay later in the day than
      ' midnight on a 5th.
      strsql = strsql & "else 0 end AS lngMonthlyPeriod," & vbNewLine
      ' This CASE repeats the same twelve windows as the one above, so a change to one window must
      ' be made in both to keep the period and the caption in step.
      strsql = strsql & "CASE when tblPay.dtmPayDate  >= '04/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '05/05/' +  left(tblLUTaxYear.strTaxYear,4)   THEN '6 Apr to 5 May'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '05/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '06/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN '6 May to 5 June'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '06/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '07/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN '6 Jun to 5 Jul'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '07/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '08/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN '6 Jul to 5 Aug'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '08/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '09/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN '6 Aug to 5 Sep'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '09/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '10/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN '6 Sept to 5 Oct'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '10/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '11/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN '6 Oct to 5 Nov'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '11/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '12/05/' +  left(tblLUTaxYear.strTaxYear,4) THEN '6 Nov to 5 Dec'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '12/06/' +  left(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '01/05/' +  right(tblLUTaxYear.strTaxYear,4) THEN '6 Dec to 5 Jan'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '01/06/' +  right(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '02/05/' +  right(tblLUTaxYear.strTaxYear,4) THEN '6 Jan to 5 Feb'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '02/06/' +  right(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '03/05/' +  right(tblLUTaxYear.strTaxYear,4) THEN '6 Feb to 5 Mar'" & vbNewLine
      strsql = strsql & "when tblPay.dtmPayDate  >= '03/06/' +  right(tblLUTaxYear.strTaxYear,4)  and tblPay.dtmPayDate <= '04/05/' +  right(tblLUTaxYear.strTaxYear,4) THEN '6 Mar to 5 Apr'" & vbNewLine
      strsql = strsql & "else '' end AS strMonthlyCaption" & vbNewLine
      strsql = strsql & "FROM            tblPay INNER JOIN" & vbNewLine
      strsql = strsql & "tblLUTaxYear ON tblPay.lngFKLUTaxYear = tblLUTaxYear.lngPKLUTaxYear" & vbNewLine
      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' fnsGetExecutionLogCreationDate returns the dtmCreated value logged for an execution code,
      ' and never returns NULL.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnsGetExecutionLogCreationDate]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "@strExecutionCode NVARCHAR(50)" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "RETURNS DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "BEGIN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "       DECLARE       @dtmCreationDate DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' If several log rows share the code, the variable ends up with the value from whichever row
      ' the engine reads last. If no row matches, the variable stays NULL.
      strsql = strsql & "       SELECT @dtmCreationDate = dtmCreated FROM tblExecutionLog WHERE strExecutionCode = @strExecutionCode" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' A missing code, or a matching row whose dtmCreated is NULL, both produce the fixed early
      ' date below.
      strsql = strsql & "       IF @dtmCreationDate IS NULL" & vbNewLine
      strsql = strsql & "              SET @dtmCreationDate = '1800/01/01'" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "       RETURN @dtmCreationDate" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "END" & vbNewLine
      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      strsql = strsql & "CREATE FUNCTION [dbo].[fnsGetFirstDayOfTaxYear]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "RETURNS DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "BEGIN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmFirstDaytOfTaxYear	DATETIME" & vbNewLine
      strsql = strsql & "	DECLARE @strTaxYear				NVARCHAR(14)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' The tax year is taken from the database name. The name must therefore end in four
      ' characters whose first two are digits; anything else makes the later CONVERT fail or
      ' produce a different year.
      strsql = strsql & "	SET @strTaxYear = DB_NAME()" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' The tax year comes from the first two of the name's last four characters (the "1819" of
      ' TALMEVIK1819 or PAYROLL1819). The assignment above is overwritten here.
      strsql = strsql & "	SET @strTaxYear = SUBSTRING(DB_NAME(),LEN(DB_NAME())-3,2)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' Style 103 reads dd/mm/yyyy, so '06/04/20' plus the two digits gives 6 April. With '18'
      ' there this yields 6 April 2018. Only years 2000 to 2099 can
      ' come out of this.
      strsql = strsql & "	SET @dtmFirstDaytOfTaxYear = CONVERT(DATETIME,'06/04/20' + @strTaxYear,103)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	RETURN @dtmFirstDaytOfTaxYear" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "END" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' fnsPayGetEndOfTaxMonth returns the last day of tax month @intTaxWM, counted from the first
      ' day of the tax year.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnsPayGetEndOfTaxMonth]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & "@intTaxWM				INT," & vbNewLine
      strsql = strsql & "@blnNextTaxYear			BIT" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "RETURNS DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "BEGIN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmStartOfTaxYear	DATETIME" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmEndOfTaxMonth	DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	-- Retrieve Start of tax year date" & vbNewLine
      strsql = strsql & "	SET @dtmStartOfTaxYear = dbo.fnsGetFirstDayOfTaxYear()" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' When @blnNextTaxYear is 1, the month number is treated as counting on into the following
      ' tax year. For example, 13 becomes month 1 of the next year, which starts a year later.
      strsql = strsql & "	IF @blnNextTaxYear = 1" & vbNewLine
      strsql = strsql & "		BEGIN" & vbNewLine
      strsql = strsql & "			SET @dtmStartOfTaxYear = DATEADD(YEAR,1,@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "			SET @intTaxWM = @intTaxWM - 12" & vbNewLine
      strsql = strsql & "		END" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' This step moves to the first day of the following tax month; the next line steps back one
      ' day. Worked example: month 1 gives 6 April plus one month, which is 6 May, and one day
      ' earlier is 5 May. Month 12 gives 5 April of the following calendar year.
      strsql = strsql & "	SET @dtmStartOfTaxYear = DATEADD(MONTH,@intTaxWM,@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "	SET @dtmEndOfTaxMonth = DATEADD(DAY,-1,@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	RETURN @dtmEndOfTaxMonth" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "END" & vbNewLine
      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' fnsPayGetEndOfTaxWeek returns the last day of tax week @intTaxWM. With @blnNextTaxYear set
      ' to 1, the start moves on a year and 52 weeks are taken off the week number.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnsPayGetEndOfTaxWeek]" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & "@intTaxWM				INT," & vbNewLine
      strsql = strsql & "@blnNextTaxYear			BIT" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "RETURNS DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "BEGIN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmStartOfTaxYear	DATETIME" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmEndOfTaxWeek	DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	-- Retrieve Start of tax year date" & vbNewLine
      strsql = strsql & "	SET @dtmStartOfTaxYear = dbo.fnsGetFirstDayOfTaxYear()" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	IF @blnNextTaxYear = 1" & vbNewLine
      strsql = strsql & "		BEGIN" & vbNewLine
      strsql = strsql & "			SET @dtmStartOfTaxYear = DATEADD(YEAR,1,@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "			SET @intTaxWM = @intTaxWM - 52" & vbNewLine
      strsql = strsql & "		END" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' Week w ends w*7-1 days after the first day of the tax year. Worked example: week 1 ends 6
      ' days after 6 April, on 12 April. Week 52 ends 363 days after it.
      strsql = strsql & "	SET @dtmEndOfTaxWeek = DATEADD(DAY,((@intTaxWM * 7) - 1),@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	RETURN @dtmEndOfTaxWeek" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "END" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' fnsPayGetStartOfTaxMonth returns the first day of tax month @intTaxWM. Next-year handling
      ' is the same as in the end-of-month function.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnsPayGetStartOfTaxMonth]" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & "@intTaxWM				INT," & vbNewLine
      strsql = strsql & "@blnNextTaxYear			BIT" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "RETURNS DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "BEGIN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmStartOfTaxYear	DATETIME" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmStartOfTaxMonth	DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	-- Retrieve Start of tax year date" & vbNewLine
      strsql = strsql & "	SET @dtmStartOfTaxYear = dbo.fnsGetFirstDayOfTaxYear()" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	IF @blnNextTaxYear = 1" & vbNewLine
      strsql = strsql & "		BEGIN" & vbNewLine
      strsql = strsql & "			SET @dtmStartOfTaxYear = DATEADD(YEAR,1,@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "			SET @intTaxWM = @intTaxWM - 12" & vbNewLine
      strsql = strsql & "		END" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' Adding @intTaxWM-1 months means month 1 returns the tax year's first day itself. Month 10,
      ' for example, returns 6 January.
      strsql = strsql & "	SET @dtmStartOfTaxMonth = DATEADD(MONTH,@intTaxWM -1,@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	RETURN @dtmStartOfTaxMonth" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "END" & vbNewLine
      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' fnsPayGetStartOfTaxWeek returns the first day of a pay period that ends in week @intTaxWM
      ' and spans @intIncrement weeks.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnsPayGetStartOfTaxWeek]" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & "@intIncrement			INT," & vbNewLine
      strsql = strsql & "@intTaxWM				INT," & vbNewLine
      strsql = strsql & "@blnNextTaxYear			BIT" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "RETURNS DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "BEGIN" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmStartOfTaxYear	DATETIME" & vbNewLine
      strsql = strsql & "	DECLARE	@dtmStartOfTaxWeek	DATETIME" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	-- Retrieve Start of tax year date" & vbNewLine
      strsql = strsql & "	SET @dtmStartOfTaxYear = dbo.fnsGetFirstDayOfTaxYear()" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	IF @blnNextTaxYear = 1" & vbNewLine
      strsql = strsql & "		BEGIN" & vbNewLine
      strsql = strsql & "			SET @dtmStartOfTaxYear = DATEADD(YEAR,1,@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "			SET @intTaxWM = @intTaxWM - 52" & vbNewLine
      strsql = strsql & "			--@dtmStartOfTaxYear = DATEADD(DAT   YEAR,1,@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "		END" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' The start is 7*(@intTaxWM-@intIncrement) days after the tax year's first day. Worked
      ' example: with an increment of 1, week 1 starts on the first day itself. With an increment
      ' of 2, week 4 starts 14 days later, on 20 April, and the matching end-of-week function puts
      ' the end of week 4 on 3 May, which makes a 14-day span.
      strsql = strsql & "	SET @dtmStartOfTaxWeek = DATEADD(DAY,((@intTaxWM * 7) - (@intIncrement * 7)),@dtmStartOfTaxYear)" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "	RETURN @dtmStartOfTaxWeek" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "END" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' fnMaxPay gives, for each employee, the largest pay key among their pay rows whose status
      ' is not 4.
      strsql = strsql & "create FUNCTION [dbo].[fnMaxPay]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "RETURN" & vbNewLine
      strsql = strsql & "SELECT TBLEMPLOYEE.LNGPKEMPLOYEE, MAX(TBLPAY.LNGPKPAY) AS MAXOFLNGPKPAY" & vbNewLine
      ' The inner join means an employee with no pay rows gets no row here. The same applies to an
      ' employee whose only pay rows have status 4.
      strsql = strsql & "FROM TBLEMPLOYEE INNER JOIN TBLPAY ON TBLEMPLOYEE.LNGPKEMPLOYEE=TBLPAY.LNGFKEMPLOYEE" & vbNewLine
      strsql = strsql & "WHERE (((TBLPAY.LNGPAYSTATUS)<>4))" & vbNewLine
      strsql = strsql & "GROUP BY TBLEMPLOYEE.LNGPKEMPLOYEE" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' fnSelectCompanyLatestInvoice picks each company's invoice with the highest key and returns
      ' it unless its status is 7, 8 or 9.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnSelectCompanyLatestInvoice]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "RETURN" & vbNewLine
      strsql = strsql & "WITH LatestInvoiceRecord AS (" & vbNewLine
      strsql = strsql & "SELECT" & vbNewLine
      ' Numbering within each lngFKCompany by descending lngPKInvoice makes rn = 1 the
      ' highest-keyed invoice for that company.
      strsql = strsql & "row_number() over (partition by tblInvoice.lngFKCompany order by tblInvoice.lngPKInvoice desc) rn," & vbNewLine
      strsql = strsql & "tblInvoice.lngPKInvoice, tblInvoice.lngenmStatus" & vbNewLine
      strsql = strsql & "FROM" & vbNewLine
      strsql = strsql & "tblInvoice" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "SELECT LatestInvoiceRecord.lngPKInvoice AS lngPK, lngenmStatus" & vbNewLine
      ' The status filter is applied after picking rn = 1. A company whose newest invoice has
      ' status 7, 8 or 9 therefore gets no row at all, rather than falling back to an older
      ' invoice.
      strsql = strsql & "FROM LatestInvoiceRecord WHERE RN = 1 AND" & vbNewLine
      strsql = strsql & "((lngenmStatus <> 7) AND" & vbNewLine
      strsql = strsql & "(lngenmStatus <> 8) AND (lngenmStatus <> 9))" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' This is the same newest-invoice-per-company selection as the previous function, but it
      ' keeps the row only when its status is 5 or 6.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnSelectCompanyLatestInvoiceSent]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "RETURN" & vbNewLine
      strsql = strsql & "WITH LatestInvoiceRecord AS (" & vbNewLine
      strsql = strsql & "SELECT" & vbNewLine
      strsql = strsql & "row_number() over (partition by tblInvoice.lngFKCompany order by tblInvoice.lngPKInvoice desc) rn," & vbNewLine
      strsql = strsql & "tblInvoice.lngPKInvoice, tblInvoice.lngenmStatus" & vbNewLine
      strsql = strsql & "FROM" & vbNewLine
      strsql = strsql & "tblInvoice" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "SELECT LatestInvoiceRecord.lngPKInvoice AS lngPK, lngenmStatus" & vbNewLine
      strsql = strsql & "FROM LatestInvoiceRecord WHERE RN = 1 AND" & vbNewLine
      strsql = strsql & "((lngenmStatus = 5) OR" & vbNewLine
      strsql = strsql & "(lngenmStatus = 6))" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      'UPGRADED FOR 2018/19
      strsql = ""
      ' Lists each employee once who has at least one pay row counted as being in the final period
      ' of the tax year ending on @dtmEndOfTaxYear.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnSelectGenderPayEmployeeInFinalPeriod]" & vbNewLine
      strsql = strsql & "(@dtmEndOfTaxYear DateTime)" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS RETURN" & vbNewLine
      strsql = strsql & "SELECT   distinct(tblPay.lngFKEmployee)" & vbNewLine
      strsql = strsql & "FROM            tblPay INNER JOIN" & vbNewLine
      strsql = strsql & "                         tblEmployee ON tblPay.lngFKEmployee = tblEmployee.lngPKEmployee" & vbNewLine
      ' For pay frequencies 1, 5, 6 and 7, the final period is shown only by lngPayWM = 12, and no
      ' date is checked. For frequencies 2, 3 and 4, only the pay date is checked, against cutoffs
      ' on the following lines.
      strsql = strsql & "where (((tblPay.lngFKLUPayFrequency = 1 or  tblPay.lngFKLUPayFrequency = 5  or tblPay.lngFKLUPayFrequency = 6 or tblPay.lngFKLUPayFrequency = 7) and lngPayWM =12 )" & vbNewLine
      ' Only the year of @dtmEndOfTaxYear is used. Its text is joined with '-03-29' and cast to
      ' DATETIME, so the cast relies on a session setting that reads the string as year-month-day.
      ' The comparison is strict, so a pay dated exactly on the cutoff day is left out.
      ' Frequencies 3 and 4 use cutoffs on the 22nd and the 8th of March.
      strsql = strsql & "or (tblPay.lngFKLUPayFrequency = 2 and tblPay.dtmPayDate > CAST(CONVERT(VARCHAR, Year(@dtmEndOfTaxYear)) + '-' + CONVERT(VARCHAR, '03') + '-' + CONVERT(VARCHAR, '29') AS DATETIME) )" & vbNewLine
      strsql = strsql & "or ( tblPay.lngFKLUPayFrequency = 3 and tblPay.dtmPayDate > CAST(CONVERT(VARCHAR, Year(@dtmEndOfTaxYear)) + '-' + CONVERT(VARCHAR, '03') + '-' + CONVERT(VARCHAR, '22') AS DATETIME)) or" & vbNewLine
      strsql = strsql & "(tblPay.lngFKLUPayFrequency = 4 and tblPay.dtmPayDate > CAST(CONVERT(VARCHAR, Year(@dtmEndOfTaxYear)) + '-' + CONVERT(VARCHAR, '03') + '-' + CONVERT(VARCHAR, '08') AS DATETIME) ) )" & vbNewLine
      strsql = strsql & "" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' Returns pay addition rows whose master addition has payment type 1 or is flagged as salary
      ' exchange. Rows are further limited to those where blnAddition is 1.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnSelectGenderPayGapAdditions]()" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS RETURN" & vbNewLine
      strsql = strsql & "SELECT    tblPayAdditionDeduction.lngFKPay,    tblPayAdditionDeduction.dblAmount,tblPayAdditionDeduction.blnHours," & vbNewLine
      strsql = strsql & "tblPayAdditionDeduction.blnSalaryExchange,tblPayAdditionDeduction.dblRate,tblPayAdditionDeduction.dblNumberOfHours" & vbNewLine
      strsql = strsql & "FROM            tblPayAdditionDeduction INNER JOIN" & vbNewLine
      strsql = strsql & "                         tblAdditionDeduction ON tblPayAdditionDeduction.lngFKAdditionDeduction = tblAdditionDeduction.lngPKAdditionDeduction" & vbNewLine
      strsql = strsql & "			where (tblAdditionDeduction.lngenmPaymentType =  1 or tblAdditionDeduction.blnSalaryExchange =  1) and blnAddition = 1" & vbNewLine
      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' Totals, per employee, every pay addition or deduction row whose master record has payment
      ' type 2.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnSelectGenderPayGapBonusForYear]()" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS RETURN" & vbNewLine
      strsql = strsql & "SELECT        SUM(tblPayAdditionDeduction.dblAmount) AS dblSumofBonus, tblPay.lngFKEmployee" & vbNewLine
      strsql = strsql & "FROM            tblPayAdditionDeduction INNER JOIN" & vbNewLine
      strsql = strsql & "                         tblAdditionDeduction ON tblPayAdditionDeduction.lngFKAdditionDeduction = tblAdditionDeduction.lngPKAdditionDeduction INNER JOIN" & vbNewLine
      strsql = strsql & "                         tblPay ON tblPayAdditionDeduction.lngFKPay = tblPay.lngPKPay" & vbNewLine
      ' There is no date filter and no blnAddition test, so all type-2 rows on all of an
      ' employee's pays are summed together. Employees with no such rows get no row.
      strsql = strsql & "WHERE        (tblAdditionDeduction.lngenmPaymentType = 2)" & vbNewLine
      strsql = strsql & "GROUP BY tblPay.lngFKEmployee" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()
      strsql = ""
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "" & vbNewLine
      ' For each employee, returns the pay history row that was in force at @dtmEndOfTaxYear,
      ' meaning the one with the latest start date on or before it.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnSelectGenderPayGapPayHistoryforEndOfYear]" & vbNewLine
      strsql = strsql & "(@dtmEndOfTaxYear DateTime)" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS RETURN" & vbNewLine
      strsql = strsql & "SELECT tblPayhistory.lngfkemployee,tblPayhistory.dblPayRate,tblPayhistory.dblSalary,tblPayhistory.blnSalaried," & vbNewLine
      strsql = strsql & "tblPayhistory.dblStdHours,tblPayhistory.lngFKPayFrequency,tblPayhistory.dtmStartDate" & vbNewLine
      strsql = strsql & "FROM tblPayhistory" & vbNewLine
      strsql = strsql & "INNER JOIN (" & vbNewLine
      ' The inner query finds the latest qualifying start date per employee. Joining back on both
      ' employee and date then fetches the full row. If two rows share that date, both are
      ' returned. An employee whose history all starts after the date gets nothing.
      strsql = strsql & "    SELECT lngFKEmployee, max(dtmStartDate) as dtmStartDate1" & vbNewLine
      strsql = strsql & "    FROM tblPayhistory" & vbNewLine
      strsql = strsql & "	Where tblPayhistory.dtmStartDate <= @dtmEndOfTaxYear" & vbNewLine
      strsql = strsql & "    GROUP BY lngFKEmployee" & vbNewLine
      strsql = strsql & ") tblPayHistoryEndOfYear ON tblPayHistory.lngFKEmployee = tblPayHistoryEndOfYear.lngFKEmployee AND tblPayHistory.dtmStartDate = tblPayHistoryEndOfYear.dtmStartDate1" & vbNewLine
      strsql = strsql & "" & vbNewLine
      strsql = strsql & "" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()
      strsql = ""
      ' Returns, per employee and pay frequency, the history row with the latest start date on or
      ' before one of that employee's pay dates. That row is paired with the employee's pay rows.
      strsql = strsql & "	CREATE FUNCTION [dbo].[fnSelectGenderPayGapPayHistoryForPeriod]()" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS RETURN" & vbNewLine
      strsql = strsql & "SELECT        tblPayHistory.lngFKEmployee, tblPayHistory.dblPayRate, tblPayHistory.dblSalary, tblPayHistory.blnSalaried, tblPayHistory.dblStdHours," & vbNewLine
      strsql = strsql & "                         tblPayHistory.lngFKPayFrequency, tblPayHistory.dtmStartDate, tblPayHistory.lngPKPayHistory, tblPay_1.lngPKPay, tblPay_1.lngTaxWM" & vbNewLine
      strsql = strsql & "FROM            tblPayHistory INNER JOIN" & vbNewLine
      strsql = strsql & "                             (SELECT        tblPayHistory_1.lngFKEmployee, tblPayHistory_1.lngFKPayFrequency, MAX(tblPayHistory_1.dtmStartDate) AS dtmStartDate1" & vbNewLine
      strsql = strsql & "                               FROM            tblPayHistory AS tblPayHistory_1 INNER JOIN" & vbNewLine
      ' A history row qualifies when any pay of the employee falls on or after its start. The
      ' maximum is therefore in effect taken against the employee's latest pay date, grouped
      ' separately for each pay frequency in the history.
      strsql = strsql & "                                                         tblPay ON tblPayHistory_1.lngFKEmployee = tblPay.lngFKEmployee AND tblPayHistory_1.dtmStartDate <= tblPay.dtmPayDate" & vbNewLine
      strsql = strsql & "                               GROUP BY tblPayHistory_1.lngFKEmployee, tblPayHistory_1.lngFKPayFrequency) AS tblPayHistoryForPeriod ON" & vbNewLine
      strsql = strsql & "                         tblPayHistory.lngFKEmployee = tblPayHistoryForPeriod.lngFKEmployee AND tblPayHistory.dtmStartDate = tblPayHistoryForPeriod.dtmStartDate1 AND" & vbNewLine
      strsql = strsql & "                         tblPayHistory.lngFKPayFrequency = tblPayHistoryForPeriod.lngFKPayFrequency INNER JOIN" & vbNewLine
      ' This outer join to tblPay_1 is keyed on employee only. Each selected history row is
      ' therefore repeated once for every pay of that employee, with that pay's key and lngTaxWM.
      strsql = strsql & "                         tblPay AS tblPay_1 ON tblPayHistory.lngFKEmployee = tblPay_1.lngFKEmployee" & vbNewLine

      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

      strsql = ""
      ' Maps each company's weekly pay week to a tax month, 1 to 12, with its caption. Final-week
      ' rows from the two-week and four-week tables are added to period 12.
      strsql = strsql & "CREATE FUNCTION [dbo].[fnSelectReportHMRCRemittanceCompanyWeek]" & vbNewLine
      strsql = strsql & "(" & vbNewLine
      strsql = strsql & ")" & vbNewLine
      strsql = strsql & "RETURNS TABLE" & vbNewLine
      strsql = strsql & "AS" & vbNewLine
      strsql = strsql & "RETURN" & vbNewLine
      strsql = strsql & "SELECT   tblCompanyWeek.lngFKCompany ,      tblCompanyWeek.lngWeekNumber, tblCompanyWeek.dtmPayDate," & vbNewLine
      ' Weeks are grouped four, four and then five per quarter. Worked example: week 24 falls in
      ' 22 to 26, which gives period 6 and the '6 Sept to 5 Oct' caption. Week 0, or a week above
      ' 52, gives period 0.
      strsql = strsql & "CASE when tblCompanyWeek.lngWeekNumber between 1 and 4   THEN 1" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 5 and 8 THEN 2" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 9 and 13 THEN 3" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 14 and 17 THEN 4" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 18 and 21 THEN 5" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 22 and 26 THEN 6" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 27 and 30 THEN 7" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 31 and 34 THEN 8" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 35 and 39 THEN 9" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 40 and 43 THEN 10" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 44 and 47 THEN 11" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 48 and 52 THEN 12" & vbNewLine
      strsql = strsql & "else 0" & vbNewLine
      strsql = strsql & "end AS lngMonthlyPeriod," & vbNewLine
      ' Unlike the period CASE, this one has no ELSE. A week outside 1 to 52 therefore gets a NULL
      ' caption next to period 0.
      strsql = strsql & "CASE when tblCompanyWeek.lngWeekNumber between 1 and 4   THEN '6 Apr to 5 May'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 5 and 8 THEN '6 May to 5 June'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 9 and 13 THEN '6 Jun to 5 Jul'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 14 and 17 THEN '6 Jul to 5 Aug'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 18 and 21 THEN '6 Aug to 5 Sep'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 22 and 26 THEN '6 Sept to 5 Oct'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 27 and 30 THEN '6 Oct to 5 Nov'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 31 and 34 THEN '6 Nov to 5 Dec'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 35 and 39 THEN '6 Dec to 5 Jan'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 40 and 43 THEN '6 Jan to 5 Feb'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 44 and 47 THEN '6 Feb to 5 Mar'" & vbNewLine
      strsql = strsql & "when tblCompanyWeek.lngWeekNumber between 48 and 52 THEN '6 Mar to 5 Apr'" & vbNewLine
      strsql = strsql & "end AS strMonthlyCaption" & vbNewLine
      strsql = strsql & "FROM            tblCompanyWeek" & vbNewLine
      ' UNION drops rows that are identical across all five columns, so any exact duplicate from
      ' the three tables shows up only once.
      strsql = strsql & "UNION" & vbNewLine
      strsql = strsql & "SELECT   tblCompanyTwoWeek.lngFKCompany ,      tblCompanyTwoWeek.lngWeekNumber, tblCompanyTwoWeek.dtmPayDate," & vbNewLine
      strsql = strsql & "12 AS lngMonthlyPeriod, '6 Mar to 5 Apr' as strMonthlyCaption" & vbNewLine
      strsql = strsql & "from tblCompanyTwoWeek" & vbNewLine
      ' Only week 54 from the two-week table and week 56 from the four-week table are included.
      ' Each is fixed to period 12 with the last caption, and all other rows from those tables are
      ' ignored.
      strsql = strsql & "where tblCompanyTwoWeek.lngWeekNumber = 54" & vbNewLine
      strsql = strsql & "UNION" & vbNewLine
      strsql = strsql & "SELECT   tblCompanyFourWeek.lngFKCompany ,      tblCompanyFourWeek.lngWeekNumber, tblCompanyFourWeek.dtmPayDate," & vbNewLine
      strsql = strsql & "12 AS lngMonthlyPeriod, '6 Mar to 5 Apr' as strMonthlyCaption" & vbNewLine
      strsql = strsql & "from tblCompanyFourWeek" & vbNewLine
      strsql = strsql & "where tblCompanyFourWeek.lngWeekNumber = 56" & vbNewLine
      cmdAsc.CommandText = strsql
      cmdAsc.ExecuteNonQuery()

    Catch objException As SqlException
      ' Only SqlException is caught. Any other exception leaves the function without a result,
      ' while the Finally block still runs.
      MsgBox(objException.Message.ToString)
      blnSuccess = False

    Finally
      ' Assigning to the function name in Finally sets the return value on both the success path
      ' and the caught-failure path.
      CreateFunctionsNewStandard = blnSuccess

    End Try

  End Function

End Module
