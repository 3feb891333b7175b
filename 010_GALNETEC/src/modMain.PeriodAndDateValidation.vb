' Helper routines for pay-period arithmetic, date validation, logged-on user checks, company and
' section lookups, and reading a version number from an older installation folder. Most data comes
' through the shared data-access object gobjCYRITO and the shared gobjGlobalData, which holds the
' current user, configuration and pay frequency. Several routines read the selected tax year from
' the text of frmMDI.cboTaxYear and take its first four characters as the starting year.
' Validators report a problem either with DisplayValidationMessage or through a ByRef message
' string, and return False on failure. Every routine has an On Error GoTo handler that raises the
' error again to its caller and tags the source with the routine name.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.ServiceProcess
Imports System.IO
Imports GALNETEC.modClass
Imports GALNETEC.modEnums
Imports GALNETEC.modXML
Imports CYRITO
Imports GalneRen.Generic.Constants
Imports ReenrolmentDeclarations
Imports GalneRen.AutoEnrolment
Imports GovGateway
Partial Module modMain

   ''' <summary>
   ''' Returns True when any pay history record for the employee has a StartDate after the first
   ''' date and on or before the second date passed to ReturnPayPeriodStartAndEnd for period
   ''' vlngPayWm. A start equal to the first date does not count. If the history lookup returns
   ''' False, the result stays False.
   ''' </summary>
   Private Function PayHistoryChange(ByVal vlngPKEmployee As Integer, ByVal vlngPayWm As Integer) As Boolean
      'CODE SYNC ROUTINE

      Dim colPayHistorys As clsPayHistorys = Nothing
      Dim pdtmPrevOpeningDate As Date = Nothing
      Dim pdtmCurrOpeningDate As Date = Nothing

      On Error GoTo PayHistoryChange_Error

      PayHistoryChange = False

      'Get pay period start and end dates
      Call ReturnPayPeriodStartAndEnd(vlngPayWm, vlngPKEmployee, pdtmPrevOpeningDate, pdtmCurrOpeningDate, 0, Enums.PayPeriodPRPType.TaxPeriod)

      'Load collPayHistory for this employee
      colPayHistorys = New clsPayHistorys
      If gobjCYRITO.TorteTecSelectPayHistoryByEmployee(colPayHistorys, vlngPKEmployee) Then
         Dim iEmpPayHistory As Integer
         ' The collection is indexed from 1. The loop visits every record even after a match,
         ' which does not change the result.
         For iEmpPayHistory = 1 To colPayHistorys.Count
            With colPayHistorys(iEmpPayHistory)
               If (.StartDate > pdtmPrevOpeningDate) And (.StartDate <= pdtmCurrOpeningDate) Then
                  PayHistoryChange = True
               End If
            End With
         Next iEmpPayHistory
      End If
PayHistoryChange_Exit:
      Exit Function

