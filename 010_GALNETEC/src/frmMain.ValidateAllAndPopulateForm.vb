' Runs the main form's checks before a pay run and fills the screen when it first loads.
' ValidateAll starts from True and runs a fixed sequence of licence, trial, employee-status and
' data checks, and each one may show a message and clear the result. The licence-expiry check
' alone leaves at once; the others let later checks run, and the employee-count and control checks
' run only while the result is still True. PopulateForm sets the date masks, the frmMDI pay
' combos, the search-field and comparison lists, and then the company tree or record count,
' reading from gobjGlobalData. Both routines send any run-time error to a handler that renames a
' GALNETEC source to the routine's own name and raises the error again to the caller.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports CYRITO.clsQTACBL
Imports VALDEVEL
Imports Microsoft.Office.Interop
Imports Microsoft.Reporting.WinForms 'reference version 10.0.0.0
Imports GalneRen.Generic.Constants

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Class Level Variables"
#End Region


#Region "Form Initialisation"

    ''' <summary>
    ''' Returns False if any blocking check fails. Warnings that do not block, such as the under-16
    ''' NI notice, still leave it True. It reads employee, company, configuration and registration
    ''' data from gobjGlobalData, and the payslip date and NI code from this form.
    ''' </summary>
    Private Function ValidateAll() As Boolean
        Dim Deceased As Boolean
        Dim lObjPayrollStatus As clsLUPayrollStatuss
        Dim lDteCurrentDate As Date
        Dim lStrExpiredText As String = ""
        Dim llngRecNo As Integer = 0
        Dim llngDaysToLicenseEnd As Integer

        On Error GoTo Err_Handler

        ' Today is captured once, so every date test below uses the same day even if the call runs
        ' across midnight.
        lDteCurrentDate = Today
        ValidateAll = True

        'Check the current license is still within its valid time frame
        If Not gobjGlobalData.DemoMode And Not (LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 1) = 9) Then 'If not demo mode then check to see if the license has expired
            ' Equal converted dates count as expired, so the licence stops working on the expiry
            ' day itself. This is the only check that exits at once, skipping every later message.
            If CDate2Julian(lDteCurrentDate) >= CDate2Julian(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) Then
                LicenseExpiredMessage()
                ValidateAll = False
                Exit Function
            End If
        End If

        'Check the employee record is currently enabled/active (i.e. not deceased)
        lObjPayrollStatus = New clsLUPayrollStatuss
        ' The lookup fills a collection and only its first item is read. If the lookup fails,
        ' Deceased stays False and the age warning below is still considered.
        If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", gobjGlobalData.CurrentEmployee.FKLUPayrollStatus, lObjPayrollStatus) Then
            ' A deceased employee gets the global payslip message on the pay object and skips the
            ' age warning, but this does not fail validation.
            If lObjPayrollStatus(1).PayrollStatus = "Deceased" Then
                Deceased = True
                mObjPay.PayslipMessage = gobjGlobalData.PayslipMessage
            End If
        End If
        If Not Deceased Then
            'Display warning message
            If InStr(1, gobjGlobalData.CurrentEmployee.CurTaxCode, "CT") = 0 And gobjGlobalData.CurrentEmployee.CurTaxCode <> "LTD" _
                And gobjGlobalData.CurrentEmployee.DOB > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING _
                And Not (gobjGlobalData.CurrentEmployee.CasualWorker) _
                And Not (gobjGlobalData.CurrentCompany.SchemeType = "2") Then
                ' The employee's age is taken at the payslip date, not today. The payslip text is
                ' parsed here only when it reads as a date; its control is validated further
                ' down. Comparing the two FromOADate values is the same
                ' as comparing the day difference with 5840. 5840 = 16 x 365, which ignores leap
                ' days, so the warning can appear a few days before the 16th birthday.
                If cboNICCode.Text = "X" _
                    AndAlso IsDate(mecPayslipDate.Text) _
                    AndAlso System.DateTime.FromOADate(CDate(mecPayslipDate.Text).ToOADate - gobjGlobalData.CurrentEmployee.DOB.ToOADate) > System.DateTime.FromOADate(5840) _
                    AndAlso Not IsEmployeeARetiree(gobjGlobalData.CurrentEmployee, CDate(mecPayslipDate.Text)) Then ' 5840 Days ~= 16 years
                    ' This is only a warning: ValidateAll stays True, so the pay run can continue.
                    DisplayWarningMessage("This employee is now 16 and should be paying National Insurance")

                    ValidateAll = True
                End If
            End If
        End If

        ' Trial expiry for these two group values does not exit. The demo and date-of-birth checks
        ' still run and may show their own messages, while the later blocks guarded by ValidateAll
        ' are skipped.
        If gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = CStr(9666) Or gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = CStr(9966) Then
            ' The OADate difference is a Double stored in an Integer, so it is rounded. With an
            ' end date ten days after today it is 10; on the end date itself it is 0, which
            ' already counts as expired.
            llngDaysToLicenseEnd = gobjGlobalData.CurrentConfiguration.DemoEndDate.ToOADate - lDteCurrentDate.ToOADate
            If llngDaysToLicenseEnd <= 0 Then
                ' VariantType picks which contact message is shown, and any value other than 1 or
                ' 2 gets the last one.
                If gobjGlobalData.CurrentVariant.VariantType = 1 Then
                    DisplayInformationMessage("Your trial period has expired." & vbNewLine & vbNewLine & _
                                                "Please contact Brookvale Systems Ltd on 01632 960002 to purchase a full license.")
                ElseIf gobjGlobalData.CurrentVariant.VariantType = 2 Then
                    DisplayInformationMessage("Your trial period has expired." & vbNewLine & vbNewLine & _
                                               "Please contact Kestrel Accounts Ltd on 01632 960003 to purchase a full license.")
                Else
                    DisplayInformationMessage("Your trial period has expired." & vbNewLine & vbNewLine & _
                                                              "Please contact TALMEVIK Sales on 01632 960001 to purchase a full license.")
                End If

                ' Cancel is enabled so the user can still leave the form after the failure.
                cmdCancel.Enabled = True
                ValidateAll = False
            End If
        End If

        ' The configuration is reloaded first, so a demo end date changed elsewhere is seen here.
        If gobjGlobalData.DemoMode Then
            'Ensure configration fields are all up to date
            gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)

            'Check current date up against demo end date ( in clsConfiguration )
            If CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) < CDate2Julian(lDteCurrentDate) Or _
                            gobjGlobalData.CurrentConfiguration.DemoEndDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                ' The trial counts as ended when the end date is before today, or when no end date
                ' has been set. Unlike the licence check, the end date itself still works.
                lStrExpiredText = "Your trial period has now ended. " & vbNewLine & vbNewLine & _
                                  "In order to continue to use this software you " & vbNewLine & _
                                  "will need to purchase and enter a registration PIN." & vbNewLine & vbNewLine & _
                                  "Please call Talmevik Sales on 01632 960001" & vbNewLine & _
                                  "to purchase a registration PIN."
                ' The end date is overwritten with the default setting value and written back,
                ' with only the DemoEndDate field named in the update.
                gobjGlobalData.CurrentConfiguration.DemoEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, _
                                  clsQTACBL.enmConfigurationUpdateFields.DemoEndDate, llngRecNo)
                DisplayInformationMessage(lStrExpiredText)
                cmdCancel.Enabled = True
                ValidateAll = False
            End If
        End If

        Dim llngRegistrationPIN As Integer
        ' A group starting with 8 is mapped into the 9 range by keeping its last three characters,
        ' so 8123 becomes 9123. Under Option Strict Off, the comparison and both assignments
        ' convert the string implicitly, and a non-numeric group raises an error that goes to the
        ' handler.
        If LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 1) = 8 Then
            llngRegistrationPIN = CInt(9 & RightString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 3))
        Else
            llngRegistrationPIN = gobjGlobalData.RegistrationDetails.RegistrationPINGroup3
        End If

        'A date of birth is required for employees paying pension to assess auto-enrolment.
        If gobjGlobalData.CurrentEmployee.DOB = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING And gobjGlobalData.CurrentEmployee.QPayMode _
            And gobjGlobalData.CurrentCompany.DutyStart > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING _
            And gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers _
            And Not gobjGlobalData.CurrentEmployee.Subcontractor _
            And Not gobjGlobalData.CurrentEmployee.ExludedFromAE _
            And mObjPay.PayDate > gobjGlobalData.CurrentCompany.DutyStart _
            And Not gobjGlobalData.CurrentEmployee.Subcontractor Then
            ' This check runs even if an earlier one already failed, so one call can show several
            ' messages. It applies only to employees with QPayMode set who are paid after the
            ' company's duty start, where the company allows assessment and the employee is
            ' neither a subcontractor nor excluded.
            DisplayWarningMessage("A date of birth is required for this employee so that Talmevik can perform the automatic enrolment assessment.")
            ValidateAll = False
        End If

        If ValidateAll Then
            ' For the listed PIN values, and in demo mode, the employee-count limit is not
            ' enforced. Otherwise having more employees than MaxEmployees fails validation:
            ' MaxEmployees 10 with EmployeeCount 11 gives -1.
            If (llngRegistrationPIN = 9599 Or llngRegistrationPIN = 9699 _
                Or llngRegistrationPIN = 9999 Or llngRegistrationPIN = 9694 Or llngRegistrationPIN = 9696 _
                Or llngRegistrationPIN = 9699 Or llngRegistrationPIN = 9999 Or llngRegistrationPIN = 9599 Or gobjGlobalData.DemoMode) Then
            Else
                If (gobjGlobalData.MaxEmployees - gobjGlobalData.EmployeeCount) < 0 Then
                    DisplayWarningMessage("The current license is insufficient for the number of employees. You must upgrade your license")
                    ValidateAll = False
                End If
            End If
        End If

        'validate main screen
        If ValidateAll Then
            ' The result is cleared and set back to True only if every control passes. The checks
            ' run in this order and stop at the first failure, so only one control's message
            ' appears. The director start date is checked by CheckDirectorStartDate after its own
            ' control check.
            ValidateAll = False
            If ValidateControl("txtTaxCode") Then
                If ValidateControl("mecPayslipDate") Then
                    If ValidateControl("mecDirectorStartDate") Then
                        If CheckDirectorStartDate() Then
                            If ValidateControl("txtPayatWM") Then
                                If ValidateControl("txtTaxatWM") Then
                                    If ValidateControl("txtPayWeeks") Then
                                        ValidateAll = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If


        Exit Function

' Any error lands here, including a failed implicit conversion. A source of GALNETEC in any case
' is replaced with the routine name, then the same number and description are raised again to the
' caller.
Err_Handler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ValidateAll"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


    ''' <summary>
    ''' Fills the main screen controls from gobjGlobalData and the current user's saved search
    ''' settings, then shows either the company tree or the remaining-records count.
    ''' </summary>
    Public Sub PopulateForm()
        On Error GoTo ErrorHandler

        'NOTE: The following Masked TextBox Controls are always set
        '      with a blank mask before an assignment is made.
        '      This is because it seems to correct a problem with
        '      them occasionally not taking a mask when form is
        '      unloaded and re-loaded.
        With mecPayslipDate
            .Mask = ""
            .Text = ""
            .Mask = DateMask()
        End With
        With mecDirectorStartDate
            .Mask = ""
            .Text = ""
            .Mask = DateMask()
        End With

        With frmMDI
            ' These combos are selected by matching their item data, not their position, against
            ' the stored tax year, pay frequency and company methods.
            .cboTaxYear.SelectedIndex = GetListIndexFromItemDataCbo(frmMDI.cboTaxYear, gobjGlobalData.PKLUTaxYear)
            .cboPayFrequency.SelectedIndex = GetListIndexFromItemDataCbo(frmMDI.cboPayFrequency, gobjGlobalData.PayFrequency)
            'set pay details defaults to those of company
            If gobjGlobalData.CurrentCompany Is Nothing Then
                ' Without a current company, the first entry of each combo is chosen.
                .cboNICalc.SelectedIndex = 0
                .cboCalcType.SelectedIndex = 0
            Else
                .cboNICalc.SelectedIndex = GetListIndexFromItemDataCbo(frmMDI.cboNICalc, gobjGlobalData.CurrentCompany.NICMethod)
                .cboCalcType.SelectedIndex = GetListIndexFromItemDataCbo(frmMDI.cboCalcType, gobjGlobalData.CurrentCompany.CalculationType)
            End If
        End With

        ' The first seven entries are always present at indexes 0 to 6. Index 7 onwards exists
        ' only for client-code or bureau/specialist setups, and client code takes priority when
        ' both apply.
        With Me.cboSearchField
            .Items.Add("Surname")
            .Items.Add("Forenames")
            .Items.Add("Tax Code")
            .Items.Add("Post Code")
            .Items.Add("NI Code")
            .Items.Add("Staff No")
            .Items.Add("Payroll ID")
            If gobjGlobalData.CompanyClientCode = True Then
                .Items.Add("Client Code")
            ElseIf gobjGlobalData.Bureau = True Or gobjGlobalData.Specialist = True Then
                .Items.Add("Company Ref.")
                .Items.Add("Company Name")
            End If

            ' A saved index beyond the list falls back to Surname. For example, 8 (Company Name)
            ' on a setup without the extra fields, where Count is 7, gives Surname.
            If gobjGlobalData.CurrentUser.SearchField >= cboSearchField.Items.Count Then
                .SelectedIndex = clsGlobalData.enmMainSearchField.Surname
            Else
                .SelectedIndex = gobjGlobalData.CurrentUser.SearchField
            End If
        End With

        With Me.cboSearchComparison
            .Items.Add("Starts with")
            .Items.Add("Equals")
            .Items.Add("Contains")
            .Items.Add("Ends with")
            ' Bureau or specialist users without client codes start with an empty search string.
            ' Any other user with a current company gets its client number filled in.
            If Not gobjGlobalData.CompanyClientCode And (gobjGlobalData.Bureau Or gobjGlobalData.Specialist) Then
            ElseIf Not gobjGlobalData.CurrentCompany Is Nothing Then
                txtSearchString.Text = gobjGlobalData.CurrentCompany.ClientNumber
            End If
            .SelectedIndex = gobjGlobalData.CurrentUser.ComparisonField
        End With

        If gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee Then
            ' With the all-companies search on, the first extra field (Client Code or Company
            ' Ref.) is chosen when present. The comparison becomes index 3, Ends with.
            If cboSearchField.Items.Count > 7 Then
                cboSearchField.SelectedIndex = 7
            End If
            cboSearchComparison.SelectedIndex = 3
        End If

        PopulateCompanytxt()
        PopulateLookupNICode()

        ' With no company selected there is no tree to build, so only the remaining-records count
        ' is shown. Otherwise the tree and costings follow the selected company.
        If Me.cboCompany.SelectedIndex < 0 Then
            PopulateRecordsRemaining()
        Else
            PopulateTreeView(cboCompany.Text)
            SetCostings(gobjGlobalData.CurrentCompany.PKCompany)
        End If
        ' Payslip is selected as the default option each time the form is populated.
        OptPayslip.Checked = True

        Exit Sub

' Same source renaming and re-raise as in ValidateAll, using this routine's name.
ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.PopulateForm"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

#End Region

End Class
