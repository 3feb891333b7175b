' Shared payroll helper routines, each acting on the global current company, the data layer or the
' main form. The longest routine clears the employment allowance flag on every single-director
' company and builds a return for each one. It switches gobjGlobalData.CurrentCompany to each
' company in turn and puts the caller's company back at the end. The re-enrolment routines form a
' chain: SetReEnrolmentDate decides whether to act, the private helper picks a date from the
' company's re-enrolment type and saves the company, and ReturnTriAnnualReEnrolmentdateToCheck
' supplies the reference date. The other routines are independent lookups, flag mappings, checks
' and record inserts.
Imports TelreNia
Imports VALDEVEL.clsGlobalData
Imports VALRAVAN
Imports IXVENOR.Datasets.Standard
Imports IXVENOR.Datasets
Imports GalneRen.Pensions
Imports GalneRen.Pensions.Enums
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants
Imports QPayrollReports
Imports System.IO
Imports System.Net.Mail
Imports VALDEVEL
Imports System.Security.Cryptography
Imports TelvaLia
Imports GalneRen.Payroll
Imports GarveRio
Imports System.Reflection
Imports GalneRen.Payroll.Enums
Imports BackupAndRestore
Imports ADODB
Imports PDFsharp
Imports System.Web.HttpUtility
Imports GalneRen.AutoEnrolment