PayHistoryChange_Error:
      With Err
         ' The source is renamed only when it is the bare "GALNETEC" (any case), so the caller sees
         ' which routine failed. The error is then raised again.
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.PayHistoryChange"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume PayHistoryChange_Exit
   End Function

   ''' <summary>
   ''' Returns True at the first addition whose AdditionDeduction definition has a Multiplier above
   ''' zero and an OptionalRate of exactly zero. An employee with no additions, or whose definitions
   ''' are not found, gives False.
   ''' </summary>
   Private Function EmployeeHasFactoredAdditions(ByVal vlngPKEmployee As Integer) As Boolean
      'CODE SYNC ROUTINE

      Dim collEmployeeAdditionDeductions As clsEmployeeAdditionDeductions
      Dim objEmployeeAdditionDeduction As clsEmployeeAdditionDeduction
      Dim objAdditionDeductions As clsAdditionDeductions

      On Error GoTo EmployeeHasFactoredAdditions_Error

      EmployeeHasFactoredAdditions = False

      collEmployeeAdditionDeductions = New clsEmployeeAdditionDeductions
      objAdditionDeductions = New clsAdditionDeductions

      Call gobjCYRITO.TorteTecSelectEmployeeAdditions(vlngPKEmployee, collEmployeeAdditionDeductions)

      If collEmployeeAdditionDeductions.Count > 0 Then
         For Each objEmployeeAdditionDeduction In collEmployeeAdditionDeductions.CollectionObj
            ' Each addition's FKAdditionDeduction is looked up into the same collection, and only
            ' its first item is tested.
            Call gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", objEmployeeAdditionDeduction.FKAdditionDeduction, objAdditionDeductions)
            If objAdditionDeductions.Count > 0 Then
               If (objAdditionDeductions.Item(1).Multiplier > 0) And (objAdditionDeductions.Item(1).OptionalRate = 0) Then
                  EmployeeHasFactoredAdditions = True
                  Exit For
               End If
            End If
         Next objEmployeeAdditionDeduction
      End If

EmployeeHasFactoredAdditions_Exit:
      Exit Function

EmployeeHasFactoredAdditions_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.EmployeeHasFactoredAdditions"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume EmployeeHasFactoredAdditions_Exit
   End Function

   ''' <summary>
   ''' Shows a warning box listing every logged-on user other than the current one, and returns True
   ''' if there are any, so the caller can refuse vstrAction. Names are compared case-insensitively.
   ''' </summary>
   Public Function ShowOtherLoggedOnUsers(ByVal vstrAction As String, ByVal colUsers As clsUsers) As Boolean
      ''Check if other users are logged on
      'Returns TRUE if other users are logged on, FALSE otherwise
      'If other users logged on then display them
      Dim objUser As clsUser
      Dim blnOtherUsersLoggedOn As Boolean
      Dim strUpperCurrentUser As String
      Dim strOtherUsers As String

      On Error GoTo ShowOtherLoggedOnUsers_Error

      'Determine the logged on user
      strUpperCurrentUser = If(gobjGlobalData.CurrentUser Is Nothing, "", UCase(gobjGlobalData.CurrentUser.UserName))

      'Find out if ANY operator is logged on
      strOtherUsers = ""
      ' A collection of one user cannot hold anyone besides the current user, so the scan is
      ' skipped.
      If colUsers.Count > 1 Then
         For Each objUser In colUsers.CollectionObj
            With objUser
               'Is this a logged on user other than the current user ?
               If .LoggedOn And (strUpperCurrentUser <> "" And UCase(.UserName) <> strUpperCurrentUser) Then
                  ' Each name goes on its own line with a "*  " prefix, so two other users give
                  ' two bulleted lines inside the message.
                  strOtherUsers = strOtherUsers & "*  " & .UserName & vbCrLf
               End If
            End With
         Next objUser

         If strOtherUsers <> "" Then
            strOtherUsers = "The following other Users are currently logged on:" & vbCrLf & vbCrLf & strOtherUsers & vbCrLf & "These Users must log off before " & vstrAction & " can be performed."
            MsgBox(strOtherUsers, MsgBoxStyle.Exclamation, gobjGlobalData.CurrentVariant.ApplicationTitle)
            blnOtherUsersLoggedOn = True
         Else
            blnOtherUsersLoggedOn = False
         End If
      Else
         blnOtherUsersLoggedOn = False
      End If

      ShowOtherLoggedOnUsers = blnOtherUsersLoggedOn


      'Tidyup
      objUser = Nothing

ShowOtherLoggedOnUsers_Exit:
      Exit Function

ShowOtherLoggedOnUsers_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ShowOtherLoggedOnUsers"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume ShowOtherLoggedOnUsers_Exit
   End Function

   ''' <summary>
   ''' Returns whatever the section-filtered company lookup for the current user returns; the filled
   ''' collection is not kept after the call.
   ''' </summary>
   Public Function EnableCompanyIndex(ByRef rcmdCompanyNext As System.Windows.Forms.Button, ByRef rcmdCompanyPrevious As System.Windows.Forms.Button) As Boolean
      'Enable Company Index
      Dim colCompanysUserCanView As clsCompanys

      On Error GoTo EnableCompanyIndex_Error

      'Commence by gathering companies to which logged on user has access
      colCompanysUserCanView = New clsCompanys

      EnableCompanyIndex = gobjCYRITO.TorteTecSelectCompaniesUserCanViewBySection(CInt(gobjGlobalData.CurrentUser.PKUser), colCompanysUserCanView, gobjGlobalData.CurrentUser.FKCurrentSection)

EnableCompanyIndex_Exit:
      Exit Function

EnableCompanyIndex_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.EnableCompanyIndex"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume EnableCompanyIndex_Exit
   End Function

   ''' <summary>
   ''' Checks a tax week against the pay frequency and shows a message on failure. Select Case on a
   ''' True value runs the first Case whose comparison is True, so only the branch for the matching
   ''' frequency is tested, and any other frequency passes.
   ''' </summary>
   Public Function ValidateWeeklyTaxPeriod(ByVal vlngTaxWeek As Integer, ByVal vlngPayFrequency As qgPayFrequency) As Boolean
      'Validation of the weekly tax period

      Dim blnValidateWeeklyTaxPeriod As Boolean

      On Error GoTo ValidateWeeklyTaxPeriod_Error

      ValidateWeeklyTaxPeriod = True
      blnValidateWeeklyTaxPeriod = True

      Select Case blnValidateWeeklyTaxPeriod
         Case vlngPayFrequency = qgPayFrequency.qgWeekly
            ' Weekly accepts any week from 1 to 53.
            If vlngTaxWeek < 1 Or vlngTaxWeek > 53 Then
               Call DisplayValidationMessage("The Tax week must be between 1 and 53")
               ValidateWeeklyTaxPeriod = False
            End If
         Case vlngPayFrequency = qgPayFrequency.qgTwoWeekly
            ' Two-weekly periods must be even numbers from 2 to 54. For example, 7 gives 7/2 = 3.5
            ' against Int = 3 and is rejected, while 8 gives 4 against 4 and passes.
            If vlngTaxWeek < 2 Or vlngTaxWeek > 54 Then
               Call DisplayValidationMessage("The Tax week must be between 2 and 54")
               ValidateWeeklyTaxPeriod = False
            ElseIf vlngTaxWeek / 2 <> Int(vlngTaxWeek / 2) Then
               Call DisplayValidationMessage("The Tax week must be between 2 and 54 in 2 week increments")
               ValidateWeeklyTaxPeriod = False
            End If
         Case vlngPayFrequency = qgPayFrequency.qgFourWeekly
            ' Four-weekly periods must be multiples of 4 from 4 to 56. For example, 12/4 = 3
            ' passes and 10/4 = 2.5 fails.
            If vlngTaxWeek < 4 Or vlngTaxWeek > 56 Then
               Call DisplayValidationMessage("The Tax week must be between 4 and 56")
               ValidateWeeklyTaxPeriod = False
            ElseIf vlngTaxWeek / 4 <> Int(vlngTaxWeek / 4) Then
               Call DisplayValidationMessage("The Tax week must be between 4 and 56 in 4 week increments")
               ValidateWeeklyTaxPeriod = False
            End If
         Case Else
      End Select


