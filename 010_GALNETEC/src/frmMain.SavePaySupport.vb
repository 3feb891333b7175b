' Partial frmMain members that support saving a pay record. One writes the active SQL Server
' requests to the error log when a deadlock occurs. One records auto-enrolment history when a
' pension ends on or before the pay reference period. Two copy pay-level holiday and absence
' entries into employee holiday and absence rows, and one shows pension issues found for the saved
' pay. The last two test whether a join or leave date falls in a numbered pay period. They share
' form state (mObjPay, mcolEmployeePensionFunds) and gobjGlobalData's current employee, company
' and configuration; the On Error routines relabel a "GALNETEC" error source with their own name
' and re-raise.
Option Strict Off
Option Explicit On

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	' Writes details of deadlocks to the Error log
	' Usage: call when a deadlock occurs
	Private Sub WriteDeadlockTransactionLog()
		Dim drwProcess As System.Data.DataRow
		Dim dtbProcesses As System.Data.DataTable
		Dim objDynamicSQL As New VALRAVAN.clsDynamicSQL
		dtbProcesses = New System.Data.DataTable
		Dim strSQL As String
		Try
			' Each active request is joined to its process row by session id, and dm_exec_sql_text
			' supplies the statement text. Sleeping and background processes are filtered out, so
			' only work in progress is logged.
			strSQL = " select p.spid, p.status, p.hostname, p.loginame, p.cpu, r.start_time, t.text  from sys.dm_exec_requests as r, sys.sysprocesses p  cross apply sys.dm_exec_sql_text(p.sql_handle) t  where p.status not in ('sleeping', 'background')  and r.session_id=p.spid "
			' When GetDynamicSQL returns False, nothing is written to the log.
			If objDynamicSQL.GetDynamicSQL(dtbProcesses, strSQL) Then
				For Each drwProcess In dtbProcesses.Rows
					' One error-log line per active request, with every field trimmed and an empty
					' second argument.
					WriteErrorLog("Login :" & drwProcess("loginame").ToString().Trim() & " Host :" & drwProcess("hostname").ToString().Trim() & " status : " & drwProcess("status").ToString().Trim() & " spid : " & drwProcess("spid").ToString().Trim() & " cpu : " & drwProcess("cpu").ToString().Trim() & " start_time : " & drwProcess("start_time").ToString().Trim() & " text : " & drwProcess("text").ToString().Trim(), "")
				Next
			End If
		Catch ex As Exception
			' A bare Throw re-raises the original exception with its stack intact, so a logging
			' failure reaches the caller.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' For each auto-enrolment pension with a real end date, writes a change-to-manual history
	''' entry against the current pay. With a period of 6 Apr to 5 May, an end of 20 Apr is written
	''' at once; an end of 1 Mar is written only if not already recorded; an end of 10 May is
	''' skipped.
	''' </summary>
	Private Sub setPensionContributionsEnded(ByVal vdtmPayReferenceStartDate As Date, ByVal vdtmPayReferenceEndDate As Date, ByRef rblnCommitTransaction As Boolean)
		Dim objEmp As Object
		Dim dtmDateGateway As Date
		
		
		On Error GoTo ErrTrap
		
		If Not mcolEmployeePensionFunds Is Nothing Then
			' objEmp is declared As Object, so PensionEndDate and AEPension are resolved
			' late-bound at run time under Option Strict Off.
			For	Each objEmp In mcolEmployeePensionFunds.CollectionObj
				' End dates not later than the default "checking" date count as unset and are
				' ignored.
				If objEmp.PensionEndDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And objEmp.AEPension = True Then
					dtmDateGateway = objEmp.PensionEndDate
					' Both period bounds are inclusive, and the comparison is made on the
					' CDate2Julian values of the dates.
					If CDate2Julian(dtmDateGateway) >= CDate2Julian(vdtmPayReferenceStartDate) And CDate2Julian(dtmDateGateway) <= CDate2Julian(vdtmPayReferenceEndDate) Then
						SetAutoEnrolHistory(rblnCommitTransaction, vdtmPayReferenceStartDate, VALRAVAN.clsAutoEnrolment.enmAutoEnrolHistoryType.enmAEPensionContributionChangeToManual, mObjPay.PKPay, objEmp.PensionEndDate)
					ElseIf CDate2Julian(dtmDateGateway) <= CDate2Julian(vdtmPayReferenceEndDate) Then 
						' This guard stops a pension ended in an earlier period from adding
						' history on every later pay. The check is keyed on the current employee,
						' not on the individual fund.
						If Not HasPensionBeenEnded(gobjGlobalData.CurrentEmployee.PKEmployee) Then
							SetAutoEnrolHistory(rblnCommitTransaction, vdtmPayReferenceStartDate, VALRAVAN.clsAutoEnrolment.enmAutoEnrolHistoryType.enmAEPensionContributionChangeToManual, mObjPay.PKPay, objEmp.PensionEndDate)
						End If
					End If
				End If
			Next objEmp
		End If
		
		
		' Exit Sub keeps the normal path from falling into ErrTrap.
		Exit Sub
		