Module modMain

    ''' <summary>
    ''' Loads the companies that have one director and a set EA flag. For each company it clears the
    ''' flag, saves it, makes it current and submits an RTI document built from its employees. If a
    ''' submission fails, that company's flag is restored and the loop stops, but companies already
    ''' done keep their cleared flag. When vblnShowMessage is False the work runs without a
    ''' confirmation prompt.
    ''' </summary>
    Public Function UnsetEAForSingleDirectors(ByVal vblnShowMessage As Boolean)
        Dim objCompany As New VALRAVAN.clsCompany
        Dim dtbCompany As New dstCompany.tblCompanyDataTable
        Dim lngAnswer As Integer
        Dim lngloop As Integer
        Dim objCurrentCompany As CYRITO.clsCompany
        Dim blnContinue As Boolean = True
        Dim blnResult As Boolean = False
        Dim frmProgress As frmProgress
        Dim udtPTRow As dstCompany.tblCompanyRow
        Dim lngEA As qgEmploymentAllowance
        Dim lngInsertedId As Integer
        Dim objColMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim objCollCompanys As CYRITO.clsCompanys
        Dim objPayroll As CYRITO.clsEmployees
        Dim strMessage As String = ""
        Dim objFrmDisplayErrors As VALDEVEL.frmDisplayErrors

        Try
            If objCompany.GetCompanyOneDirectorEASet(dtbCompany) = True Then
                ' With zero rows no prompt is shown and blnContinue stays True, so the progress
                ' form opens with Maximum 0 and the final submit prompt is still offered.
                If dtbCompany.Rows.Count >= 1 And vblnShowMessage = True Then
                    If dtbCompany.Rows.Count = 1 Then
                        lngAnswer = MsgBox("Do you want to clear EA flags for 1 single director company.", MsgBoxStyle.YesNo)
                    Else
                        lngAnswer = MsgBox("Do you want to clear EA flags for " & dtbCompany.Rows.Count & " single director companies.", MsgBoxStyle.YesNo)
                    End If
                    If lngAnswer = MsgBoxResult.No Then
                        blnContinue = False
                    End If
                End If

                If blnContinue = True Then

                    ' The loop replaces the global current company, so the caller's company is
                    ' kept here and put back after the loop or in the Catch block.
                    objCurrentCompany = gobjGlobalData.CurrentCompany
                    frmProgress = New frmProgress
                    With frmProgress
                        .Focus()

                        .StartPosition = FormStartPosition.CenterScreen
                        ' Widens both the form and its progress bar by 30% so the longer title and
                        ' counter fit.
                        .Width = .Width * 1.3
                        With .prgProgress
                            .Width = .Width * 1.3
                            .Minimum = 0
                            .Maximum = dtbCompany.Rows.Count
                            .Value = 0
                            .Visible = True
                        End With
                        .Text = "Unset EA For Single Director Companies"
                        .Show()

                        For Each udtPTRow In dtbCompany
                            ' The counter runs from 1 to N, so the bar reaches Maximum on the last
                            ' row; with 10 rows the label reads "3 of 10" on the third.
                            lngloop = lngloop + 1
                            frmProgress.prgProgress.Value = lngloop
                            frmProgress.lblInfo.Text = lngloop & " of " & dtbCompany.Rows.Count
                            frmProgress.lblInfo.Refresh()
                            ' The original flag value is kept so it can be written back if the
                            ' submission for this company fails.
                            lngEA = udtPTRow.lngEmploymentAllowance
                            udtPTRow.lngEmploymentAllowance = qgEmploymentAllowance.EANotSet
                            ' A failed save shows the collected messages and moves on to the next
                            ' company without submitting. Because the list is no longer empty, the
                            ' final "submit now" prompt is skipped.
                            If objCompany.SaveRow(udtPTRow, lngInsertedId, objColMessages) = False Then
                                If objColMessages.Count > 0 Then
                                    objFrmDisplayErrors = New frmDisplayErrors("Unset EA For Single Directors", True, True, 0, objColMessages)
                                    objFrmDisplayErrors.Show()
                                End If
                            Else
                                objCollCompanys = New CYRITO.clsCompanys
                                ' SubmitRTIDocument receives gobjGlobalData.CurrentCompany, so the
                                ' saved company must be reloaded and made current first.
                                If gobjCYRITO.TorteTecSelectEntity("Company", udtPTRow.lngPKCompany, objCollCompanys) = True Then
                                    gobjGlobalData.CurrentCompany = objCollCompanys.Item(1)
                                End If

                                objPayroll = New CYRITO.clsEmployees
                                ' The key comparison stops a submission for the previous company
                                ' if the reload above failed. The first employee's pay frequency
                                ' and LastPayWM supply both period arguments.
                                If gobjGlobalData.CurrentCompany.PKCompany = udtPTRow.lngPKCompany AndAlso gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", gobjGlobalData.CurrentCompany.PKCompany, objPayroll, strMessage) Then
                                    If modRTI.SubmitRTIDocument(qgRTISubmissionTypeEnum.EndOfYearResubmission, gobjGlobalData.CurrentCompany, objPayroll.Item(1).FKLUPayFrequency, objPayroll.Item(1).LastPayWM,
                                                objPayroll.Item(1).LastPayWM, True, False, objPayroll, Nothing, False, False, False) = False Then
                                        Call DisplayWarningMessage("Failed to build EPS.")
                                        ' Rolls the flag back to the value saved at the start of
                                        ' this iteration and re-saves it, then Exit For leaves the
                                        ' remaining companies untouched.
                                        udtPTRow.lngEmploymentAllowance = lngEA
                                        If objCompany.SaveRow(udtPTRow, lngInsertedId, objColMessages) = False Then
                                            If objColMessages.Count > 0 Then
                                                objFrmDisplayErrors = New frmDisplayErrors("Unset EA For Single Directors", True, True, 0, objColMessages)
                                                objFrmDisplayErrors.Show()
                                            End If
                                        End If
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                    End With
                    frmProgress.Dispose()
                    frmProgress = Nothing
                    gobjGlobalData.CurrentCompany = objCurrentCompany

                    ' The user is offered the submission screen only when no save produced
                    ' messages.
                    If objColMessages.Count = 0 Then
                        strMessage = "Do you want to submit the EPS's now?"
                        If MessageBox.Show(strMessage, "Submit EPS", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                            frmSubmission.ShowDialog()
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            ' frmProgress is assigned only after the caller's company has been captured, so a
            ' non-Nothing form means the global company may have been swapped and must be
            ' restored.
            If frmProgress IsNot Nothing Then
                frmProgress.Dispose()
                gobjGlobalData.CurrentCompany = objCurrentCompany
            End If
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnResult
    End Function
    ''' <summary>
    ''' Reloads the company with the given key and makes it current. It then shows it on the main
    ''' form's combo box and text box and rebuilds the tree view. If the reload fails, the previous
    ''' current company stays and the form is refreshed with it.
    ''' </summary>
    Public Function SetCompanyInTreeView(ByVal vlngPKCompany As Long)

        Dim blnFound As Boolean = False
        Dim objCollCompanys As CYRITO.clsCompanys
        Dim vobjFrmCollection = Application.OpenForms()
        Dim vobjfrmMain As frmMain

        Try

            objCollCompanys = New CYRITO.clsCompanys
            If gobjCYRITO.TorteTecSelectEntity("Company", vlngPKCompany, objCollCompanys) = True Then
                gobjGlobalData.CurrentCompany = objCollCompanys.Item(1)
            End If

            vobjFrmCollection = Application.OpenForms()
            ' OpenForms returns Nothing when no form named "frmMain" is open, so the next line
            ' then raises an exception that the Catch block displays.
            vobjfrmMain = vobjFrmCollection("frmMain")
            vobjfrmMain.cboCompany.Text = gobjGlobalData.CurrentCompany.CompanyName

            ' The client number is preferred for the text box; the company name is used only when
            ' the client number is empty.
            If Len(gobjGlobalData.CurrentCompany.ClientNumber) > 0 Then
                vobjfrmMain.txtCompany.Text = gobjGlobalData.CurrentCompany.ClientNumber
            Else
                vobjfrmMain.txtCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
            End If

            vobjfrmMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnFound
    End Function
    ''' <summary>
    ''' Loads every auto-enrolment history record of the employee and scans them one by one. The
    ''' first record matching both the type and the pertinent date ends the search with True. The
    ''' date test is exact equality, so any time part must match too.
    ''' </summary>
    Public Function DoesAutoEnrolHistoryTypeExistForEmployeeByPertinentDate(vlngPKEmployee As Long, ByVal vintAutoEnrolType As Integer,
                                            ByVal vdtmPertinentDate As Date) As Boolean
        ' Any runtime error is re-raised to the caller. Its source is renamed to this routine only
        ' when it was "GALNETEC", compared case-insensitively.
        On Error GoTo ErrLabel:

        Dim blnTypeExists As Boolean = False
        Dim clocAutoEnrolHistorys As New CYRITO.clsAutoEnrolHistorys
        Dim objAutoEnrolHistory As CYRITO.clsAutoEnrolHistory

        If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", vlngPKEmployee, clocAutoEnrolHistorys) = True Then
            For Each objAutoEnrolHistory In clocAutoEnrolHistorys.CollectionObj
                If objAutoEnrolHistory.AutoEnrolType = vintAutoEnrolType And objAutoEnrolHistory.PertinentDate = vdtmPertinentDate Then
                    blnTypeExists = True
                    Exit For
                End If
            Next
        End If

        Return blnTypeExists

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.DoesAutoEnrolHistoryTypeExistForEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Returns the first pay in vcolPays whose pay frequency equals vlngFKLUPayFrequency through
    ''' robjPay. When nothing matches, robjPay keeps whatever the caller passed in and False is
    ''' returned.
    ''' </summary>
    Public Function ReturnPayRecordForSelectedPeriod(ByRef robjPay As CYRITO.clsPay, vcolPays As CYRITO.clsPays,
                                    vlngFKLUPayFrequency As Integer) As Boolean
        On Error GoTo ErrLabel:

        Dim blnPayTypeExists As Boolean = False
        Dim objCurPay As CYRITO.clsPay

        For Each objCurPay In vcolPays.CollectionObj
            If objCurPay.FKLUPayFrequency = vlngFKLUPayFrequency Then
                robjPay = objCurPay
                blnPayTypeExists = True
                Exit For
            End If
        Next

        Return blnPayTypeExists

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.DoesAutoEnrolHistoryTypeExistForEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Acts only when the company allows worker assessment and has a three-year anniversary later
    ''' than the default checking date, meaning a real anniversary has been stored.
    ''' </summary>
    Public Sub SetReEnrolmentDate()
        Dim objCurrentCompany As CYRITO.clsCompany
        objCurrentCompany = gobjGlobalData.CurrentCompany

        With objCurrentCompany
            If .AllowTalmevikToAssessWorkers = True Then
                If .ThreeYearAnniversary > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    SetReEnrolmentDateByTriAnnualReEnrolmentType(.enmTriAnnualReEnrolmentType)
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Decides whether the current company needs a re-enrolment date now and saves the company
    ''' afterwards. UserDefined companies are prompted to pick a date from a screen within 3 months
    ''' of the anniversary. Fixed companies get the anniversary itself within 6 months of it.
    ''' </summary>
    Private Sub SetReEnrolmentDateByTriAnnualReEnrolmentType(ByVal vlngenmTriAnnualReEnrolmentType As TriAnnualReEnrolmentType)
        Dim vobjFrmReEnrolment As clsInitialise
        Dim dtmTriAnnualReEnrolmentdateToCheck As Date
        Dim objCurrentCompany As CYRITO.clsCompany
        Dim blnResponse As Boolean
        Dim dtmThreeMonthCheck As Date
        Dim booCheck As Boolean


        objCurrentCompany = gobjGlobalData.CurrentCompany
        ' The reference date is today, capped at the tax year end.
        dtmTriAnnualReEnrolmentdateToCheck = ReturnTriAnnualReEnrolmentdateToCheck()

        If objCurrentCompany.enmTriAnnualReEnrolmentType = TriAnnualReEnrolmentType.UserDefined Then

            ' Example: if the anniversary is 10 months away, the 3-month mark is 7 months away,
            ' the check date falls before it and no prompt appears.
            dtmThreeMonthCheck = DateAdd(DateInterval.Month, -3, objCurrentCompany.ThreeYearAnniversary)

            ' Dates are compared as Julian day numbers, and the test is strict, so a check date
            ' equal to the mark does not trigger.
            booCheck = CDate2Julian(dtmThreeMonthCheck) < CDate2Julian(dtmTriAnnualReEnrolmentdateToCheck)
            ' Only companies with no re-enrolment date recorded yet (at or below the default
            ' checking value) are prompted.
            booCheck = booCheck And objCurrentCompany.ReEnrolmentDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING

            If booCheck = True Then

                Call DisplayInformationMessage("The 3 year Auto Enrolment anniversary is approaching for this company. Please select a re-enrolment date in the following screen")

                vobjFrmReEnrolment = New clsInitialise
                vobjFrmReEnrolment.Initialise(objCurrentCompany.PKCompany)

                ' Whatever date the re-enrolment screen leaves in _dtmRenenrolmentDate is stored
                ' on the company.
                objCurrentCompany.ReEnrolmentDate = vobjFrmReEnrolment._dtmRenenrolmentDate

            End If

        Else

            ' Any type other than UserDefined and Fixed leaves booCheck False, so the company is
            ' saved unchanged.
            booCheck = (objCurrentCompany.enmTriAnnualReEnrolmentType = TriAnnualReEnrolmentType.Fixed)
            booCheck = booCheck And objCurrentCompany.ReEnrolmentDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING

            ' The window here is 6 months before the anniversary, not the 3 months used for
            ' UserDefined.
            dtmThreeMonthCheck = DateAdd(DateInterval.Month, -6, objCurrentCompany.ThreeYearAnniversary)
            booCheck = booCheck And (CDate2Julian(dtmThreeMonthCheck) < CDate2Julian(dtmTriAnnualReEnrolmentdateToCheck))

            If booCheck = True Then

                ' A Fixed company re-enrols on the anniversary itself, and the next anniversary
                ' moves 3 years beyond it.
                objCurrentCompany.ReEnrolmentDate = objCurrentCompany.ThreeYearAnniversary
                objCurrentCompany.NextThreeYearAnniversary = DateAdd(DateInterval.Year, 3, objCurrentCompany.ThreeYearAnniversary)

            End If

        End If

        ' The company is written back whether or not either branch changed it.
        blnResponse = gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)

        objCurrentCompany = Nothing

    End Sub

    ''' <summary>
    ''' Returns the tax year end once today has passed it and today otherwise, so the reference date
    ''' never goes past the tax year end.
    ''' </summary>
    Private Function ReturnTriAnnualReEnrolmentdateToCheck() As Date
        If Today > clsConstTaxYear.clsDates.dtmTaxYearEnd Then
            ReturnTriAnnualReEnrolmentdateToCheck = clsConstTaxYear.clsDates.dtmTaxYearEnd
        Else
            ReturnTriAnnualReEnrolmentdateToCheck = Today()
        End If

    End Function
    ''' <summary>
    ''' Unless the execution log holds "#TaxCheckDoNotShowForm", loads the tax check rows for all
    ''' employees. It opens the tax check form modally only when at least one row exists. On a
    ''' runtime error the message is displayed and the function ends returning False.
    ''' </summary>
    Public Function DisplayEmployeesWithIncorrectTax() As Boolean
        Dim vblnSuccess As Boolean
        Dim objExecutionLog As New VALRAVAN.clsExecutionLog
        Dim objPay As New VALRAVAN.clsPay
        Dim blnResult As Boolean = True
        Dim objColMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim objCompany As New VALRAVAN.clsCompany
        Dim dtbCompany As New dstCompany.tblCompanyDataTable
        Dim intCurrent As Integer = 0
        Dim intPercentComplete As Integer = 0
        Dim intNoOfEmployees As Integer = 0
        Dim dtsPayCheckTax As New IXVENOR.Datasets.Extended.dstxPayCheckTax.spxSelectCheckTaxForAllEmployeesDataTable
        Dim objFrmTaxCheck As New frmTaxCheck

        On Error GoTo ErrLabel

        If objExecutionLog.IsExecutionCodeInExecutionLog("#TaxCheckDoNotShowForm") = False Then
            If objPay.GetRowsPayCheckTax(dtsPayCheckTax) = True Then
                intNoOfEmployees = dtsPayCheckTax.Rows.Count
                If dtsPayCheckTax.Rows.Count > 0 Then
                    objFrmTaxCheck.ShowDialog()
                    objFrmTaxCheck.Dispose()
                End If
            End If
        End If

        vblnSuccess = True
        Return vblnSuccess

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.DisplayEmployeesWithIncorrectTax"
            End If

            Call DisplayErrorMessage(Err)
        End With

    End Function

    ''' <summary>
    ''' Maps a declaration code to exactly one of the four flags: "A", "B" and "C" select flags 1 to
    ''' 3, and "2" selects flag 4. Any other value, including an empty string, leaves all four flags
    ''' as they were.
    ''' </summary>
    Public Sub SetP46DecalarationByValue(ByRef objP46Declaration As CYRITO.clsP46Declaration, vstrFieldValue As String)
        On Error GoTo ErrLabel

        With objP46Declaration
            If vstrFieldValue = "A" Then
                .Declaration1 = True
                .Declaration2 = False
                .Declaration3 = False
                .DECLARATION4 = False
            ElseIf vstrFieldValue = "B" Then
                .Declaration1 = False
                .Declaration2 = True
                .Declaration3 = False
                .DECLARATION4 = False
            ElseIf vstrFieldValue = "C" Then
                .Declaration1 = False
                .Declaration2 = False
                .Declaration3 = True
                .DECLARATION4 = False
            ElseIf vstrFieldValue = "2" Then
                .Declaration1 = False
                .Declaration2 = False
                .Declaration3 = False
                .DECLARATION4 = True
            End If
        End With

        Exit Sub

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.SetP46DecalarationByValue"
            End If

            Call DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' NetPayArrangement is tested first, so a fund marked as both net pay and salary exchange is
    ''' treated as a net pay arrangement. A fund with neither mark falls to the standard operation.
    ''' </summary>
    Public Function ReturnPensionCalculationOperation(ByVal vobjPensionFund As CYRITO.clsPensionFund) As GalneRen.AutoEnrolment.Enums.PensionCalculationOperation
        Try
            If vobjPensionFund.NetPayArrangement Then
                Return GalneRen.AutoEnrolment.Enums.PensionCalculationOperation.NetPayArrangement
            ElseIf vobjPensionFund.SalaryExchange Then
                Return GalneRen.AutoEnrolment.Enums.PensionCalculationOperation.SalaryDeduction
            Else
                Return GalneRen.AutoEnrolment.Enums.PensionCalculationOperation.StandardNonTaxReliefNonRebateable
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Creates the "(None)" payroll group for a company with portal status None and -1 in
    ''' lngWPKPayrollGroup. The key arrives as Object and is converted implicitly on assignment. A
    ''' failed save shows the first message and returns False; exceptions are rethrown with their
    ''' stack intact.
    ''' </summary>
    Public Function InsertNonePayrollGroup(ByVal vlngPKCompany As Object) As Boolean
        Dim objDstPayrollGroup As New dstPayrollGroup.tblPayrollGroupDataTable
        Dim objPayrollGroupRow As dstPayrollGroup.tblPayrollGroupRow
        Dim lngInsertedId As Integer
        Dim objColMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim objPayrollGroup As New VALRAVAN.clsPayrollGroup

        InsertNonePayrollGroup = True

        Try
            'CREATE THE NONE PAYROLL GROUP
            objPayrollGroupRow = objDstPayrollGroup.NewRow
            objPayrollGroupRow.lngenmPortalStatus = GalneRen.Portal.Enums.PortalStatus.None
            objPayrollGroupRow.strPayrollGroupName = "(None)"
            objPayrollGroupRow.lngFKCompany = vlngPKCompany
            objPayrollGroupRow.lngWPKPayrollGroup = -1
            If objPayrollGroup.SaveRow(objPayrollGroupRow, lngInsertedId, objColMessages) = False Then
                Call DisplayWarningMessage(objColMessages(0).MessageDescription)
                InsertNonePayrollGroup = False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reloads the current company from storage by its own key so the global object reflects saved
    ''' changes. Returns True only when the reload succeeds; exceptions are displayed and give
    ''' False.
    ''' </summary>
    Public Function RepopulateGlobalCurrentCompany()
        Dim objCollEmployees As CYRITO.clsCompanys
        Dim vblnSuccess As Boolean = False

        Try
            objCollEmployees = New CYRITO.clsCompanys
            'REPOPULATE THE CURRENT COMPANY
            If gobjCYRITO.TorteTecSelectEntity("Company", gobjGlobalData.CurrentCompany.PKCompany, objCollEmployees) = True Then
                gobjGlobalData.CurrentCompany = objCollEmployees.Item(1)
                vblnSuccess = True
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return vblnSuccess
    End Function

    ''' <summary>
    ''' Runs only for a user whose password status is None, so calling it again on an encrypted user
    ''' does nothing.
    ''' </summary>
    Public Sub EncryptPassword(ByRef objUser As CYRITO.clsUser, ByVal strPassword As String)
        Dim blnResponce As Boolean = True

        Try
            If objUser.enmPasswordStatus = PasswordEncryption.None Then

                ' The status is changed before the call so that GetPasswordByEncryptionStatus
                ' produces the encrypted form.
                objUser.enmPasswordStatus = PasswordEncryption.Encrypted
                objUser.Password = VALRAVAN.clsUser.GetPasswordByEncryptionStatus(strPassword, objUser.enmPasswordStatus)

                blnResponce = gobjCYRITO.TorteTecUpdateEntity("User", objUser)

            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub
    Public Sub PopulatetblBatchProcess()
        Dim vobjBatchProcessing As New VALRAVAN.clsBatchProcessing
        Dim objColMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim objFrmDisplayErrors As VALDEVEL.frmDisplayErrors

        Try
            ' The configuration's SearchAllCompaniesForEmployee flag is passed through, and any
            ' messages collected are shown in a non-modal error window.
            Call vobjBatchProcessing.PopulatetblBatchProcess(gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee, objColMessages)
            If objColMessages.Count > 0 Then
                objFrmDisplayErrors = New frmDisplayErrors("Populating Batch Table Error", True, True, 0, objColMessages)
                objFrmDisplayErrors.Show()
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Allows editing tax on a negative net pay only when payroll.ini in the datafiles folder under
    ''' the application directory has AllowEditTaxWhenNegativeNetPay in the Database section set to
    ''' "Y", in any case. The pay must also meet the criteria checked by
    ''' CheckEditTaxForNegativeNetPayCriteria. A missing pay, missing employee, unreadable key or
    ''' any other value gives False.
    ''' </summary>
    Public Function AllowEditTaxForNegativeNetPay(vObjPay As CYRITO.clsPay, vObjEmployee As CYRITO.clsEmployee) As Boolean

        Dim blnResult As Boolean
        Dim strValue As String

        If vObjPay Is Nothing Then
            Return False
        End If

        If vObjEmployee Is Nothing Then
            Return False
        End If

        ' DEFAULT RESULT
        blnResult = False

        ' CHECK INI FILE KEY
        strValue = ""
        If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "AllowEditTaxWhenNegativeNetPay", strValue) Then
            If UCase(strValue) = "Y" Then
                blnResult = CheckEditTaxForNegativeNetPayCriteria(vObjPay, vObjEmployee)
            End If
        End If

        ' RETURN RESULT
        Return blnResult

    End Function

    ''' <summary>
    ''' True only when all five conditions hold: no foreign tax deduction, Normal calculation type,
    ''' non-cumulative tax basis, tax of zero or less, and negative net pay. Example: tax -10 with
    ''' net pay -25 gives True, while tax 5 with the same net pay gives False.
    ''' </summary>
    Public Function CheckEditTaxForNegativeNetPayCriteria(vObjPay As CYRITO.clsPay, vObjEmployee As CYRITO.clsEmployee) As Boolean
        Dim blnResult As Boolean

        If vObjPay Is Nothing Then
            Return False
        End If

        If vObjEmployee Is Nothing Then
            Return False
        End If

        ' DEFAULT RESULT
        blnResult = False

        ' ENFORCE CRITERIA
        If vObjPay.ForiegnTaxDeduction = False _
        And vObjEmployee.CalculationType = qgEmployeeCalculationType.Normal _
        And vObjPay.CumulativeTaxBasis = False _
        And vObjPay.Tax <= 0 _
        And vObjPay.NetPay < 0 Then
            blnResult = True
        End If

        ' RETURN RESULT
        Return blnResult

    End Function

    ''' <summary>
    ''' Sums the amounts of a pay's addition and deduction lines whose definition is both taxable
    ''' and an addition. Each line's definition is fetched separately. Returns 0 when the pay has no
    ''' lines or the lines cannot be selected.
    ''' </summary>
    Public Function ReturnTaxableAdditions(ByVal lngPKPay As Integer) As Double
        Dim dblTotal As Double
        Dim objPayAdditionDeductions As New CYRITO.clsPayAdditionDeductions
        Dim objPayAdditionDeduction As CYRITO.clsPayAdditionDeduction
        Dim objAdditionDeduction As CYRITO.clsAdditionDeductions

        If gobjCYRITO.TorteTecSelectPayAdditionDeductions(lngPKPay, objPayAdditionDeductions) = True Then

            For Each objPayAdditionDeduction In objPayAdditionDeductions.CollectionObj

                objAdditionDeduction = New CYRITO.clsAdditionDeductions

                If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", objPayAdditionDeduction.FKAdditionDeduction, objAdditionDeduction) = True Then

                    If objAdditionDeduction.Item(1).Tax And objAdditionDeduction.Item(1).Addition Then
                        dblTotal = dblTotal + objPayAdditionDeduction.Amount
                    End If

                End If
            Next

        End If

        objPayAdditionDeductions = Nothing
        objAdditionDeduction = Nothing

        Return dblTotal

    End Function

    ''' <summary>
    ''' Field order follows the Win32 STARTUPINFO structure used when creating a process; cb is
    ''' meant to hold the structure's size in bytes.
    ''' </summary>
    Private Structure STARTUPINFO
        Dim cb As Int32
        Dim lpReserved As String
        Dim lpDesktop As String
        Dim lpTitle As String
        Dim dwX As Int32
        Dim dwY As Int32
        Dim dwXSize As Int32
        Dim dwYSize As Int32
        Dim dwXCountChars As Int32
        Dim dwYCountChars As Int32
        Dim dwFillAttribute As Int32
        Dim dwFlags As Int32
        Dim wShowWindow As Int16
        Dim cbReserved2 As Int16
        Dim lpReserved2 As Int32
        Dim hStdInput As Int32
        Dim hStdOutput As Int32
        Dim hStdError As Int32
    End Structure

    ''' <summary>
    ''' Follows the Win32 PROCESS_INFORMATION layout, which receives the handles and identifiers of
    ''' a newly created process and its primary thread.
    ''' </summary>
    Private Structure PROCESS_INFORMATION
        Dim hProcess As Int32
        Dim hThread As Int32
        Dim dwProcessID As Int32
        Dim dwThreadID As Int32
    End Structure

End Module