ValidateWeeklyTaxPeriod_Exit:
      Exit Function

ValidateWeeklyTaxPeriod_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ValidateWeeklyTaxPeriod"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume ValidateWeeklyTaxPeriod_Exit
   End Function

   ''' <summary>
   ''' Works out the pay week or month into rlngPayPeriod, and returns True unless an error is
   ''' raised. Weeks count whole weeks from 6 April of the year in the first four characters of the
   ''' tax year box. Months change on the sixth day.
   ''' </summary>
   Public Function GetPayWMFromPayslipDate(ByVal vdtmDateToCheck As Date, ByVal vlngPayFrequency As qgPayFrequencyEnum, ByRef rlngPayPeriod As Integer) As Boolean
      'Evaluates the period based on the relevant start date for pensions, FPS, statutory pay etc
      'Uses TaxYear and PayFrequency to establish period
      'PayFrequency is passed so this function can be used for any pay frequency
      Dim dtmToday As Date
      Dim frmOpen As frmMain

      On Error GoTo GetPayWMFromPayslipDate_Error

      dtmToday = Today

      frmOpen = CType(System.Windows.Forms.Application.OpenForms.Item("frmMain"), frmMain)
      GetPayWMFromPayslipDate = True

      If vlngPayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly Or vlngPayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly Then
         ' Days since the start are divided by 7, floored, and 1 is added: 0 days gives week 1,
         ' and 13 days gives Int(1.86) + 1 = 2. For 2- and 4-weekly pay this runs whatever
         ' UseSystemDate says, and it uses vdtmDateToCheck.
         rlngPayPeriod = CInt(Int((DateValue(vdtmDateToCheck).ToOADate - DateSerial((Left(frmMDI.cboTaxYear.Text, 4)), 4, 6).ToOADate) / 7) + 1)
         ' Week 53 is moved to the last period for the frequency, 54 or 56, which are the same
         ' upper bounds ValidateWeeklyTaxPeriod accepts. Other week numbers are not rounded.
         If vlngPayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly And rlngPayPeriod = 53 Then rlngPayPeriod = 54
         If vlngPayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly And rlngPayPeriod = 53 Then rlngPayPeriod = 56

      ElseIf vlngPayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly And gobjGlobalData.CurrentConfiguration.UseSystemDate = True Then
         ' The monthly branch uses today's date, not vdtmDateToCheck.
         rlngPayPeriod = Month(DateValue(CStr(dtmToday)))
         ' Months 1 to 3 become periods 10 to 12. April becomes 13 when today's year equals the
         ' last four characters of the tax year text, and 1 otherwise. May becomes 2, and so on.
         If rlngPayPeriod < 4 Or (rlngPayPeriod = 4 And Year(DateValue(CStr(dtmToday))) = CDbl(Right(frmMDI.cboTaxYear.Text, 4))) Then
            rlngPayPeriod = rlngPayPeriod + 9
         Else
            rlngPayPeriod = rlngPayPeriod - 3
         End If

         ' Before the sixth of the month the period still belongs to the previous month: day 3 of
         ' month 5 gives 5 - 3 = 2, then 1.
         If DatePart(DateInterval.Day, DateValue(CStr(dtmToday))) < 6 Then
            rlngPayPeriod = rlngPayPeriod - 1
         End If

      ElseIf vlngPayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly And gobjGlobalData.CurrentConfiguration.UseSystemDate Then
         rlngPayPeriod = CInt(Int((DateValue(vdtmDateToCheck).ToOADate - DateSerial((Left(frmMDI.cboTaxYear.Text, 4)), 4, 6).ToOADate) / 7) + 1)
      Else
         ' Otherwise the period comes from the txtPayAtWM box on the open frmMain, but only when
         ' that text is numeric and above zero. In any other case rlngPayPeriod keeps the value
         ' passed in.
         If IsNumericNet(frmOpen.txtPayAtWM.Text) Then
            If CDbl(frmOpen.txtPayAtWM.Text) > 0 Then rlngPayPeriod = CInt(frmOpen.txtPayAtWM.Text)
         End If

      End If

      frmOpen = Nothing

GetPayWMFromPayslipDate_Exit:
      Exit Function

GetPayWMFromPayslipDate_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.GetPayWMFromPayslipDate"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume GetPayWMFromPayslipDate_Exit
   End Function

   ''' <summary>
   ''' Accepts a leaving date that falls in any of three tax years. Otherwise it returns False, with
   ''' a message in rstrMsg, when the date is too old or beyond the next tax year.
   ''' </summary>
   Public Function ValidateLeavingDate(ByVal vdatLeaving As Date, ByRef rstrMsg As String, ByRef rblnContinue As Boolean, ByVal vstrCurrentTaxYear As String) As Boolean
      Dim strComparisonYear As String

      On Error GoTo ValidateLeavingDate_Error

      ValidateLeavingDate = True

      '2009 change
      strComparisonYear = Left(frmMDI.cboTaxYear.Text, 4)
      'End 2009 change

      If Not IsDateWithinTaxYear(strComparisonYear, vdatLeaving) Then
         ' With the box starting at year Y, the years tried are Y, then Y + 1, then Y + 1 - 7 = Y
         ' - 6.
         strComparisonYear = CStr(CInt(strComparisonYear) + 1)
         If Not IsDateWithinTaxYear(strComparisonYear, vdatLeaving) Then
            strComparisonYear = CStr(CInt(strComparisonYear) - 7)
            If Not IsDateWithinTaxYear(strComparisonYear, vdatLeaving) Then
               ' Here the comparison year is Y - 6. Dates not later than
               ' dtm_DEFAULT_VALUE_CHECKING are never reported as too old.
               If Year(vdatLeaving) < CDbl(strComparisonYear) And vdatLeaving > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                  rstrMsg = "Leave date is more than 6 years ago."
                  ValidateLeavingDate = False
               End If

               ' The year is reset to Y, so a leaving year of Y + 2 or later fails. This message
               ' replaces the one above when both apply.
               strComparisonYear = Left(frmMDI.cboTaxYear.Text, 4)
               If Year(vdatLeaving) > CInt(strComparisonYear) + 1 Then
                  rstrMsg = "Leaving Date should be earlier than (or equal to) next tax year."
                  ValidateLeavingDate = False
               End If
            End If
         End If
      End If

ValidateLeavingDate_Exit:
      Exit Function

ValidateLeavingDate_Error:
      With Err
         ' The source is compared with the assembly name exactly, not with UCase "GALNETEC" as in
         ' the other handlers.
         If .Source = My.Application.Info.AssemblyName Then .Source = "modMain.ValidateLeavingDate"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume ValidateLeavingDate_Exit
   End Function

   ''' <summary>
   ''' Checks a director start date against the joining date, the leaving date and the current tax
   ''' year. Each failed check overwrites rstrMsg, so the last failure wins, and the tax year check
   ''' takes precedence.
   ''' </summary>
   Public Function ValidateDirectorDate(ByVal vstrJoinedDate As String, ByVal vstrDateLeft As String, ByVal vstrDirectorDate As String, ByRef rstrMsg As String, ByVal vstrCurrentTaxYear As String) As Boolean

      On Error GoTo ValidateDirectorDate_Error

      ValidateDirectorDate = True

      ' Joining and leaving dates are checked only when they parse as dates, and equal dates pass
      ' both checks. The director date is converted without a check, so a non-date string raises
      ' an error to the caller.
      If IsDate(vstrJoinedDate) Then
         If CDate(vstrDirectorDate) < CDate(vstrJoinedDate) Then
            rstrMsg = "Director Start Date is before Date of Joining"
            ValidateDirectorDate = False
         End If
      End If

      If IsDate(vstrDateLeft) Then
         If CDate(vstrDirectorDate) > CDate(vstrDateLeft) Then
            rstrMsg = "Director Start Date is after Date of Leaving"
            ValidateDirectorDate = False
         End If
      End If

      If Not IsDateWithinTaxYear(vstrCurrentTaxYear, CDate(vstrDirectorDate)) Then
         rstrMsg = "Director Start Date must be within current tax year."
         ValidateDirectorDate = False
      End If