ErrTrap: 
		
		With Err
			' Errors from any other source keep their original Source when re-raised.
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.setPensionContributionsEnded"
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Sub
	
	''' <summary>
	''' Only runs under the Normal feature set; otherwise it returns True without touching any row.
	''' When FKEmployeeHoliday finds an existing row, that row is updated; otherwise a new row is
	''' built for the current employee. SaveRow sets rintPKRowInserted.
	''' </summary>
	Private Function CopyPayHolidaytoEmployeeHoliday(ByVal vobjPayHoliday As CYRITO.clsPayHoliday, ByRef rintPKRowInserted As Integer) As Boolean
		
		Dim blnSuccess As Boolean = True
		Dim objEmployeeHoliday As IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayRow
		Dim objEmployeeHolidays As IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDataTable = New IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDataTable
		Dim objEmployeeHolidayService As New VALRAVAN.clsEmployeeHoliday
		Dim mcolmessages As New List(Of VALRAVAN.clsBLLMessage)
		On Error GoTo ErrTrap
		blnSuccess = True
		If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = GalneRen.Generic.Enums.FeatureSet.Normal Then
			With vobjPayHoliday
				If objEmployeeHolidayService.GetEmployeeHolidayRow(CInt(vobjPayHoliday.FKEmployeeHoliday), objEmployeeHolidays) Then
					' The first returned row is the one updated.
					objEmployeeHoliday = objEmployeeHolidays(0)
					' An existing row gets the pay's credits in the "actual" credits column, while
					' a new row receives them in dblHolidayPayCreditsTaken.
					objEmployeeHoliday.dblActualHolidayPayCreditsTaken = .HolidayPayCreditsTaken
				Else
					' NewRow gives a detached row; it is handed straight to SaveRow rather than
					' added to the table.
					objEmployeeHoliday = objEmployeeHolidays.NewRow
					objEmployeeHoliday.lngFKEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
					objEmployeeHoliday.dblHolidayPayCreditsTaken = .HolidayPayCreditsTaken
				End If
				
				' Start and end dates not after the checking default are stored as the setting
				' default instead.
				If .StartDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
					objEmployeeHoliday.dtmStartDate = .StartDate
				Else
					objEmployeeHoliday.dtmStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
				End If
				If .EndDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
					objEmployeeHoliday.dtmEndDate = .EndDate
				Else
					objEmployeeHoliday.dtmEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
				End If
				
				' There are three outcomes. HolidayHours copies HolidayTaken into the hours column
				' with type Holiday. A positive HolidayGPPer sets type HolidayGrosspay and copies
				' no amount. Otherwise HolidayTaken goes into dblHolidayTaken with type
				' HolidayHours.
				If .HolidayHours Then
					objEmployeeHoliday.dblHolidayHoursTaken = .HolidayTaken
					objEmployeeHoliday.lngenmAbsenceType = IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDTO.enmAbsenceType.Holiday
				Else
					If .HolidayGPPer > 0 Then
						objEmployeeHoliday.lngenmAbsenceType = IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDTO.enmAbsenceType.HolidayGrosspay
					Else
						objEmployeeHoliday.dblHolidayTaken = .HolidayTaken
						objEmployeeHoliday.lngenmAbsenceType = IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDTO.enmAbsenceType.HolidayHours
					End If
				End If
				' Only the first BLL message is shown, so a False return is expected to come with
				' at least one message.
				If objEmployeeHolidayService.SaveRow(objEmployeeHoliday, rintPKRowInserted, mcolmessages) = False Then
					DisplayWarningMessage(mcolmessages(0).MessageDescription)
					blnSuccess = False
				End If
			End With
		End If
		' Returning here keeps success from falling into ErrTrap.
		Return blnSuccess
		
ErrTrap: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.CopyPayHolidaytoEmployeeHoliday"
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
	
	''' <summary>
	''' Mirrors the holiday copy under the same feature-set gate. An existing absence row has only
	''' its dates and description refreshed. A new row also gets the current employee and an absence
	''' type.
	''' </summary>
	Private Function CopyPayAbsencetoEmployeeAbsence(ByVal vobjPayAbsence As CYRITO.clsPayAbsence, ByRef rintPKRowInserted As Integer) As Boolean
		
		Dim blnSuccess As Boolean = True
		Dim objEmployeeAbsence As IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceRow
		Dim objEmployeeAbsences As IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable = New IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable
		Dim objEmployeeAbsenceService As New VALRAVAN.clsEmployeeAbsence
		Dim mcolmessages As New List(Of VALRAVAN.clsBLLMessage)
		On Error GoTo ErrTrap
		blnSuccess = True
		If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = GalneRen.Generic.Enums.FeatureSet.Normal Then
			With vobjPayAbsence
				' When a row is found, its type and employee are left as stored.
				If objEmployeeAbsenceService.GetEmployeeAbsenceRow(CInt(vobjPayAbsence.FKEmployeeAbsence), objEmployeeAbsences) Then
					objEmployeeAbsence = objEmployeeAbsences(0)
					objEmployeeAbsence.dtmAbsenceStartDate = .AbsenceStartDate
					objEmployeeAbsence.dtmAbsenceEndDate = .AbsenceEndDate
					objEmployeeAbsence.strAbsenceDescription = .AbsenceDescription
				Else
					objEmployeeAbsence = objEmployeeAbsences.NewRow
					objEmployeeAbsence.dtmAbsenceStartDate = .AbsenceStartDate
					objEmployeeAbsence.dtmAbsenceEndDate = .AbsenceEndDate
					objEmployeeAbsence.strAbsenceDescription = .AbsenceDescription
					objEmployeeAbsence.lngFKEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
					' AbsenceAuthorised True gives NonSickAbsence; anything else gives
					' NonSickAbsenceNotAuthorised.
					If .AbsenceAuthorised = True Then
						objEmployeeAbsence.lngenmAbsenceType = IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDTO.enmAbsenceType.NonSickAbsence
					Else
						objEmployeeAbsence.lngenmAbsenceType = IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDTO.enmAbsenceType.NonSickAbsenceNotAuthorised
					End If
				End If
				' As with holidays, only the first message is displayed on a failed save.
				If objEmployeeAbsenceService.SaveRow(objEmployeeAbsence, rintPKRowInserted, mcolmessages) = False Then
					DisplayWarningMessage(mcolmessages(0).MessageDescription)
					blnSuccess = False
				End If
			End With
		End If
		Return blnSuccess
		
