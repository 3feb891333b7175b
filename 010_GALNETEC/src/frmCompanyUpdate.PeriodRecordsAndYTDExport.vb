Imports System.Security.Cryptography
Imports ADODB
Imports Microsoft.Office.Interop
Imports CYRITO

Imports GalneRen.Generic.Constants

Partial Friend Class frmCompanyUpdate
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The new key is written back into robjUserCompany, so the caller's instance carries its
	''' PKUserCompany after the insert. The other Insert functions discard their key instead.
	''' </summary>
	Public Function InsertUserCompanyRecord(ByRef robjUserCompany As clsUserCompany) As Boolean

		'---------------------------------------------------------------------------------------------------
		'procedure		:	InsertUserCompanyRecord
		'purpose		:	Inserts this instance of clsUserCompany into the database.
		'---------------------------------------------------------------------------------------------------

		On Error GoTo InsertUserCompanyRecord_Error

		' insert
		Dim lngPKUserCompany As Long
		InsertUserCompanyRecord = gobjCYRITO.TorteTecInsertEntity("UserCompany", robjUserCompany, lngPKUserCompany)

		' update PKUserCompany
		robjUserCompany.PKUserCompany = lngPKUserCompany

		Exit Function

InsertUserCompanyRecord_Error: 

		' Source is renamed only when the error was raised with the application's own title.
		' Errors from deeper layers keep their source when re-raised.
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.InsertUserCompanyRecord"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	''' <summary>
	''' Nothing is read from the database here. The object is filled with full rights for the given
	''' user and company, and an existing instance keeps any fields not set below. The company and
	''' user numbers are not read.
	''' </summary>
	Public Function SelectSourceUserRecord(ByVal vlngCompanyNumber As Integer, ByVal vlngPKCompany As Integer, ByVal vlngUserNumber As Integer, ByVal vlngPKUser As Integer, ByRef robjUserCompany As CYRITO.clsUserCompany) As Boolean

		'---------------------------------------------------------------------------------
		'procedure		:	SelectSourceUserRecord
		'purpose		:	selects the source TorteTec user record to update into TALMEVIK database
		'in				:	company number (Int), staff number(Int)
		'out			:	function true/false re success
		'---------------------------------------------------------------------------------

		On Error GoTo SelectSourceUserRecord_Error

		'used for insert of new userrecord

		If robjUserCompany Is Nothing Then
			robjUserCompany = New CYRITO.clsUserCompany
		End If

		'sets values for the user
		With robjUserCompany
			.FKUser = vlngPKUser
			.FKCompany = vlngPKCompany
			.EmployeeView = True
			.EmployeeEdit = True
			.EmployeeBackProcess = True
			.EmployeeDelete = True
			.CompanyView = True
			.CompanyEdit = True
		End With
		SelectSourceUserRecord = True

		Exit Function