ValidateDirectorDate_Exit:
      Exit Function

ValidateDirectorDate_Error:
      With Err
         If .Source = My.Application.Info.AssemblyName Then .Source = "modMain.ValidateDirectorDate"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume ValidateDirectorDate_Exit
   End Function

   ''' <summary>
   ''' Maps an exact upper-case frequency name onto gobjGlobalData.PayFrequency. Any other string
   ''' leaves the setting unchanged and still returns True.
   ''' </summary>
   Public Function SetGlobalPayFrequency(ByVal vstrPayFrequency As String) As Boolean

      On Error GoTo SetGlobalPayFrequency_Error

      SetGlobalPayFrequency = True

      Select Case vstrPayFrequency
         Case Is = "WEEKLY"
            gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly
         Case Is = "2-WEEKLY"
            gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly
         Case Is = "4-WEEKLY"
            gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly
         Case Is = "MONTHLY"
            gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly
         Case Is = "QUARTERLY"
            gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyQuarterly
         Case Is = "HALF-YEARLY"
            gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyHalfYearly
         Case Is = "ANNUAL"
            gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyAnnually
         Case Else
      End Select

SetGlobalPayFrequency_Exit:
      Exit Function

SetGlobalPayFrequency_Error:
      With Err
         If .Source = My.Application.Info.AssemblyName Then .Source = "modMain.SetGlobalPayFrequency"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume SetGlobalPayFrequency_Exit
   End Function

   ''' <summary>
   ''' Reads the file version of an executable in one of two fixed folders and returns its first two
   ''' parts through the ByRef arguments. It returns False only when neither folder exists.
   ''' </summary>
   Public Function ReturnPreviousYearVersionNumber(ByRef rstrVersionMajor As String, ByRef rstrVersionMinor As String) As Boolean
      Dim strProductName As String
      Dim strTaxYear As String
      Dim strPath As String
      Dim objVersionInfo As FileVersionInfo
      Dim strVersionNumber As String

      On Error GoTo ReturnPreviousYearVersionNumber_Error

      ReturnPreviousYearVersionNumber = True

      'Find Product Name
      strProductName = Left(My.Application.Info.ProductName, Len(My.Application.Info.ProductName) - 8)

      'Find last years TALMEVIK path
      strTaxYear = "1718"
      ' The path ends in a backslash so file names can be appended. The existence tests strip that
      ' backslash off again.
      strPath = "C:\Program files\" & strProductName & strTaxYear & "\"

      'If path exists
      If Directory.Exists(Left(strPath, Len(strPath) - 1)) Then
         'Find version number from 1718 folder
         objVersionInfo = FileVersionInfo.GetVersionInfo(strPath & strProductName & strTaxYear & ".exe")

         'Set version details
         strVersionNumber = objVersionInfo.FileVersion
         ' Major and minor come from two successive GetNextStr calls on the same version string,
         ' splitting on dots.
         rstrVersionMajor = GetNextStr(strVersionNumber, ".")
         rstrVersionMinor = GetNextStr(strVersionNumber, ".")

      Else
         'Try without Q
         strPath = "C:\Program files\Beldenex" & strTaxYear & "\"

         If Directory.Exists(Left(strPath, Len(strPath) - 1)) Then
            'Find version number from 1718 folder
            objVersionInfo = FileVersionInfo.GetVersionInfo(strPath & "Beldenex" & strTaxYear & ".exe")

            'Set version details
            strVersionNumber = objVersionInfo.FileVersion
            ' For this second folder the minor part gets "99" appended, so "61" becomes "6199".
            rstrVersionMajor = GetNextStr(strVersionNumber, ".")
            rstrVersionMinor = GetNextStr(strVersionNumber, ".")

            'Previous years versions were 37.61 and 38
            'We want a clear year to better diffrentiate between versions
            rstrVersionMinor = rstrVersionMinor & "99"
         Else
            ReturnPreviousYearVersionNumber = False
            Exit Function

         End If
      End If