ErrTrap: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.CopyPayAbsencetoEmployeeAbsence"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Fetches pension issue messages for the current pay, labelling them with "Forenames Surname
	''' (StaffNo)". It then shows them all in one warning.
	''' </summary>
	Private Function SavePayUserNotifications()
		'code added to display error messages if any in pay summary
		Dim colmessages As List(Of String)
		Dim objPayPensionFund As VALRAVAN.clsPayPensionFund = New VALRAVAN.clsPayPensionFund
		Dim objPayPensionFunds As IXVENOR.Datasets.Standard.dstPayPensionFund.tblPayPensionFundDataTable = New IXVENOR.Datasets.Standard.dstPayPensionFund.tblPayPensionFundDataTable
		Dim objPayPensionFundRow As IXVENOR.Datasets.Standard.dstPayPensionFund.tblPayPensionFundRow
		colmessages = New List(Of String)
		Dim strMessage As String = ""
		Dim strOverallMessage As String = ""
		Try
			
			If objPayPensionFund.GetListOfPayPensionIssuesByFKPay(CInt(mObjPay.PKPay), gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname & " (" & gobjGlobalData.CurrentEmployee.StaffNo & ")", colmessages) Then
				For Each strMsg As String In colmessages
					strMessage = strMsg
					' Messages are joined with CRLF and no leading separator; for example "A" and
					' "B" become "A" CRLF "B".
					If strOverallMessage.Length > 0 Then
						strOverallMessage += vbCrLf + strMessage
					Else
						strOverallMessage = strMessage
					End If
				Next strMsg
				DisplayWarningMessage(strOverallMessage)
			End If
		Catch ex As Exception
			Throw ex
		End Try
		
	End Function
	
	''' <summary>
	''' Looks up the pay frequency text by key and loads the company calendar for that frequency. It
	''' then checks whether the join date lies within the chosen period, inclusive. Returns False if
	''' either lookup fails.
	''' </summary>
	Public Function StarterInPeriod(ByVal vintPeriod As Integer, ByVal vlngFKLUPayFrequency As Integer, ByVal vdtmJoinDate As Date) As Boolean
		Dim objCompanyFourWeeks As CYRITO.clsCompanyFourWeeks
		Dim objCompanyMonths As CYRITO.clsCompanyMonths
		Dim objCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
		Dim objCompanyWeeks As CYRITO.clsCompanyWeeks
		Dim objLUPayFrequencys As CYRITO.clsLUPayFrequencys
		Dim objCompanyFourWeek As CYRITO.clsCompanyFourWeek
		Dim objCompanyMonth As CYRITO.clsCompanyMonth
		Dim objCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
		Dim objCompanyWeek As CYRITO.clsCompanyWeek
		Dim blnStarterInPeriod As Boolean
		Dim strPayFrequency As String = ""
		blnStarterInPeriod = False
		On Error GoTo ErrTrap
		objLUPayFrequencys = New CYRITO.clsLUPayFrequencys
		If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngFKLUPayFrequency, objLUPayFrequencys) Then
			' The lookup collection is read from index 1, the single matched entry.
			strPayFrequency = objLUPayFrequencys.Item(1).PayFrequency
			' Matching ignores case, and any text other than the three weekly forms is treated as
			' monthly.
			Select Case strPayFrequency.ToUpper
				Case "WEEKLY"
					objCompanyWeeks = New CYRITO.clsCompanyWeeks
					If gobjCYRITO.TorteTecSelectEntityByFK("CompanyWeek", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objCompanyWeeks, "") Then
						objCompanyWeek = objCompanyWeeks.Item(vintPeriod)
						If vdtmJoinDate >= objCompanyWeek.WeekStartDate And vdtmJoinDate <= objCompanyWeek.WeekEndDate Then
							blnStarterInPeriod = True
						End If
					End If
				Case "2-WEEKLY"
					objCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
					If gobjCYRITO.TorteTecSelectEntityByFK("CompanyTwoWeek", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objCompanyTwoWeeks, "") Then
						' Integer division maps the period number onto the two-week calendar; for
						' example, period 6 or 7 selects item 3.
						objCompanyTwoWeek = objCompanyTwoWeeks.Item(vintPeriod \ 2)
						If vdtmJoinDate >= objCompanyTwoWeek.WeekStartDate And vdtmJoinDate <= objCompanyTwoWeek.WeekEndDate Then
							blnStarterInPeriod = True
						End If
					End If
				Case "4-WEEKLY"
					objCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
					If gobjCYRITO.TorteTecSelectEntityByFK("CompanyFourWeek", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objCompanyFourWeeks, "") Then
						' Likewise period 6 or 7 selects four-week item 1.
						objCompanyFourWeek = objCompanyFourWeeks.Item(vintPeriod \ 4)
						If vdtmJoinDate >= objCompanyFourWeek.WeekStartDate And vdtmJoinDate <= objCompanyFourWeek.WeekEndDate Then
							blnStarterInPeriod = True
						End If
					End If
				Case Else
					objCompanyMonths = New CYRITO.clsCompanyMonths
					If gobjCYRITO.TorteTecSelectEntityByFK("CompanyMonth", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objCompanyMonths, "") Then
						' Monthly periods index the month calendar directly by period number.
						objCompanyMonth = objCompanyMonths.Item(vintPeriod)
						If vdtmJoinDate >= objCompanyMonth.MonthStartDate And vdtmJoinDate <= objCompanyMonth.MonthEndDate Then
							blnStarterInPeriod = True
						End If
					End If
			End Select
		End If
		
		' Returning here keeps the result from falling into ErrTrap.
		Return blnStarterInPeriod
		
ErrTrap: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.StarterInPeriod"
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
	
	''' <summary>
	''' Same period mapping as StarterInPeriod but tested against the leave date; keep the two in
	''' step when changing how periods map to calendar items.
	''' </summary>
	Public Function LeaverInPeriod(ByVal vintPeriod As Integer, ByVal vlngFKLUPayFrequency As Integer, ByVal vdtmLeaveDate As Date) As Boolean
		Dim objCompanyFourWeeks As CYRITO.clsCompanyFourWeeks
		Dim objCompanyMonths As CYRITO.clsCompanyMonths
		Dim objCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
		Dim objCompanyWeeks As CYRITO.clsCompanyWeeks
		Dim objLUPayFrequencys As CYRITO.clsLUPayFrequencys
		Dim objCompanyFourWeek As CYRITO.clsCompanyFourWeek
		Dim objCompanyMonth As CYRITO.clsCompanyMonth
		Dim objCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
		Dim objCompanyWeek As CYRITO.clsCompanyWeek
		Dim blnLeaverInPeriod As Boolean
		Dim strPayFrequency As String = ""
		blnLeaverInPeriod = False
		On Error GoTo ErrTrap
		objLUPayFrequencys = New CYRITO.clsLUPayFrequencys
		If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngFKLUPayFrequency, objLUPayFrequencys) Then
			' Reads the single matched frequency from index 1.
			strPayFrequency = objLUPayFrequencys.Item(1).PayFrequency
			Select Case strPayFrequency.ToUpper
				Case "WEEKLY"
					objCompanyWeeks = New CYRITO.clsCompanyWeeks
					If gobjCYRITO.TorteTecSelectEntityByFK("CompanyWeek", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objCompanyWeeks, "") Then
						objCompanyWeek = objCompanyWeeks.Item(vintPeriod)
						If vdtmLeaveDate >= objCompanyWeek.WeekStartDate And vdtmLeaveDate <= objCompanyWeek.WeekEndDate Then
							blnLeaverInPeriod = True
						End If
					End If
				Case "2-WEEKLY"
					objCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
					If gobjCYRITO.TorteTecSelectEntityByFK("CompanyTwoWeek", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objCompanyTwoWeeks, "") Then
						' Period 6 or 7 maps to two-week item 3, as in StarterInPeriod.
						objCompanyTwoWeek = objCompanyTwoWeeks.Item(vintPeriod \ 2)
						If vdtmLeaveDate >= objCompanyTwoWeek.WeekStartDate And vdtmLeaveDate <= objCompanyTwoWeek.WeekEndDate Then
							blnLeaverInPeriod = True
						End If
					End If
				Case "4-WEEKLY"
					objCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
					If gobjCYRITO.TorteTecSelectEntityByFK("CompanyFourWeek", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objCompanyFourWeeks, "") Then
						' Period 6 or 7 maps to four-week item 1.
						objCompanyFourWeek = objCompanyFourWeeks.Item(vintPeriod \ 4)
						If vdtmLeaveDate >= objCompanyFourWeek.WeekStartDate And vdtmLeaveDate <= objCompanyFourWeek.WeekEndDate Then
							blnLeaverInPeriod = True
						End If
					End If
				Case Else
					objCompanyMonths = New CYRITO.clsCompanyMonths
					If gobjCYRITO.TorteTecSelectEntityByFK("CompanyMonth", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objCompanyMonths, "") Then
						objCompanyMonth = objCompanyMonths.Item(vintPeriod)
						' Inclusive on both month bounds.
						If vdtmLeaveDate >= objCompanyMonth.MonthStartDate And vdtmLeaveDate <= objCompanyMonth.MonthEndDate Then
							blnLeaverInPeriod = True
						End If
					End If
			End Select
		End If
		
		' Returning here keeps the result from falling into ErrTrap.
		Return blnLeaverInPeriod
		
ErrTrap: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.LeaverInPeriod"
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
End Class
