' Builds the in-memory records for one imported company (company settings, bank, bank account and
' its pay-period calendars) from the source application named by gobjGlobalData.SourceAppType.
' Type 6 copies fields from an already-loaded clsSourceCompany, type 0 reads one fixed-length
' record from the company file in gobjGlobalData.SourceFolder, and type 1 fills nothing. Both
' filled branches resolve lookup keys (section and pay frequency, plus payslip report and tax
' district for type 6) before setting the company fields. Both then take their period dates from
' the current tax year's period weeks. Any error is re-raised to the caller after the company
' file, if open, is closed.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports Constants = GalneRen.Generic.Constants


Partial Module modSource
	
	''' <summary>
	''' The ByRef objects and collections are filled in place and created first when passed as
	''' Nothing. The period collections are appended to, not cleared. The function returns True when
	''' it finishes and never returns False, because every failure is raised to the caller instead.
	''' </summary>
	Public Function SelectSourceCompanyRecord(ByVal vlngCompanyNumber As Integer, ByVal vcolLUPayFrequencys As clsLUPayFrequencys, ByVal vcolLUBACSFileFormats As clsLUBACSFileFormats, ByRef robjCompany As clsCompany, ByRef robjBankAccount As clsBankAccount, ByRef robjLUBank As clsLUBank, ByRef rcolCompanyMonths As clsCompanyMonths, ByRef rcolCompanyWeeks As clsCompanyWeeks, ByRef rcolCompanyTwoWeeks As clsCompanyTwoWeeks, ByRef rcolCompanyFourWeeks As clsCompanyFourWeeks, ByRef rstrSCONCOMP As String, ByRef rstrSCONCOSR As String, ByVal vobjSourceCompany As clsSourceCompany) As Boolean
		

		Dim lngLUCompanyDefault As Integer
		Dim lngDefaultSection As Integer
		Dim lngDefaultFrequency As Integer
		Dim lngDefaultPayslipReport As Integer
		Dim lngTaxDistrict As Integer
		Dim dtmPayDate, dtmMonthEndDate, dtmMonthStartDate As Date
		
		Dim colAEGroups As clsAEGroups
		Dim colPaymentSources As clsPaymentSources
		Dim colReports As clsReports
		Dim colSections As clsSections
		Dim colTaxDistricts As clsTaxDistricts
		Dim lngIterator As Integer
		' Nonzero only while the company file is open, so the error handler knows whether there is
		' a file channel to close.
		Dim lngFileNumber As Integer
		Dim objCompanyWeek As clsCompanyWeek
		Dim objCompanyTwoWeek As New clsCompanyTwoWeek
		Dim objFinalTwoWeek As clsCompanyTwoWeek
		Dim objCompanyFourWeek As New clsCompanyFourWeek
		Dim objFinalFourWeek As clsCompanyFourWeek
		Dim objCompanyMonth As clsCompanyMonth
		Dim lngLUBACSFileFormat As Integer
		Dim strECON As String
		Dim strYear As String
		Dim udtGoldCoRecord As QGOLDCO
		
		udtGoldCoRecord = New QGOLDCO
		
		colSections = New clsSections
		colTaxDistricts = New clsTaxDistricts
		colReports = New clsReports
		colAEGroups = New clsAEGroups
		colPaymentSources = New clsPaymentSources
		lngFileNumber = 0
		
		On Error GoTo ErrLabel
		
		' An object passed in is reused as it is, so any field the selected branch does not set
		' keeps the caller's value.
		If robjCompany Is Nothing Then
			robjCompany = New clsCompany
		End If
		
		If robjBankAccount Is Nothing Then
			robjBankAccount = New clsBankAccount
		End If
		
		If robjLUBank Is Nothing Then
			robjLUBank = New clsLUBank
		End If
		
		If rcolCompanyMonths Is Nothing Then
			rcolCompanyMonths = New clsCompanyMonths
		End If
		
		If rcolCompanyWeeks Is Nothing Then
			rcolCompanyWeeks = New clsCompanyWeeks
		End If
		
		If rcolCompanyTwoWeeks Is Nothing Then
			rcolCompanyTwoWeeks = New clsCompanyTwoWeeks
		End If
		
		If rcolCompanyFourWeeks Is Nothing Then
			rcolCompanyFourWeeks = New clsCompanyFourWeeks
		End If
		
		' Only source types 6, 0 and 1 are handled; any other type skips all filling and still
		' returns True.
		Select Case gobjGlobalData.SourceAppType
			
			
			Case 6
				
				strECON = vobjSourceCompany.Section
				
				' An empty source section is mapped to "(None)", the same section name the type 0
				' branch always uses.
				If strECON = "" Then
					strECON = "(None)"
				End If
				
				' Loads the section list, then resolves the name into lngDefaultSection. That
				' value becomes FKSection and is also passed to the pay-frequency lookup on the
				' next line.
				SelectSectionRecords(colSections)
				Call IdentifySectionRecord(strECON, colSections, lngDefaultSection)
				' lngFileNumber is still 0 here, because no file is opened in this branch.
				Call IdentifyLUPayFrequencyRecord(vobjSourceCompany.PayFrequency, vcolLUPayFrequencys, lngDefaultSection, lngFileNumber, lngDefaultFrequency)
				
				With robjCompany
					.FKBankAccount = -1
					.FKLUPayFrequency = lngDefaultFrequency
					.FKContact = -1
					
					Call SelectReportRecords(colReports)
					
					' Maps the source payslip type to a report number and resolves it through
					' colReports. Types 0 and 7, and any type not listed, all fall back to report
					' 15.
					Select Case vobjSourceCompany.PayslipType
						
						Case 0
							' General
							Call IdentifyReportRecord(15, colReports, lngDefaultPayslipReport)
							
						Case 1
							Call IdentifyReportRecord(38, colReports, lngDefaultPayslipReport)
							
						Case 10
							Call IdentifyReportRecord(134, colReports, lngDefaultPayslipReport)
							
						Case 7
							Call IdentifyReportRecord(15, colReports, lngDefaultPayslipReport)
							
						Case 13
							Call IdentifyReportRecord(120, colReports, lngDefaultPayslipReport)
							
						Case 8
							Call IdentifyReportRecord(107, colReports, lngDefaultPayslipReport)
							
						Case 12
							Call IdentifyReportRecord(114, colReports, lngDefaultPayslipReport)
							
						Case 11
							Call IdentifyReportRecord(135, colReports, lngDefaultPayslipReport)
							
						Case 18
							Call IdentifyReportRecord(54, colReports, lngDefaultPayslipReport)
							
							
						Case 4
							
							Call IdentifyReportRecord(83, colReports, lngDefaultPayslipReport)
							
						Case 3
							Call IdentifyReportRecord(39, colReports, lngDefaultPayslipReport)
							
						Case 6
							
							Call IdentifyReportRecord(175, colReports, lngDefaultPayslipReport)
							
						Case 5
							Call IdentifyReportRecord(176, colReports, lngDefaultPayslipReport)
							
						Case 2
							Call IdentifyReportRecord(35, colReports, lngDefaultPayslipReport)
							
						Case 9
							Call IdentifyReportRecord(123, colReports, lngDefaultPayslipReport)
							
						Case 14
							Call IdentifyReportRecord(139, colReports, lngDefaultPayslipReport)
						Case 16
							Call IdentifyReportRecord(159, colReports, lngDefaultPayslipReport)
						Case 17
							Call IdentifyReportRecord(167, colReports, lngDefaultPayslipReport)
						Case 20
							Call IdentifyReportRecord(184, colReports, lngDefaultPayslipReport)
						Case 22
							Call IdentifyReportRecord(185, colReports, lngDefaultPayslipReport)
						Case 21
							Call IdentifyReportRecord(195, colReports, lngDefaultPayslipReport)
						Case 23
							Call IdentifyReportRecord(207, colReports, lngDefaultPayslipReport)
						Case Else
							' Default to General
							Call IdentifyReportRecord(15, colReports, lngDefaultPayslipReport)
							
					End Select
					
					.FKPayslipReport = lngDefaultPayslipReport
					.FKSection = lngDefaultSection
					
					' The GL code layout keeps only the event segment (length 10 at position 0).
					' All other segment lengths and positions are set to -1.
					.GLCode = ""
					.GLCodeCompanyLength = -1
					.GLCodeDivisionLength = -1
					.GLCodeDepartmentLength = -1
					.GLCodeLocationLength = -1
					.GLCodeEventLength = 10
					.GLCodeCompanyPosition = -1
					.GLCodeDivisionPosition = -1
					.GLCodeDepartmentPosition = -1
					.GLCodeLocationPosition = -1
					.GLCodeEventPosition = 0
					.VPCompanyRef = ""
					.CompanyName = vobjSourceCompany.CompanyName
					.Address1 = vobjSourceCompany.Address1
					.Address2 = vobjSourceCompany.Address2
					.Address3 = vobjSourceCompany.Address3
					' Only Address4 and Postcode are trimmed in this branch; the other address
					' lines are copied as they come.
					.Address4 = Trim(vobjSourceCompany.Address4)
					.Postcode = Trim((vobjSourceCompany.PostCode))
					
					' An empty source country leaves the company's existing Country unchanged.
					If vobjSourceCompany.Country.Length > 0 Then
						.Country = vobjSourceCompany.Country
					End If
					
					.PhoneNumber = vobjSourceCompany.PhoneNumber
					.TaxRef = vobjSourceCompany.TaxRef
					.AutoPayRef = vobjSourceCompany.BSocRollNo
					.AutoPayAcNo = ""
					.AutoPayCustomerNumber = vobjSourceCompany.BOBSAutopayNo
					.Department = True
					.Division = True
					.Location = True
					
					.ViewByDepartment = 0
					.ViewByDivision = 0
					.ViewByLocation = 0
					
					
					' Non-numeric NICMethod or CalculationType values are skipped, so those fields
					' keep their previous values.
					If IsNumeric(vobjSourceCompany.NICMethod) = True Then
						.NICMethod = CLng(vobjSourceCompany.NICMethod)
					End If
					
					' A numeric allowance is always copied, but EmploymentAllowance is set to 1
					' only when it is above zero. For example, 3000 sets the flag, while 0 leaves
					' the flag as it was.
					If IsNumeric(vobjSourceCompany.BFEmpAllowance) = True Then
						.BFEmpAllowance = vobjSourceCompany.BFEmpAllowance
						If .BFEmpAllowance > 0 Then .EmploymentAllowance = 1
						If IsNumeric(vobjSourceCompany.EABroughtForwardPeriod) = True Then .EABroughtForwardPeriod = vobjSourceCompany.EABroughtForwardPeriod
					End If
					
					If IsNumeric(vobjSourceCompany.CalculationType) Then
						.CalculationType = CLng(vobjSourceCompany.CalculationType)
					End If
					
					.EOYPermit = ""
					
					' Client-code mode or the all-company employee search marks pay periods as
					' accepted. The same condition drives ParallelRun and GoLiveDate further down.
					If gobjGlobalData.ClientCodeMode Or gobjGlobalData.SearchAllCompaniesForEmployee Then
						.PayPeriodsAccepted = True
					Else
						.PayPeriodsAccepted = False
					End If
					
					.Closed = False
					.Locked = False
					.TaxCodesUplifted = False
					
					.SortByStaffNumber = False
					.SortByStaffName = True
					.SortByCurrentTaxPeriod = False
					
					.IncludeLeavers = True
					.AlwaysExpandDisplayTree = True
					.MigrationToNextTaxYear = 0
					
					
					.ECON = vobjSourceCompany.ECON
					.ECONSuffix = vobjSourceCompany.ECONSuffix
					
					.ECONSchemeType = -1
					
					.EmpAllowSubmissionDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					.COTAXUTR = vobjSourceCompany.COTAXUTR
					.SAUTR = vobjSourceCompany.SAUTR
					
					.HolidayGPPer = 0
					.GrossPayLimit = 0
					.TreeViewDisplayOrder = -1
					.LockedDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					.LockedBy = ""
					
					.CreationDate = VB.Now
					.ModificationDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					.BACSDefaultPath = ""
					.CessationDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					.ClientNumber = vobjSourceCompany.ClientNumber
					.EmailAddress = vobjSourceCompany.EmailAddress
					' Only a portal row status of 1 is moved to 2; any other status is left alone.
					If .enmPortalRowStatus = 1 Then
						.enmPortalRowStatus = 2
					End If
					
					.AccountOffice = vobjSourceCompany.AccountOffice
					.AccountOfficeRef = vobjSourceCompany.AccountOfficeRef
					.EmailPassword = vobjSourceCompany.EmailPassword
					.RTIEnabled = True
					.RTIOnboarded = True
					
					.UserDefinedLabel1 = vobjSourceCompany.UserDefinedLabel1
					.UserDefinedLabel2 = vobjSourceCompany.UserDefinedLabel2
					.UserDefinedLabel3 = vobjSourceCompany.UserDefinedLabel3
					.UserDefinedLabel4 = vobjSourceCompany.UserDefinedLabel4
					.UserDefinedLabel5 = vobjSourceCompany.UserDefinedLabel5
					
					.AllowTalmevikToAssessWorkers = vobjSourceCompany.AllowTalmevikAssessWorkers
					.PostponeAssessonStaging = vobjSourceCompany.PostponeAssessonStaging
					' Each postponement is converted through ConvertPayPeriodToPostponementIndex
					' with its frequency label only when it is positive. Zero or negative source
					' values leave the company's field untouched. The new-employee and EJ sets
					' below follow the same rule.
					If vobjSourceCompany.WeeklyPostponement > 0 Then
						.WeeklyPostponement = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.WeeklyPostponement, "Weekly")
					End If
					If vobjSourceCompany.TwoWeeklyPostponement > 0 Then
						.TwoWeeklyPostponement = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.TwoWeeklyPostponement, "2-weekly")
					End If
					If vobjSourceCompany.FourWeeklyPostponement > 0 Then
						.FourWeeklyPostponement = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.FourWeeklyPostponement, "4-weekly")
					End If
					If vobjSourceCompany.MonthlyPostponement > 0 Then
						.MonthlyPostponement = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.MonthlyPostponement, "Monthly")
					End If
					
					.DefineOwnPostponementOnStaging = vobjSourceCompany.DefineOwnPostponementOnStaging
					.DelayAssessmentDate = vobjSourceCompany.DelayAssessmentDate
					.PostponeNewEmployees = vobjSourceCompany.PostponeNewEmployees
					If vobjSourceCompany.WeeklyPostponementNewEmp > 0 Then
						.WeeklyPostponementNewEmp = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.WeeklyPostponementNewEmp, "Weekly")
					End If
					If vobjSourceCompany.TwoWeeklyPostponementNewEmp > 0 Then
						.TwoWeeklyPostponementNewEmp = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.TwoWeeklyPostponementNewEmp, "2-weekly")
					End If
					If vobjSourceCompany.FourWeeklyPostponementNewEmp > 0 Then
						.FourWeeklyPostponementNewEmp = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.FourWeeklyPostponementNewEmp, "4-weekly")
					End If
					If vobjSourceCompany.MonthlyPostponementNewEmp > 0 Then
						.MonthlyPostponementNewEmp = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.MonthlyPostponementNewEmp, "Monthly")
					End If
					.WholeMonthPostponementOnNewEmp = vobjSourceCompany.WholeMonthPostponementOnNewEmp
					.PostponeAllNewEmps = vobjSourceCompany.PostponeAllNewEmps
					.EnableEJPostponement = vobjSourceCompany.EnableEJPostponement
					If vobjSourceCompany.WeeklyPostponementEJ > 0 Then
						.WeeklyPostponementEJ = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.WeeklyPostponementEJ, "Weekly")
					End If
					If vobjSourceCompany.TwoWeeklyPostponementEJ > 0 Then
						.TwoWeeklyPostponementEJ = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.TwoWeeklyPostponementEJ, "2-weekly")
					End If
					If vobjSourceCompany.FourWeeklyPostponementEJ > 0 Then
						.FourWeeklyPostponementEJ = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.FourWeeklyPostponementEJ, "4-weekly")
					End If
					If vobjSourceCompany.MonthlyPostponementEJ > 0 Then
						.MonthlyPostponementEJ = ConvertPayPeriodToPostponementIndex(vobjSourceCompany.MonthlyPostponementEJ, "Monthly")
					End If
					.WholeMonthPostponementOnEJ = vobjSourceCompany.WholeMonthPostponementOnEJ
					.PostponeAllEJs = vobjSourceCompany.PostponeAllEJs
					
					.ProRataAgreement = vobjSourceCompany.ProRataAgreement
					.enmPayPeriodPRPType = vobjSourceCompany.enmPayPeriodPRPType
					
					.UsePayrollGroupsForReportDistribution = vobjSourceCompany.UsePayrollGroupsForReportDistribution
					If gobjGlobalData.ClientCodeMode Or gobjGlobalData.SearchAllCompaniesForEmployee Then
						.ParallelRun = False
						.GoLiveDate = Today
					Else
						.ParallelRun = True
						.GoLiveDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					End If
					
					.DutyStart = vobjSourceCompany.DutyStart
					' Only a DutyStart later than the default checking date, and only when
					' assessment is allowed, gets a three-year anniversary. In that case the
					' re-enrolment and next anniversary dates are reset to the default value.
					If .DutyStart > Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
						If .AllowTalmevikToAssessWorkers Then
							.ThreeYearAnniversary = GalneRen.Pensions.Functions.clsPension.GetThreeYearAnniversary(.DutyStart)
							
							.ReEnrolmentDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
							.NextThreeYearAnniversary = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
						End If
					End If
					
					.DBPasingEnd = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					
				End With
				
				
				' The tax district lookup runs only when the source has a district; the district
				' name is passed along with its code.
				If vobjSourceCompany.TaxDistrict.Length > 0 Then
					SelectTaxDistrictRecords(colTaxDistricts)
					Call IdentifyTaxDistrictRecord(vobjSourceCompany.TaxDistrict, colTaxDistricts, lngTaxDistrict, vobjSourceCompany.TaxDistName)
					robjCompany.FKTaxDistrict = lngTaxDistrict
				End If
				
				
				' Create a new bank object
				With robjLUBank
					' The bank object gets its name, sort code and branch directly from the
					' source, and is marked modifiable.
					.BankName = vobjSourceCompany.BankName
					.BankSortCode = vobjSourceCompany.BankSortCode
					.BankBranch = vobjSourceCompany.BankBranch
					.Modifiable = True
				End With
				
				'Add a new account
				With robjBankAccount
					.BankAccountNo = vobjSourceCompany.BankAccountNo
					.BankAccountName = vobjSourceCompany.BankAccountName
					
					.BSocRollNo = vobjSourceCompany.BSocRollNo
					.BOBSAutopayNo = vobjSourceCompany.BOBSAutopayNo
				End With
				
				' Builds 12 monthly periods for the tax year whose weeks are loaded into period,
				' with dates from CalcDatesForMonth.
				Dim period As New CYRITO.clsPeriodWeeks
				' Loads the current tax year's period weeks. The loops below index period(1)
				' through period(53), so the loaded collection must hold at least 53 weeks.
				Call SelectTargetPeriodWeekRecordsForCurrentTaxYear(period)
				For lngIterator = 1 To 12
					
					' Every month uses the calendar year of week 1's start date together with a
					' month index from 1 to 12. CalcDatesForMonth returns the start, end and pay
					' dates through the three date variables.
					Call CalcDatesForMonth(VB.Year(period(1).WeekStartDate), lngIterator, dtmMonthStartDate, dtmMonthEndDate, dtmPayDate)
					
					' Add("") appends a new row and returns it for filling.
					objCompanyMonth = rcolCompanyMonths.Add("")
					
					With objCompanyMonth
						.FKCompany = 0
						.MonthNumber = lngIterator
						.MonthStartDate = dtmMonthStartDate
						.MonthEndDate = dtmMonthEndDate
						.PayDate = dtmPayDate
					End With
					
				Next 
				
				
				' One weekly row is added for each of weeks 1 to 53, copying that period week's
				' start, end and pay dates.
				For lngIterator = 1 To 53
					objCompanyWeek = rcolCompanyWeeks.Add("")
					
					With objCompanyWeek
						.FKCompany = 0
						.WeekNumber = lngIterator
						.WeekStartDate = period(lngIterator).WeekStartDate
						.WeekEndDate = period(lngIterator).WeekEndDate
						.PayDate = period(lngIterator).PayDate
					End With
				Next
				
				' Adds 26 two-weekly rows at even weeks 2, 4, ..., 52, each taking the dates of
				' its even-numbered period week.
				For lngIterator = 2 To 52 Step 2
					objCompanyTwoWeek = rcolCompanyTwoWeeks.Add("")
					
					With objCompanyTwoWeek
						.FKCompany = 0
						.WeekNumber = lngIterator
						.WeekStartDate = period(lngIterator).WeekStartDate
						.WeekEndDate = period(lngIterator).WeekEndDate
						.PayDate = period(lngIterator).PayDate
					End With
				Next 
				
				' After the loop, objCompanyTwoWeek still refers to the week 52 row, so the
				' closing row is week 54. It starts the day after week 52 ends, and its end and
				' pay dates come from the string 05, 04 and the year joined with DateSeparator(),
				' parsed by CDate.
				objFinalTwoWeek = rcolCompanyTwoWeeks.Add("")
				With objFinalTwoWeek
					.WeekNumber = objCompanyTwoWeek.WeekNumber + 2
					.WeekStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, objCompanyTwoWeek.WeekEndDate)
					' Formatting the date as dd/mm/yyyy and taking the right four characters
					' yields the year. For example, a pay date of 28/03/2025 gives "2025".
					strYear = Right(VB6.Format(objCompanyTwoWeek.PayDate, "dd/mm/yyyy", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), 4)
					.WeekEndDate = CDate("05" & DateSeparator() & "04" & DateSeparator() & strYear)
					.PayDate = CDate("05" & DateSeparator() & "04" & DateSeparator() & strYear)
				End With 
				
				' Stepping by 4 up to 54 produces weeks 4, 8, ..., 52, which is 13 rows, since 56
				' is past the limit.
				For lngIterator = 4 To 54 Step 4
					objCompanyFourWeek = rcolCompanyFourWeeks.Add("")
					
					With objCompanyFourWeek
						.FKCompany = 0
						.WeekNumber = lngIterator
						.WeekStartDate = period(lngIterator).WeekStartDate
						.WeekEndDate = period(lngIterator).WeekEndDate
						.PayDate = period(lngIterator).PayDate
					End With
				Next 
				
				' The closing four-weekly row is week 56, built the same way from the week 52 row
				' left in objCompanyFourWeek.
				objFinalFourWeek = rcolCompanyFourWeeks.Add("")
				With objFinalFourWeek
					.WeekNumber = objCompanyFourWeek.WeekNumber + 4
					.WeekStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, objCompanyFourWeek.WeekEndDate)
					
					strYear = Right(VB6.Format(objCompanyFourWeek.PayDate, "dd/mm/yyyy", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), 4)
					.WeekEndDate = CDate("05" & DateSeparator() & "04" & DateSeparator() & strYear)
					.PayDate = CDate("05" & DateSeparator() & "04" & DateSeparator() & strYear)
				End With 

			Case 0 'GoldPAYE
				
				' Channel 2 is recorded in lngFileNumber before opening, so a failed open or read
				' is closed by the error handler.
				lngFileNumber = 2
				
				' In random mode each record is Len(QGOLDCO) bytes long, and FileGet reads record
				' number vlngCompanyNumber, counting from 1.
				FileOpen(lngFileNumber, gobjGlobalData.SourceFolder & gobjGlobalData.SourceFileCo, OpenMode.Random, OpenAccess.Default, OpenShare.Default, Len(udtGoldCoRecord))
				FileGet(lngFileNumber, udtGoldCoRecord, vlngCompanyNumber)
				' The file is closed as soon as the single record is read, and the channel is
				' reset so the handler will not close it again.
				FileClose(lngFileNumber)
				lngFileNumber = 0
				
				' Resolves the BACS file format key from lngLUCompanyDefault into
				' lngLUBACSFileFormat.
				Call IdentifyLUBACSFileFormatRecord(lngLUCompanyDefault, vcolLUBACSFileFormats, lngLUBACSFileFormat)
				
				SelectSectionRecords(colSections)
				
				' This source carries no section or frequency, so the "(None)" section and
				' frequency "M" are used. A literal 0 is passed where type 6 passes lngFileNumber.
				Call IdentifySectionRecord("(None)", colSections, lngDefaultSection)
				
				Call IdentifyLUPayFrequencyRecord("M", vcolLUPayFrequencys, lngDefaultSection, 0, lngDefaultFrequency)
				
				With robjCompany
					.FKBankAccount = -1
					.FKLUPayFrequency = lngDefaultFrequency
					
					.FKLUBACSFileFormat = lngLUBACSFileFormat
					.FKSection = lngDefaultSection
					
					.VPCompanyRef = ""
					' Record fields are fixed-length character arrays, so each one is turned into
					' a string and trimmed of padding.
					.CompanyName = Trim(New String(udtGoldCoRecord.CoName))
					.Address1 = Trim(New String(udtGoldCoRecord.Address1))
					.Address2 = Trim(New String(udtGoldCoRecord.Address2))
					.Address3 = Trim(New String(udtGoldCoRecord.Address3))
					.Address4 = Trim(New String(udtGoldCoRecord.Address4))
					.Postcode = Trim(New String(udtGoldCoRecord.PostCode))
					.PhoneNumber = ""
					.TaxRef = Trim(New String(udtGoldCoRecord.TaxRef))
					.AutoPayRef = Trim(New String(udtGoldCoRecord.AutoPayRef))
					.AutoPayAcNo = ""
					.AutoPayCustomerNumber = Trim(New String(udtGoldCoRecord.AutoPayAcNo))
					
					' Drops the first character of the field. An all-space remainder clears ECON
					' and ECONSuffix; otherwise the first seven characters become ECON and the
					' last one the suffix. For example, "1234567A" gives "1234567" and "A".
					strECON = Mid(New String(udtGoldCoRecord.ECON), 2)
					
					If strECON = Space(8) Then
						.ECON = ""
						.ECONSuffix = ""
					Else
						.ECON = VB.Left(strECON, 7)
						.ECONSuffix = VB.Right(strECON, 1)
					End If
					
					' Both values drop their first character and go back to the caller through the
					' ByRef strings, not onto the company.
					rstrSCONCOMP = Mid(New String(udtGoldCoRecord.SCONCOMP), 2)
					rstrSCONCOSR = Mid(New String(udtGoldCoRecord.SCONCOSR), 2)
					
					.Department = True
					.Division = True
					.Location = True
					
					.ViewByDepartment = 0
					.ViewByDivision = 0
					.ViewByLocation = 0
					
					' SERelief, Rounding and Locked are copied straight from the record, and
					' StaffNoLength is converted with CLng.
					.SERelief = udtGoldCoRecord.SERelief
					.EOYPermit = Trim(New String(udtGoldCoRecord.EOYPermit))
					.Rounding = udtGoldCoRecord.Rounding
					.StaffNoLength = CLng(udtGoldCoRecord.StaffNoLength)
					.PayPeriodsAccepted = False
					.Closed = False
					.Locked = udtGoldCoRecord.Locked
					.TaxCodesUplifted = False
					
					.SortByStaffNumber = False
					.SortByStaffName = True
					.SortByCurrentTaxPeriod = False
					
					.IncludeLeavers = True
					.AlwaysExpandDisplayTree = True
					.MigrationToNextTaxYear = 0
					
					.LockedDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					.LockedBy = ""
					.CreationDate = VB.Now
					
					.ModificationDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					
					
				End With
				
				' Create a new bank object
				With robjLUBank
					.BankSortCode = Trim(New String(udtGoldCoRecord.BankCode))
					.BankName = Trim(New String(udtGoldCoRecord.BankName))
					.BankBranch = Trim(New String(udtGoldCoRecord.BankBranch))
					.Modifiable = True
				End With
				
				'Add a new account
				With robjBankAccount
					.BankAccountNo = Trim(New String(udtGoldCoRecord.BankAcNo))
					' The account name is the trimmed company name cut to its first 30 characters.
					.BankAccountName = VB.Left(Trim(New String(udtGoldCoRecord.CoName)), 30)
					.BSocRollNo = ""
					.BOBSAutopayNo = ""
				End With
				
				
				' Monthly and weekly rows are built exactly as in the type 6 branch. No two-weekly
				' or four-weekly rows are added here, so those collections stay as they were
				' passed in.
				Dim period As New CYRITO.clsPeriodWeeks
				Call SelectTargetPeriodWeekRecordsForCurrentTaxYear(period)
				For lngIterator = 1 To 12
					
					Call CalcDatesForMonth(VB.Year(period(1).WeekStartDate), lngIterator, dtmMonthStartDate, dtmMonthEndDate, dtmPayDate)
					
					objCompanyMonth = rcolCompanyMonths.Add("")
					
					With objCompanyMonth
						.FKCompany = 0
						.MonthNumber = lngIterator
						.MonthStartDate = dtmMonthStartDate
						.MonthEndDate = dtmMonthEndDate
						.PayDate = dtmPayDate
					End With
					
				Next 
				
				For lngIterator = 1 To 53
					objCompanyWeek = rcolCompanyWeeks.Add("")
					
					With objCompanyWeek
						.FKCompany = 0
						.WeekNumber = lngIterator
						.WeekStartDate = period(lngIterator).WeekStartDate
						.WeekEndDate = period(lngIterator).WeekEndDate
						.PayDate = period(lngIterator).PayDate
					End With
				Next
				
			' Type 1 sets nothing, so the caller receives only the objects created above.
			Case 1
				
		End Select
		
		SelectSourceCompanyRecord = True
		
		Exit Function
		
ErrLabel: 
		
		With Err()
			' An error raised with the application title as its source is relabelled with this
			' method's name before it is passed on.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modSource.SelectSourceCompanyRecord"
			End If
			' Closes the company file only if the error happened while it was open.
			If lngFileNumber <> 0 Then FileClose(lngFileNumber)
			' Re-raises with the original number and description, so the caller sees the failure
			' instead of a False result.
			.Raise(.Number, .Source, .Description)
		End With
	End Function

End Module
