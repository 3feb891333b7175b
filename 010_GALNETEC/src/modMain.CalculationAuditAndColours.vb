Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Data.OleDb
Imports CYRITO.modEnums
Imports GalneRen.Validation
Imports GalneRen.Payroll
Imports VALRAVAN.modValidations
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports sex1819 = GalneRen.Sex1819Enum
Imports gov1819 = VALRAVAN.LUPayrollDefinitions1819Enum
Imports Microsoft.VisualBasic.Compatibility
Imports IXVENOR.modDataLayerEnums

Partial Module modMain

    Public Function PrintCalculationAuditReport(ByVal vblnPrintPayslip As Boolean,
                                        Optional ByVal vblnCreateTempPayRecord As Boolean = False)
        Dim lngPayIndex As Long
        Dim NewRow As Integer
        Dim blnSuccess As Boolean
        Dim blnLoadedAssistant As Boolean
        Dim blnUpdated As Boolean
        Dim TS As GalneRen.Payroll.clsSelectionActivity
        Dim lngAdditionNewrow(0) As Integer
        Dim lngDeductionNewrow(0) As Integer
        Dim lngPensionNewrow(0) As Integer
        Dim lngNINewrow(0) As Integer
        Dim blnResult As Boolean
        Dim lngPKEmployee As Integer
        Dim ds As DataSet
        Dim blnOK As Boolean = True
        Dim blnCleanUp As Boolean
        Dim blnFailed As Boolean

        On Error GoTo ErrHandler

        'AE...
        Dim CollForm As FormCollection = Application.OpenForms
        Dim frmMainObj As frmMain = CType(CollForm("frmMain"), frmMain)

        'AE...set LoadedAssistant field back to previous state if dirty...
        blnLoadedAssistant = gobjGlobalData.LoadedAssistant
        ' Clearing LoadedAssistant here lets the temporary records below be created. The assistant
        ' record is written back with blnUpdated False first, and restored further down.
        If gobjGlobalData.AssistantRecordDirty = True Then
            blnUpdated = False
            UpdatePrintAssistantRecord(gobjGlobalData.CurrentEmployee.PKEmployee, blnUpdated)
            gobjGlobalData.LoadedAssistant = False
        End If


        ' CreateTempPayRecord sets NewRow and lngPKEmployee. Every child record below is keyed on
        ' NewRow, so this call must come first.
        If vblnCreateTempPayRecord = True And gobjGlobalData.LoadedAssistant = False Then
            blnSuccess = CreateTempPayRecord(NewRow, lngPKEmployee, blnResult)
        End If

        If vblnCreateTempPayRecord = True And gobjGlobalData.LoadedAssistant = False Then
            blnSuccess = CreateTempAdditionRecord(NewRow, lngAdditionNewrow)
            blnSuccess = CreateTempDeductionRecord(NewRow, lngDeductionNewrow)
            blnSuccess = CreateTempPensionRecord(NewRow, lngPensionNewrow)
            blnSuccess = CreateTempPayNIRecord(NewRow, lngNINewrow)

            ' blnLoadedAssistant keeps the flag's value from before it was cleared above. The
            ' UserEmployee link is added only when no assistant was loaded at entry.
            If Not blnLoadedAssistant Then
                Dim objUserEmployee As New CYRITO.clsUserEmployee
                With objUserEmployee
                    .FKEmployee = lngPKEmployee
                    .FKUser = gobjGlobalData.CurrentUser.PKUser
                End With
                gobjCYRITO.TorteTecInsertEntity("UserEmployee", objUserEmployee)

            End If
        End If

        Dim objReportValues As New clsReportValues

        ' With an assistant loaded, the report uses the current employee rather than a temporary
        ' one.
        If gobjGlobalData.LoadedAssistant = True Then lngPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
        ' In non-QPay mode with a temporary record, the report covers only that employee.
        ' Otherwise the selected tree node's "Com" or "Emp" prefix sets the scope. Any other
        ' prefix leaves both CompanyId and EmployeeId unset.
        If gobjGlobalData.CurrentUser.QPayMode = False And vblnCreateTempPayRecord = True Then
            objReportValues.EmployeeId = lngPKEmployee
        Else
            If Left(frmMainObj.tvwCompany.SelectedNode.Name, 3) = "Com" Then
                objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ElseIf Left(frmMainObj.tvwCompany.SelectedNode.Name, 3) = "Emp" Then
                objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
            End If
        End If

        objReportValues.PrintFromCalculation = True

        ' The company's payslip setting picks the report. Indices with no Case, such as 6 or 18,
        ' get no ReportId here.
        If gobjGlobalData.CurrentUser.QPayMode = False Then
            If vblnPrintPayslip = True Then
                lngPayIndex = ReturnPayslipIndex(gobjGlobalData.CurrentCompany.FKPayslipReport)
                With objReportValues
                    Select Case lngPayIndex
                        ' Cases 0 and 7 both use report 15. They differ only in the
                        ' EmployeePayAdvice flag, which is saved on the company before the report
                        ' runs.
                        Case 0 ' Employee Delivery Payslip 
                            gobjGlobalData.CurrentCompany.EmployeePayAdvice = False
                            'update the company with employee pay record option value
                            .ReportId = 15

                            blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)

                        Case 1 ' Laser Payslip (2015)
                            .ReportId = 38
                        Case 3 ' Laser Payslip (2015)H
                            .ReportId = 39
                        Case 4 ' Security Payslip Laser QC33
                            .ReportId = 83
                        ' This branch only runs when QPayMode is False, so cases 5 and 2 always
                        ' show the message and stop the report.
                        Case 5 ' Sage Style Security SE33
                            If gobjGlobalData.CurrentUser.QPayMode = True Then
                                .ReportId = 92
                            Else
                                Call DisplayInformationMessage("Sage Style Security (Dot Matrix) SE33 can not be run in assistant mode.")
                                blnOK = False
                            End If
                        Case 2 ' Security Payslip Dot Matrix QC33
                            If gobjGlobalData.CurrentUser.QPayMode = True Then
                                .ReportId = 35
                            Else
                                Call DisplayInformationMessage("Security Payslip (Dot Matrix) QC33 can not be run in assistant mode.")
                                blnOK = False
                            End If
                        Case 7 'Direct Line Payslip · Laser
                            gobjGlobalData.CurrentCompany.EmployeePayAdvice = True
                            .ReportId = 15

                            'update the company with employee pay record option value
                            blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)

                        Case 8 'Direct Line Payslip Continuous Single Side Laser
                            .ReportId = 107
                        Case 13 'Direct Line Payslip Laser - Colour
                            .ReportId = 120
                        Case 12 'Direct Line Payslip Laser - Single Sided A4
                            .ReportId = 114
                        Case 9 'Laser Payslip (2009) CS7
                            .ReportId = 123
                        Case 10 'Laser Payslip (2009) H CS7 Cont
                            .ReportId = 134
                        Case 11  'Payslip continuous colour
                            .ReportId = 135
                        Case 14  'Security Payslip DMC33
                            .ReportId = 139
                        Case 15  'Laser Payslip (2009) CS17
                            .ReportId = 149
                        Case 16  'Security Payslip CS33
                            .ReportId = 159
                        Case 17  'Direct Line Payslip Cont Single Sided - Laser
                            .ReportId = 167
                        Case 19  'Security Payslip CS33 - Dot Matrix - v3 Black
                            .ReportId = 171
                        ' Cases 20 and 21 set identical values here. Any difference between them
                        ' is not made in this method.
                        Case 20 'Payslip for tax web - with £0.00 values
                            .ReportId = 184
                            .SSRS = True
                        Case 21 'Payslip for tax web - without £0.00 values
                            .ReportId = 184
                            .SSRS = True
                        Case 22 'Payslip for tax web - Vol C only
                            .ReportId = 185
                            .SSRS = True
                        Case 23 'TALMEVIK Ltd claims A4 template
                            .ReportId = 207
                            .SSRS = True
                    End Select
                End With
            Else
                ' Report 13 is the calculation audit report. It is used whenever no payslip is
                ' requested or QPay mode is on.
                objReportValues.ReportId = 13
            End If
        Else
            objReportValues.ReportId = 13
        End If

        If blnOK Then
            ' SSRS reports read their settings from the global gObjReportValues, so it is set
            ' before RunReportDll runs. TS and ds are passed exactly as declared.
            If objReportValues.SSRS Then
                objReportValues.SelectionActivity = True
                objReportValues.PrintFromCalculation = True
                objReportValues.SelectionActivityObject = TS
                gObjReportValues = objReportValues
                RunReportDll(objReportValues.ReportId, ds, objReportValues.GlobalReport, TS)

            Else
                InitReport(objReportValues)
            End If
        End If

        ' Everything from here runs even when blnOK is False, so temporary records are still
        ' removed when no report was printed.