SelectSourceUserRecord_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.SelectSourceUserRecord"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	''' <summary>
	''' Every user named exactly "SVR" (case-sensitive) is linked to the company with full rights,
	''' unless a link for that user already exists.
	''' </summary>
	Private Function AddUserCompanyForSVR(ByVal vlngPKCompany As Integer) As Boolean

		'-----------------------------------------------------------------
		'procedure		:	AddUserCompanyForSVR
		'purpose		:	gives svr a user record per company
		'-----------------------------------------------------------------

		On Error GoTo AddUserCompanyForSVR_Error

		Dim objUsers As New clsUsers
		gobjCYRITO.TorteTecSelectEntities("User", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objUsers)

		Dim objUserCompanys As clsUserCompanys
		Dim intFKUser As Integer
		Dim objUserCompany As clsUserCompany
		Dim blnLinked As Boolean

		For Each objUser As clsUser In objUsers.CollectionObj
			If objUser.UserName = "SVR" Then     'get userpk for svr
				intFKUser = objUser.PKUser
				objUserCompanys = New clsUserCompanys
				gobjCYRITO.TorteTecSelectEntityByFK("UserCompany", "Company", vlngPKCompany, objUserCompanys)
				blnLinked = False
				For Each objUserCompany In objUserCompanys.CollectionObj
					If objUserCompany.FKUser = intFKUser And objUserCompany.FKCompany = vlngPKCompany Then
						' This user is already linked, so it is skipped and the next SVR user is checked.
						blnLinked = True
						Exit For
					End If
				Next
				If blnLinked Then Continue For
				objUserCompany = New clsUserCompany
				With objUserCompany
					.CompanyEdit = True
					.CompanyView = True
					.EmployeeBackProcess = True
					.EmployeeDelete = True
					.EmployeeEdit = True
					.EmployeeView = True
					.FKUser = intFKUser
					.FKCompany = vlngPKCompany
				End With

				InsertUserCompanyRecord(objUserCompany)       'insert new svr userco record
			End If
		Next
		AddUserCompanyForSVR = True

		Exit Function

AddUserCompanyForSVR_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.AddUserCompanyForSVR"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	''' <summary>
	''' Tax month 1 is April: adding 3 and wrapping past 12 gives the calendar month. For example,
	''' tax year 2018 month 10 gives 13, then 1, so January 2019, 1st to 31st. The month number is
	''' expected to be 1 to 12, since only one wrap is applied.
	''' </summary>
	Public Function CalcDatesForMonth(ByVal vlngTaxYear1 As Integer, ByVal vlngTaxMonthNumber As Integer, ByRef rdtmPeriodStart As Date, ByRef rdtmPeriodEnd As Date, ByRef rdtmPayDate As Date) As Boolean

		'----------------------------------------------------------------------------------------------------
		'procedure		:	CalcDatesForMonth
		'purpose		:	to calculate the start/end/pay date for a given tax year and month
		'---------------------------------------------------------------------------------------------------

		On Error GoTo CalcDatesForMonth_Error

		Dim lngYear As Integer
		Dim lngMonth As Integer

		lngYear = vlngTaxYear1 + 1

		lngMonth = vlngTaxMonthNumber + 3
		If lngMonth > 12 Then
			lngMonth = lngMonth - 12
		End If

		' Only January to March fall in the second calendar year of the tax year (vlngTaxYear1 +
		' 1). Months 5, 7, 8, 10 and 12 reach Case Else with 31 days.
		Select Case lngMonth
			Case 4, 6, 9, 11
				rdtmPeriodStart = DateSerial(vlngTaxYear1, lngMonth, 1)
				rdtmPeriodEnd = DateSerial(vlngTaxYear1, lngMonth, 30)
			' The end is the last day of February in that year.
			Case 2
				rdtmPeriodStart = DateSerial(lngYear, 2, 1)
				rdtmPeriodEnd = DateSerial(lngYear, 2, Date.DaysInMonth(lngYear, 2))
			Case 1, 3
				rdtmPeriodStart = DateSerial(lngYear, lngMonth, 1)
				rdtmPeriodEnd = DateSerial(lngYear, lngMonth, 31)
			Case Else
				rdtmPeriodStart = DateSerial(vlngTaxYear1, lngMonth, 1)
				rdtmPeriodEnd = DateSerial(vlngTaxYear1, lngMonth, 31)
		End Select

		' The pay date is always the last day of the period.
		rdtmPayDate = rdtmPeriodEnd

		CalcDatesForMonth = True

		Exit Function