ReturnPreviousYearVersionNumber_Exit:
      Exit Function

ReturnPreviousYearVersionNumber_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnPreviousYearVersionNumber"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume ReturnPreviousYearVersionNumber_Exit
   End Function

   ''' <summary>
   ''' Runs report 6 in print-preview mode for the most recently added company, with HideReports set
   ''' while InitReport runs, then closes the report viewer. Nothing runs if no company is loaded or
   ''' its PKCompany is DBNull.
   ''' </summary>
   Public Function LoadReport() As Boolean
      Dim colCompanys As clsCompanys
      Dim objReportValues As clsReportValues

      On Error GoTo LoadReport_Error


      colCompanys = New clsCompanys

      If gobjCYRITO.TorteTecSelectEntityLatest("Company", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colCompanys) Then

         If Not IsDBNull(colCompanys(1).PKCompany) Then
            gobjGlobalData.HideReports = True

            objReportValues = New clsReportValues
            objReportValues.CompanyId = CInt(colCompanys(1).PKCompany)
            objReportValues.ReportId = 6
            objReportValues.PrintPreview = True

            ' The report settings are stored in gObjReportValues before the selection code is set
            ' and InitReport is called.
            gObjReportValues = objReportValues


            objReportValues.SelectionCode = "02"

            InitReport(objReportValues, Nothing)

            gobjGlobalData.HideReports = False

            objReportValues = Nothing

            frmReportViewer.Close()

         End If

      End If

      ' The viewer reference is cleared on every path, including when no company was loaded.
      frmReportViewer = Nothing

LoadReport_Exit:
      Exit Function

LoadReport_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.LoadReport"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume LoadReport_Exit
   End Function

   ''' <summary>
   ''' Bureau or specialist setups see only companies in the user's current section; others get
   ''' every company the user can view. The ByRef collection is replaced with a new one before the
   ''' lookup fills it.
   ''' </summary>
   Public Function ReturnCompaniesUserCanView(ByRef rcolCompanys As clsCompanys) As Boolean
      'Returns, in a single column collection, the companies that the logged on user
      'has access to

      On Error GoTo ReturnCompaniesUserCanView_Error

      rcolCompanys = New clsCompanys

      If gobjGlobalData.Bureau Or gobjGlobalData.Specialist Then

         ReturnCompaniesUserCanView = gobjCYRITO.TorteTecSelectCompaniesUserCanViewBySection(CInt(gobjGlobalData.CurrentUser.PKUser), rcolCompanys, gobjGlobalData.CurrentUser.FKCurrentSection)

      Else

         ReturnCompaniesUserCanView = gobjCYRITO.TorteTecSelectCompaniesUserCanView(CInt(gobjGlobalData.CurrentUser.PKUser), rcolCompanys)
      End If