CleanUp:
        blnCleanUp = True
        objReportValues = Nothing

        'Delete the temporary records.
        If Not gobjGlobalData.LoadedAssistant And
            (gobjGlobalData.CurrentEmployee.Surname = "" Or gobjGlobalData.CurrentEmployee.Surname = "TALMEVIK Calculation") Then

            ' Only an employee with an empty surname or the calculation placeholder surname counts
            ' as temporary. The flag is passed on so the pay record itself is deleted only when
            ' one was created.
            Call DeleteTempRecords(NewRow, lngAdditionNewrow, lngDeductionNewrow,
                            lngPensionNewrow, vblnCreateTempPayRecord, lngPKEmployee, lngNINewrow)
        End If

        'AE...update assistant info LoadedAssistant field if changed
        If gobjGlobalData.AssistantRecordDirty = True Then
            ' This always sets LoadedAssistant to True, whatever value blnLoadedAssistant held at
            ' entry.
            blnUpdated = True
            UpdatePrintAssistantRecord(gobjGlobalData.CurrentEmployee.PKEmployee, blnUpdated)
            gobjGlobalData.LoadedAssistant = True
        End If

        ' An error raised before the deletion and assistant restore steps resumes at CleanUp, and
        ' the return value is then False.
        PrintCalculationAuditReport = Not blnFailed