CalcDatesForMonth_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.CalcDatesForMonth"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	''' <summary>
	''' Week 1 always runs from 6 April to 12 April, whatever weekday 6 April falls on. Each later
	''' week is the same seven days moved on by 7 * (week - 1) days.
	''' </summary>
	Public Function CalcDatesForWeek(ByVal vlngYear1 As Integer, ByVal vlngTaxWeekNumber As Integer, ByRef rdtmTaxWeekStart As Date, ByRef rdtmTaxWeekEnd As Date, ByRef rdtmTaxWeekPayDate As Date) As Boolean

		'----------------------------------------------------------------------------------------------------
		'procedure		:	CalcDatesForWeek
		'purpose		:	to calculate the start/end/pay date for a given tax year and  week
		'---------------------------------------------------------------------------------------------------

		On Error GoTo CalcDatesForWeek_Error


		Dim dtmFirstSundayofTaxYear As Date
		Dim dtmFirstSaturdayofTaxYear As Date
		Dim dtmFirstPaydayofTaxYear As Date
		Dim lngOffset As Integer

		' This holds 6 April, not necessarily a Sunday.
		dtmFirstSundayofTaxYear = DateSerial(vlngYear1, 4, 6)  'the 6th of April is always in week 1 of a tax year.
		dtmFirstSaturdayofTaxYear = DateSerial(vlngYear1, 4, 12)

		'calculate the first pay day
		' Mon - 4 days needs to be added to get to Friday
		' Tue-	3  -			"
		' etc

		Select Case Weekday(dtmFirstSundayofTaxYear, vbSunday) - 1
			Case 1  '							= Mon
				dtmFirstPaydayofTaxYear = dtmFirstSundayofTaxYear.AddDays(4)
			Case 2  '							= Tues
				dtmFirstPaydayofTaxYear = dtmFirstSundayofTaxYear.AddDays(3)
			Case 3  '							= Weds
				dtmFirstPaydayofTaxYear = dtmFirstSundayofTaxYear.AddDays(2)
			Case 4  '							= Thurs
				dtmFirstPaydayofTaxYear = dtmFirstSundayofTaxYear.AddDays(1)
			Case 5  '							= Friday
				dtmFirstPaydayofTaxYear = dtmFirstSundayofTaxYear
			Case 6  '							= Saturday
				dtmFirstPaydayofTaxYear = dtmFirstSundayofTaxYear.AddDays(6)
			Case 0  '							= Sunday
				dtmFirstPaydayofTaxYear = dtmFirstSundayofTaxYear.AddDays(5)
		End Select

		lngOffset = 7 * (vlngTaxWeekNumber - 1)   ' <-turn the week number into a day offset

		rdtmTaxWeekStart = dtmFirstSundayofTaxYear.AddDays(lngOffset)
		rdtmTaxWeekEnd = dtmFirstSaturdayofTaxYear.AddDays(lngOffset)
		rdtmTaxWeekPayDate = dtmFirstPaydayofTaxYear.AddDays(lngOffset)

		CalcDatesForWeek = True

		Exit Function

CalcDatesForWeek_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.CalcDatesForWeek"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	Public Function SelectTargetPeriodWeekRecordsForCurrentTaxYear(ByRef rcolPeriodWeeks As CYRITO.clsPeriodWeeks) As Boolean

		'---------------------------------------------------------------------------------------
		'procedure		:	SelectTargetPeriodWeekRecordsForCurrentTaxYear
		'purpose		:	Returns a collection of this entity.
		'in				:
		'out			:	rcolPeriodWeeks (the collection to be returned), function true/false re success
		'---------------------------------------------------------------------------------------

		On Error GoTo SelectTargetPeriodWeekRecordsForCurrentTaxYear_Error


		Dim objLUTaxYears As New clsLUTaxYears
		Dim objLUTaxYear As clsLUTaxYear
		Dim lngPKLUTaxYear As Integer

		' This call also overwrites gobjGlobalData.PKLUTaxYear.
		SelectTargetLUTaxYearRecords(objLUTaxYears)

		' If no row matches gobjGlobalData.TaxYear, lngPKLUTaxYear stays 0 and the select below
		' runs against key 0.
		For Each objLUTaxYear In objLUTaxYears.CollectionObj
			If objLUTaxYear.TaxYear = gobjGlobalData.TaxYear Then
				lngPKLUTaxYear = objLUTaxYear.PKLUTaxYear
				Exit For
			End If
		Next


		If rcolPeriodWeeks Is Nothing Then
			rcolPeriodWeeks = New clsPeriodWeeks
		End If

		SelectTargetPeriodWeekRecordsForCurrentTaxYear = gobjCYRITO.TorteTecSelectEntityByFK("PeriodWeek", "LUTaxYear", lngPKLUTaxYear, rcolPeriodWeeks)

		Exit Function

SelectTargetPeriodWeekRecordsForCurrentTaxYear_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.SelectTargetPeriodWeekRecordsForCurrentTaxYear"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	Public Function InsertCompanyMonthRecord(ByRef robjCompanyMonth As clsCompanyMonth) As Boolean

		'---------------------------------------------------------------------------------------------------
		'procedure		:	InsertCompanyMonthRecord
		'purpose		:	Inserts this instance of clsCompanyMonth into the database.
		'in				:	robjCompanyMonth (The instance to be inserted), function true/false re success
		'---------------------------------------------------------------------------------------------------

		On Error GoTo InsertCompanyMonthRecord_Error

		' Insert the instance into the database.
		Dim lngInsertedPK As Long = -1
		' The generated key is discarded, so robjCompanyMonth does not receive its PK.
		InsertCompanyMonthRecord = gobjCYRITO.TorteTecInsertEntity("CompanyMonth", robjCompanyMonth, lngInsertedPK)

		Exit Function

InsertCompanyMonthRecord_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.InsertCompanyMonthRecord"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	Public Function InsertCompanyWeekRecord(ByRef robjCompanyWeek As clsCompanyWeek) As Boolean

		'---------------------------------------------------------------------------------------------------
		'procedure		:	InsertCompanyWeekRecord
		'purpose		:	Inserts this instance of clsCompanyWeek into the database.
		'in				:	robjCompanyWeek (The instance to be inserted), function true/false re success
		'---------------------------------------------------------------------------------------------------

		On Error GoTo InsertCompanyWeekRecord_Error

		' Insert the instance into the database.
		Dim lngInsertedPK As Long = -1
		InsertCompanyWeekRecord = gobjCYRITO.TorteTecInsertEntity("CompanyWeek", robjCompanyWeek, lngInsertedPK)


		Exit Function

InsertCompanyWeekRecord_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.InsertCompanyWeekRecord"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function


	Public Function InsertCompanyTwoWeekRecord(ByRef robjCompanyTwoWeek As clsCompanyTwoWeek) As Boolean

		'----------------------------------------------------------------------------------------------------
		'procedure		:	InsertCompanyTwoWeekRecord
		'purpose		:	Inserts this instance of clsCompanyTwoWeek into the database.
		'in				:	robjCompanyTwoWeek (The instance to be inserted), function true/false re success
		'---------------------------------------------------------------------------------------------------

		On Error GoTo InsertCompanyTwoWeekRecord_Error

		' Insert the instance into the database.
		Dim lngInsertedPK As Long = -1
		InsertCompanyTwoWeekRecord = gobjCYRITO.TorteTecInsertEntity("CompanyTwoWeek", robjCompanyTwoWeek, lngInsertedPK)

		Exit Function

InsertCompanyTwoWeekRecord_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.InsertCompanyTwoWeekRecord"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function


	Public Function InsertCompanyFourWeekRecord(ByRef robjCompanyFourWeek As clsCompanyFourWeek) As Boolean

		'---------------------------------------------------------------------------------------------------
		'procedure		:	InsertCompanyFourWeekRecord
		'purpose		:	Inserts this instance of clsCompanyFourWeek into the database.
		'in				:	robjCompanyFourWeek (The instance to be inserted), function true/false re success
		'---------------------------------------------------------------------------------------------------

		On Error GoTo InsertCompanyFourWeekRecord_Error

		' Insert the instance into the database.
		Dim lngInsertedPK As Long = -1
		InsertCompanyFourWeekRecord = gobjCYRITO.TorteTecInsertEntity("CompanyFourWeek", robjCompanyFourWeek, lngInsertedPK)


		Exit Function

InsertCompanyFourWeekRecord_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.InsertCompanyFourWeekRecord"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	Public Function SelectTargetLUTaxYearRecords(ByRef rcolLUTaxYears As CYRITO.clsLUTaxYears) As Boolean

		'---------------------------------------------------------------------------------------
		'procedure		:	SelectTargetLUTaxYearRecords
		'purpose		:	Returns a collection of this entity.
		'in				:
		'out			:	rcolLUTaxYears (the collection to be returned), function true/false re success
		'---------------------------------------------------------------------------------------

		On Error GoTo SelectTargetLUTaxYearRecords_Error

		If rcolLUTaxYears Is Nothing Then
			rcolLUTaxYears = New clsLUTaxYears
		End If

		SelectTargetLUTaxYearRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUTaxYear", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUTaxYears, False, False)
		' Side effect: the global key is taken from the first row returned, whichever year that
		' is. This assumes the lookup returned at least one row.
		gobjGlobalData.PKLUTaxYear = rcolLUTaxYears.Item(1).PKLUTaxYear

		Exit Function

SelectTargetLUTaxYearRecords_Error: 

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.SelectTargetLUTaxYearRecords"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	''' <summary>
	''' One CSV line is written per recordset row, after a header line. If there are no rows, the
	''' file still gets the header alone.
	''' </summary>
	Private Function EmployeeYTDExport(ByVal vstrFilePath As String) As Boolean

		'------------------------------------------------------------------------
		'procedure		:	EmployeeYTDExport
		'purpose		:	produces export file for employee YTDs
		'------------------------------------------------------------------------

		On Error GoTo EmployeeYTDExport_Error

		Dim rstEmployee As ADODB.Recordset 'Holds a TorteTec user recordset
		Dim strExport As String 'Holds the data to be exported
		Dim strExportFileName As String 'Filename for the export file
		Dim strFullExportFileName As String 'Filename for the export file
		Dim lngEmployee As Integer 'Counter for Users Exported
		Dim strCompanyRef As String 'Holds TorteTec Company ref
		Dim strTaxYear As String 'Holds current TALMEVIK Tax Year (e.g 1819)
		Dim strCompanyYTD As String 'Holds the company record(s) for the employee
		Dim strStaffNo As String 'Holds TorteTec staffNumber
		Dim strJoinDate As String
		Dim strLeaveDate As String

		Dim rstExportCount As ADODB.Recordset

		EmployeeYTDExport = True
		strExport = ""

		Cursor.Current = Cursors.WaitCursor

		'gets ytd data
		rstExportCount = New ADODB.Recordset

		BuildrstEmployeeYTDExport(rstExportCount)

		' The column order here must match the order in which each row is concatenated below.
		strExport = "Company Ref,Staff Number,Gross Pay,Tax Paid,Date Joined,Date Left" & _
												",Previous Gross,Previous Tax" & vbNewLine

		If rstExportCount.RecordCount > 0 Then

			prgEmployeeImport.Visible = True
			prgEmployeeImport.Minimum = 0
			prgEmployeeImport.Maximum = rstExportCount.RecordCount

			Do While rstExportCount.EOF = False

				' The tax year is the first 4 characters of the MDI tax-year combo text, for
				' example "1819". It is read again on every row.
				strTaxYear = LeftString((My.Forms.frmMDI.cboTaxYear.Text), 4)
				' A join date is written only when it is inside the selected tax year and later
				' than the default placeholder date. Otherwise the column is left empty. Leave
				' dates follow the same rule.
				If Not IsDateWithinTaxYear(strTaxYear, rstExportCount.Fields("dtmJoinDate").Value) Then
					strJoinDate = ""
				Else
					If rstExportCount.Fields("dtmJoinDate").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
						strJoinDate = ""
					Else
						strJoinDate = rstExportCount.Fields("dtmJoinDate").Value
					End If
				End If
				If Not IsDateWithinTaxYear(strTaxYear, rstExportCount.Fields("dtmLeaveDate").Value) Then
					strLeaveDate = ""
				Else
					If rstExportCount.Fields("dtmLeaveDate").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
						strLeaveDate = ""
					Else
						strLeaveDate = rstExportCount.Fields("dtmLeaveDate").Value
					End If
				End If

				strCompanyRef = rstExportCount.Fields("strClientNumber").Value
				' If a company has no client number, its name is used as the reference.
				If strCompanyRef.Length = 0 Then
					strCompanyRef = rstExportCount.Fields("strCompanyName").Value
					If strCompanyRef.Contains(",") Then
						strCompanyRef = """" & strCompanyRef.Replace("""", """""") & """"
					End If
				End If

				' Values are joined with bare commas; only a company name holding a comma is quoted.
				strExport = strExport & strCompanyRef & _
				 "," & rstExportCount.Fields("strStaffNo").Value & _
				 "," & FormatString(CStr(rstExportCount.Fields("SumofdblGrossPay").Value), "################0.00") & _
				 "," & FormatString(CStr(rstExportCount.Fields("SumofdblTax").Value), "################0.00") & _
				 "," & strJoinDate & _
				 "," & strLeaveDate & _
				 "," & FormatString(CStr(rstExportCount.Fields("SumofdblP45GP").Value), "################0.00") & _
				 "," & FormatString(CStr(rstExportCount.Fields("SumofdblP45Tax").Value), "################0.00") & vbNewLine

				rstExportCount.MoveNext()

				lngEmployee = lngEmployee + 1
				' The bar's Maximum is the RecordCount, so the count must reach it exactly on the
				' last row. DoEvents repaints the form during the loop.
				prgEmployeeImport.Value = lngEmployee
				System.Windows.Forms.Application.DoEvents()
			Loop

		End If

		' Export the variable data
		strFullExportFileName = strExport
		' strFullExportFileName holds the CSV text itself; vstrFilePath is the target.
		EmployeeYTDExport = PrintVPRecord(strFullExportFileName, vstrFilePath)

		' Write progress label to the display
		lblInfo.Text = lngEmployee & " Employees YTD Created." & vbNewLine

		Cursor.Current = Cursors.Default


		Exit Function

EmployeeYTDExport_Error: 

		With Err
			' Unlike the handlers above, this one compares Source with the fixed text "GALNETEC".
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmCompanyUpdate.EmployeeYTDExport"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	''' <summary>
	''' This builds a read-only recordset of summed YTD pay, tax and P45 values from the
	''' qryExportEmployeeYTD text.
	''' </summary>
	Public Function BuildrstEmployeeYTDExport(ByRef rrstEmployee As ADODB.Recordset) As Boolean

		'-------------------------------------------------------------------------
		'procedure	:	BuildrstEmployeeYTDExport
		'in			:	rrstEmployee 	=	Holds Tortetec employee data
		'out		:	Function True/False re success
		'-------------------------------------------------------------------------

		On Error GoTo BuildrstEmployeeYTDExport_Error

		Dim strSQL As String
		Dim strSelectSQL As String
		Dim strOrderBySQL As String
		Dim strWhereSQL As String

		strWhereSQL = ""

		BuildrstEmployeeYTDExport = False

		'initialise the reportvalues object
		If gObjReportValues Is Nothing Then
			gObjReportValues = New clsReportValues
		End If

		strSelectSQL = GetSQL("qryExportEmployeeYTD", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)

		' The ORDER BY is appended to the stored text, so that text must not end with its own
		' ORDER BY or a trailing clause. Sorting by client number, then name, keeps each company's
		' staff together in the export.
		strOrderBySQL = " ORDER BY strClientNumber, strCompanyName, strStaffNo"
		' strWhereSQL is always empty here, so every row the query returns is exported.
		strSQL = strSelectSQL & strWhereSQL & strOrderBySQL

		rrstEmployee = New ADODB.Recordset
		rrstEmployee.LockType = ADODB.LockTypeEnum.adLockReadOnly

		BuildrstEmployeeYTDExport = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployee, ADODB.LockTypeEnum.adLockReadOnly)


		Exit Function

BuildrstEmployeeYTDExport_Error: 

		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmCompanyUpdate.BuildrstEmployeeYTDExport"
			End If
			.Raise(.Number, .Source, .Description)
		End With
	End Function

	Private Sub lblInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInfo.Click
	End Sub
End Class