ReturnCompaniesUserCanView_Exit:
      Exit Function

ReturnCompaniesUserCanView_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnCompaniesUserCanView"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume ReturnCompaniesUserCanView_Exit
   End Function

   ''' <summary>
   ''' Recordset form of ReturnCompaniesUserCanView. Passing vblnAllCompanies = True skips the
   ''' section filter even for bureau or specialist setups, and only the section query receives the
   ''' CompRefInCompCbo setting.
   ''' </summary>
   Public Function ReturnCompaniesUserCanViewFaster(ByRef rRst As ADODB.Recordset, Optional ByVal vblnAllCompanies As Boolean = False) As Boolean
      'Returns, in a single column collection, the companies that the logged on user
      'has access to

      On Error GoTo ReturnCompaniesUserCanViewFaster_Error

      rRst = New ADODB.Recordset

      If (gobjGlobalData.Bureau Or gobjGlobalData.Specialist) And vblnAllCompanies = False Then

         ReturnCompaniesUserCanViewFaster = gobjCYRITO.TorteTecSelectCompaniesUserCanViewBySectionRst(CInt(gobjGlobalData.CurrentUser.PKUser), rRst, gobjGlobalData.CurrentUser.FKCurrentSection, gobjGlobalData.CurrentConfiguration.CompRefInCompCbo)

      Else

         ReturnCompaniesUserCanViewFaster = gobjCYRITO.TorteTecSelectCompaniesUserCanViewRst(CInt(gobjGlobalData.CurrentUser.PKUser), rRst)
      End If

ReturnCompaniesUserCanViewFaster_Exit:
      Exit Function

ReturnCompaniesUserCanViewFaster_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnCompaniesUserCanViewFaster"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume ReturnCompaniesUserCanViewFaster_Exit
   End Function

   ''' <summary>
   ''' Fills rstrDescription from the Section record and returns True. Section -99 always reads "All
   ''' Sections", set after the lookup so it wins. For any other value, if the lookup finds nothing,
   ''' rstrDescription keeps what the caller passed.
   ''' </summary>
   Public Function SetSectionDescription(ByVal vlngSection As Integer, ByRef rstrDescription As String) As Boolean
      Dim colSection As clsSections

      On Error GoTo SetSectionDescription_Error

      colSection = New clsSections

      If gobjCYRITO.TorteTecSelectEntity("Section", vlngSection, colSection) Then
         rstrDescription = colSection.Item(1).Description
      End If

      If vlngSection = -99 Then
         rstrDescription = "All Sections"
      End If

      SetSectionDescription = True

SetSectionDescription_Exit:
      Exit Function

SetSectionDescription_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetSectionDescription"
         .Raise(Err.Number, .Source, Err.Description)
      End With
      Resume SetSectionDescription_Exit
   End Function


End Module