ExitProc:

        frmMainObj = Nothing

        Exit Function

ErrHandler:
        With Err
            ' A source still set to the project default is replaced by this method's name. Sources
            ' set deeper in the call chain are kept.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.PrintCalculationAuditReport"
            End If
            DisplayErrorMessage(Err)
        End With
        blnFailed = True
        If Not blnCleanUp Then Resume CleanUp
        Resume ExitProc

    End Function

    ''' <summary>
    ''' Each call returns True or re-raises the error. Control types not listed are left unchanged,
    ''' and the call still returns True.
    ''' </summary>
    Public Function ShowControlColourControl(ByRef rctlCurrent As Control, _
                                 ByVal vlngControlType As qgControlTypeEnum) As Boolean

        '*******************************************************************************
        'This method will set the front and back colours of the control parameter provided, 
        'depending on its type and on whether it is shown for display or for editing.
        '*******************************************************************************

        On Error GoTo ErrHandler

        Select Case vlngControlType
            Case qgControlTypeEnum.CONTROL_TYPE_DISPLAY
                With rctlCurrent
                    Select Case True
                        ' A display-only text box drops out of the tab order so keyboard focus
                        ' skips it.
                        Case TypeOf rctlCurrent Is MaskedTextBox ' Textbox
                            .TabStop = False
                            .ForeColor = ColorTranslator.FromOle(glng_COLOUR_DISPLAY_FOREGROUND)
                            .BackColor = ColorTranslator.FromOle(&HC0FFFF)
                        ' Check boxes are disabled rather than recoloured, which blocks editing in
                        ' display mode.
                        Case TypeOf rctlCurrent Is CheckBox ' Checkbox
                            .TabStop = False
                            .Enabled = False
                        Case TypeOf rctlCurrent Is Label ' Label
                            .ForeColor = ColorTranslator.FromOle(glng_COLOUR_DISPLAY_FOREGROUND)
                            .BackColor = ColorTranslator.FromOle(&HC0FFFF)
                    End Select
                End With
            Case qgControlTypeEnum.CONTROL_TYPE_EDIT
                With rctlCurrent
                    Select Case True
                        Case TypeOf rctlCurrent Is MaskedTextBox ' Textbox
                            .TabStop = True
                            .ForeColor = ColorTranslator.FromOle(glng_COLOUR_EDIT_FOREGROUND)
                            .BackColor = ColorTranslator.FromOle(glng_COLOUR_EDIT_BACKGROUND)
                        Case TypeOf rctlCurrent Is CheckBox ' Checkbox
                            .TabStop = True
                            .Enabled = True
                        Case TypeOf rctlCurrent Is Label ' Label
                            .ForeColor = ColorTranslator.FromOle(glng_COLOUR_EDIT_FOREGROUND)
                            .BackColor = ColorTranslator.FromOle(glng_COLOUR_EDIT_BACKGROUND)
                    End Select
                End With
        End Select

        ShowControlColourControl = True

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ShowControlColour"
            End If
            ' The error is raised again to the caller, not shown here, so the calling form decides
            ' how to report it.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' The parameter is typed ComboBox, so the TypeOf checks fail only when it is Nothing, and then
    ''' nothing is changed.
    ''' </summary>
    Public Function ShowControlColourcbo(ByRef rctlCurrent As ComboBox, _
                          ByVal vlngControlType As qgControlTypeEnum) As Boolean

        '*******************************************************************************
        'This method will set the front and back colours of the combo box provided, 
        'depending on whether it is shown for display or for editing.
        '*******************************************************************************

        On Error GoTo ErrHandler

        Select Case vlngControlType
            Case qgControlTypeEnum.CONTROL_TYPE_DISPLAY
                With rctlCurrent
                    Select Case True
                        Case TypeOf rctlCurrent Is ComboBox      'display - not for editing
                            ' Simple style shows the text without a drop-down list, for display
                            ' only.
                            .DropDownStyle = ComboBoxStyle.Simple
                            .TabStop = False
                            .ForeColor = ColorTranslator.FromOle(glng_COLOUR_DISPLAY_FOREGROUND)
                            .BackColor = ColorTranslator.FromOle(&HC0FFFF)
                    End Select
                End With
            Case qgControlTypeEnum.CONTROL_TYPE_EDIT
                With rctlCurrent
                    Select Case True
                        Case TypeOf rctlCurrent Is ComboBox ' Combobox
                            ' DropDownList allows only listed items to be chosen, with no free
                            ' text.
                            .DropDownStyle = ComboBoxStyle.DropDownList
                            .TabStop = True
                            .ForeColor = ColorTranslator.FromOle(glng_COLOUR_EDIT_FOREGROUND)
                            .BackColor = ColorTranslator.FromOle(glng_COLOUR_EDIT_BACKGROUND)
                    End Select
                End With
        End Select

        ShowControlColourcbo = True

        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ShowControlColour"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


    ''' <summary>
    ''' This returns True when the tax week or month differs and nothing is updated. It returns
    ''' False when the pay record cannot be selected or the update fails.
    ''' </summary>
    Private Function UpdateTaxWMOfAutoEnrolHistoryRecord(ByVal vlngPKPay As Long, _
                                                         ByVal vlngTaxWM As Long, _
                                                         ByVal vlngNewPKPay As Long, _
                                                         ByVal vblnLeaveClosedAtPreviousPeriod As Boolean,
                                                         ByRef rcolAutoEnrolHistory As clsAutoEnrolHistory) _
                                                         As Boolean

        Dim blnOk As Boolean = True
        Dim clsPay As New clsPays

        ' When vblnLeaveClosedAtPreviousPeriod is True, the history stays on the old pay record.
        ' The function then returns its default value, False.
        If Not vblnLeaveClosedAtPreviousPeriod Then

            blnOk = gobjCYRITO.TorteTecSelectEntity("Pay", vlngPKPay, clsPay)
            If blnOk Then
                ' The history moves to the new pay record only when it belongs to the same tax
                ' week or month as the old one.
                If vlngTaxWM = clsPay.Item(1).TaxWM Then
                    rcolAutoEnrolHistory.FKpay = vlngNewPKPay
                    blnOk = gobjCYRITO.TorteTecUpdateEntity("AutoEnrolHistory", rcolAutoEnrolHistory)
                End If
            End If
            Return blnOk

        End If


    End Function

    ''' <summary>
    ''' Backprocess the EREmployer Pension contribution calculated via LUPaysubHeading.AbsenceELElement.
    ''' But only per period when LUPaysubheading.AbsenceERAdditionalContribution = True.
    ''' </summary>
    ''' <param name="vlngPKPay"></param>
    ''' <param name="vlngPKEmployee"></param>
    ''' <remarks>
    ''' AbsenceELElement like SMP, ADP, SPP are executed first. This produces the additional employer pension contribution.
    ''' History database Table EmployeePensionFund is then updated, as well as the pay record correcting ERPension.
    ''' Only primary pay history are corrected. Later rehire or re-enrol will satisfy this criteria.
    ''' EmployeeAbsence table rows with AbsenceType = (char)PMR_Employer - primary rehire history - will then be deleted
    '''  </remarks>

    Public Sub BackProcessERPensionContributionFromEmployeeAbsence(ByVal vlngPKPay As Long, _
                                                               ByVal vlngPKEmployee As Long, _
                                                               ByVal lngPayWM As Long, _
                                                               ByVal lngFKLUPayFrequency As Long)

        Dim clsPayDate As New VALRAVAN.clsPay ' contain important public functions for dates.
        Dim colEmployeeAbsence As New VALRAVAN.clsEmployeeAbsence
        Dim dtEmployeeAbsence As New IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable
        Dim clsEmployeePensionFund As New VALRAVAN.clsEmployeePensionFund
        Dim blnOK As Boolean

        Dim collMessages As New List(Of VALRAVAN.clsBLLMessage)

        Dim strPayFrequencyDescription As String = ""
        Dim clsPayFrequency As New VALRAVAN.clsLUPayFrequency

        Dim datPayPeriodStartDate As Date
        Dim datPayPeriodEndDate As Date

        On Error GoTo ErrHandler

        'Get the description for the payroll.
        blnOK = clsPayFrequency.GetDescriptionFromPK(strPayFrequencyDescription, lngFKLUPayFrequency)

        If blnOK Then
            'Get current pay period.
            If clsPayDate.GetStartAndEndOfPayPeriod(CType(gobjGlobalData.CurrentCompany.PKCompany, Integer), lngPayWM, strPayFrequencyDescription, datPayPeriodEndDate, datPayPeriodStartDate) Then
                ' Absence rows are looked up from the period start date. If no period can be
                ' found, no rows are read or deleted.
                If colEmployeeAbsence.GetEmployeeAbsenceERPensionByEmployeeAndDate(vlngPKEmployee, datPayPeriodStartDate, dtEmployeeAbsence) Then
                    ' Only update EmployeePensionFund with contribution when from the pay record at primary rehire history
                    ' This is an approximation: 
                    ' There is only one pay record when it is the first period of payroll - and it is equal datPayPeriodStartDate
                    ' There could be several rows found in dtEmployeeAbsence.
                    ' Only the first row in dtEmployeeAbsence is updated bcos if records are entered in SP through 
                    ' different assistant during same period, the outcome of iAbsenceXXXPaid in EmployeeAbsence
                    ' entity is unknown and could read PF records in wrong order - cancel out the fix.
                    If Not clsEmployeePensionFund.UpdateERPensionFromEmployeeAbsence(dtEmployeeAbsence(0), vlngPKEmployee, collMessages) Then
                        'Error
                        Call DisplayWarningMessage(collMessages(0).MessageDescription)
                    End If

                    'Deleted this row in EmployeeAbsence entity
                    colEmployeeAbsence.DeleteEmployeeAbsenceRowsfromDataTable(dtEmployeeAbsence)

                End If
            End If
        End If


        Exit Sub

ErrHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.BackProcessERPensionContributionFromEmployeeAbsence"
            End If
            ' Errors are raised again, not shown here, so the caller must handle them.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

End Module
