' These are helper routines for the main module. They create payroll groups, keep auto-enrolment
' history records, add pay history, and handle application-level jobs: launching a downloaded
' installer, refreshing database statistics, checking for other logged-on users, choosing a bank
' account, exporting the company logo, reading the user ID from an INI file and switching the UI
' into calculator mode. Most persistence goes through the shared gobjCYRITO entity layer and acts
' on the current company and employee held in gobjGlobalData. CheckandUpdateBFAEDateFields and
' SetAutoEnrolHistory both write AutoEnrolHistory entities, and SetAutoEnrolHistory calls
' IsThisAEFirstAssessment for one of its branches. Most procedures use an On Error handler that
' stamps the procedure name into Err.Source and re-raises, while the first two use Try/Catch and
' report failure through their return value instead.
Imports CYRITO
Imports GalneRen.Generic.Constants
Imports IXVENOR.Datasets.Standard

Partial Module modMain
    ''' <summary>
    ''' Prefix joined to each procedure's name to build the PROCEDURE_NAME that the error handlers
    ''' write into Err.Source.
    ''' </summary>
    Private Const MODULE_NAME As String = "modMain."

    ''' <summary>
    ''' Builds a typed payroll group row for the company and passes it to the business layer to
    ''' insert. Returns True on success, with the new key in rintPKJustInserted. On failure it
    ''' returns False, with rstrErrorMsg holding either the first business-layer message or the
    ''' exception text.
    ''' </summary>
    Public Function InsertNewPayrollGroup(ByVal vlngPKCompany As Integer, ByVal vstrPayrollGroup As String, ByRef rintPKJustInserted As Integer, ByRef rstrErrorMsg As String) As Boolean

        Const PROCEDURE_NAME As String = MODULE_NAME & "InsertNewPayrollGroup"

        Dim objInsertRow As dstPayrollGroup.tblPayrollGroupRow
        Dim objTable As New dstPayrollGroup.tblPayrollGroupDataTable
        Dim objPayrollGroup As New VALRAVAN.clsPayrollGroup
        Dim colErrors As New Generic.List(Of VALRAVAN.clsBLLMessage)

        Try
            ' The row takes its columns from the table's schema but is never added to objTable;
            ' the row object itself is what goes to InsertRow.
            objInsertRow = objTable.NewRow

            objInsertRow.lngFKCompany = vlngPKCompany
            objInsertRow.lngenmPortalStatus = 0
            objInsertRow.strPayrollGroupName = vstrPayrollGroup
            ' A fresh GUID is generated on every call, so inserting the same group name twice
            ' gives two rows with different strID values; no duplicate-name check happens here.
            objInsertRow.strID = System.Guid.NewGuid.ToString

            ' InsertRow fills rintPKJustInserted by reference and fills colErrors when it refuses
            ' the row; only the first message is passed back to the caller.
            If Not objPayrollGroup.InsertRow(objInsertRow, rintPKJustInserted, colErrors) Then

                InsertNewPayrollGroup = False
                rstrErrorMsg = colErrors.Item(0).MessageDescription
            Else
                InsertNewPayrollGroup = True
            End If

        Catch ex As Exception
            ' rstrErrorMsg is set to the exception message when an exception is caught.
            InsertNewPayrollGroup = False
            rstrErrorMsg = ex.Message
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Takes the four brought-forward auto-enrolment dates on an employee, keeps only the latest
    ''' one and blanks the others. It then adds an AutoEnrolHistory record for the matching activity
    ''' unless the employee already has one. The employee object is changed in place. rstrErrorMsg
    ''' gets a warning only when more than one date was set. The return value is True unless an
    ''' exception occurs.
    ''' </summary>
    Public Function CheckandUpdateBFAEDateFields(ByRef robjEmployee As clsEmployee, ByRef rstrErrorMsg As String) As Boolean
        Dim intCountofBFDateFields As Integer = 0
        Dim blnOK As Boolean = True
        Dim blnReturnStatus As Boolean = False

        Const PROCEDURE_NAME As String = MODULE_NAME & "CheckandUpdateBFAEDateFields"

        Try
            Dim colBFDateFields As New Generic.Dictionary(Of Integer, Date)
            Dim intLastestBFDateFieldKey As Integer = 0
            Dim dtmLastestBFDate As Date
            Dim enmAutoEnrolActivityType As GalneRen.AutoEnrolment.Enums.Activities
            Dim strBFDateField As String = ""

            'Set the BF date fields.
            If robjEmployee.BFAlreadyPayingIntoAEScheme > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                ' Keys 1 to 4 record which field a date came from; the Select Case further down
                ' relies on this same numbering to put the date back and choose the activity type.
                ' A date counts as set only when it is later than the default checking value.
                colBFDateFields.Add(1, robjEmployee.BFAlreadyPayingIntoAEScheme)
                intCountofBFDateFields += 1
            End If
            If robjEmployee.EmpPostponementEndDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                colBFDateFields.Add(2, robjEmployee.EmpPostponementEndDate)
                intCountofBFDateFields += 1
            End If
            If robjEmployee.DateEmpLastOptedOut > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                colBFDateFields.Add(3, robjEmployee.DateEmpLastOptedOut)
                intCountofBFDateFields += 1
            End If
            If robjEmployee.DateEmpCeasedContribs > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                colBFDateFields.Add(4, robjEmployee.DateEmpCeasedContribs)
                intCountofBFDateFields += 1
            End If

            ' With several dates set, they are sorted newest first and the first entry wins. For
            ' example, if the postponement end date (key 2) is later than the already-paying date
            ' (key 1), key 2 is chosen, the postponement field keeps its date and the
            ' already-paying field is cleared.
            If intCountofBFDateFields > 1 Then
                Dim colLastestBFDateFields = From KVP In colBFDateFields Order By KVP.Value Descending Select KVP.Key, KVP.Value

                If colLastestBFDateFields.Count >= 1 Then
                    intLastestBFDateFieldKey = colLastestBFDateFields(0).Key
                    dtmLastestBFDate = colLastestBFDateFields(0).Value
                End If
            ElseIf intCountofBFDateFields = 1 Then
                ' With a single entry, the first element of the key and value collections is that
                ' entry.
                intLastestBFDateFieldKey = colBFDateFields.Keys(0)
                dtmLastestBFDate = colBFDateFields.Values(0)
            Else
            End If

            ' When no date is set, nothing below runs and the employee is left unchanged.
            If intCountofBFDateFields >= 1 Then

                'Clear the current BF date fields as we will be changing documents.
                robjEmployee.BFAlreadyPayingIntoAEScheme = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                robjEmployee.EmpPostponementEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                robjEmployee.DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                robjEmployee.DateEmpCeasedContribs = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                ' Restores only the winning field and picks the history activity and the field
                ' label used in the warning. Key 1 maps to EnrolledActive, while keys 2 to 4 map
                ' to the activity of the same BF name.
                Select Case intLastestBFDateFieldKey
                    Case 1
                        robjEmployee.BFAlreadyPayingIntoAEScheme = dtmLastestBFDate
                        strBFDateField = "EnrolmentDateBF"
                        enmAutoEnrolActivityType = GalneRen.AutoEnrolment.Enums.Activities.EnrolledActive
                    Case 2
                        robjEmployee.EmpPostponementEndDate = dtmLastestBFDate
                        strBFDateField = "PostponementDateBF"
                        enmAutoEnrolActivityType = GalneRen.AutoEnrolment.Enums.Activities.PostponementDateBF
                    Case 3
                        robjEmployee.DateEmpLastOptedOut = dtmLastestBFDate
                        strBFDateField = "LastOptOutDateBF"
                        enmAutoEnrolActivityType = GalneRen.AutoEnrolment.Enums.Activities.LastOptOutDateBF
                    Case 4
                        robjEmployee.DateEmpCeasedContribs = dtmLastestBFDate
                        strBFDateField = "PensionEndDateBF"
                        enmAutoEnrolActivityType = GalneRen.AutoEnrolment.Enums.Activities.PensionEndDateBF
                End Select

                If intCountofBFDateFields > 1 Then
                    ' This warning is the only place rstrErrorMsg is written. When zero or one
                    ' date is set, the caller's existing value is left untouched.
                    rstrErrorMsg = "More than 1 of 4 BF AE dates have been set in the import file. Only 1 of these fields should contain a value. The " & strBFDateField & " contained the latest date so this is the only AE BF field that has been updated."
                End If

                'Check if the Latest history type is set on the employee. If not then create an AEHistory document.
                If Not LatestAutoEnrolHistoryTypeExistForEmployee(robjEmployee.PKEmployee, enmAutoEnrolActivityType) Then

                    ' This history record is not tied to a pay (FKpay is -1), and its Created
                    ' value is today's date with no time part.
                    Dim objClsAutoEnrolHistory As New CYRITO.clsAutoEnrolHistory
                    With objClsAutoEnrolHistory
                        .FKEmployee = robjEmployee.PKEmployee
                        .FKpay = -1
                        .TypeDate = dtmLastestBFDate
                        .AutoEnrolType = enmAutoEnrolActivityType
                        .Created = Today
                        .Modified = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        .PertinentDate = dtmLastestBFDate
                    End With

                    ' The insert result is kept in blnReturnStatus. The function's return value
                    ' comes from blnOK in the Finally block, which becomes False only when an
                    ' exception is caught.
                    blnReturnStatus = gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", objClsAutoEnrolHistory, -1)
                End If
            End If

        Catch ex As Exception
            ' No message is written to rstrErrorMsg here, so a caller sees only the False return
            ' value.
            blnOK = False
        Finally
            CheckandUpdateBFAEDateFields = blnOK
        End Try
    End Function


    ''' <summary>
    ''' Inserts or updates the AutoEnrolHistory record for one pay of the current employee and may
    ''' set the employee's eligible date and AE category. It returns True only after a successful
    ''' save. It returns False when the company gate below is not met or the save fails, and in the
    ''' failed-save case it also clears rblnCommitTransaction. Errors are re-raised to the caller.
    ''' </summary>
    Public Function SetAutoEnrolHistory(ByRef rblnCommitTransaction As Boolean,
                                        ByVal vdtmdate As Date,
                                        ByVal vintAutoEnrolType As Integer,
                                        ByVal lngPKPay As Long,
                                        ByVal vdtmPertinentDate As Date
                                        ) As Boolean

        Const PROCEDURE_NAME As String = MODULE_NAME & "SetAutoEnrolHistory"
        Dim blnRecordExists As Boolean = False
        Dim blnOK As Boolean = True

        On Error GoTo PROC_ERR

        ' Runs only when the current company has a duty start date set and allows assessment, or
        ' when the activity is ActivityOverridden, which bypasses both company checks.
        If (gobjGlobalData.CurrentCompany.DutyStart > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers) Or vintAutoEnrolType = enmActivities.ActivityOverridden Then

            Dim objClsAutoEnrolHistorys As New clsAutoEnrolHistorys
            Dim objClsAutoEnrolHistory As CYRITO.clsAutoEnrolHistory

            'Check there is no existing Autoenrol history record for this pay
            If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Pay", lngPKPay, objClsAutoEnrolHistorys, "") Then
                ' An existing record is reused only for a positive pay key, so a pay key of zero
                ' or less always produces a new record even if the lookup finds rows.
                If objClsAutoEnrolHistorys.Count > 0 And lngPKPay > 0 Then
                    blnRecordExists = True
                End If
            End If

            If blnRecordExists Then
                ' The collection is read from index 1, so this takes the first record found for
                ' the pay.
                objClsAutoEnrolHistory = objClsAutoEnrolHistorys.Item(1)
            Else
                objClsAutoEnrolHistory = New CYRITO.clsAutoEnrolHistory
            End If

            'Add detail to Autoenrol history
            With objClsAutoEnrolHistory
                .FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                .FKpay = lngPKPay
                .TypeDate = FormatString(vdtmdate, "dd/MM/yyyy")
                .AutoEnrolType = vintAutoEnrolType
                .PertinentDate = vdtmPertinentDate
                ' Created is kept on an updated record and set only on a new one, while Modified
                ' is refreshed every time; the submission and letter dates are reset to the
                ' default on every save.
                If Not blnRecordExists Then .Created = Now
                .Modified = Now
                .SubmissionSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                .LetterSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                ' The branches choose submission and letter statuses by activity type. The first
                ' two branches also record vdtmdate as the employee's eligible date, and some mark
                ' the employee Eligible. Activity types not listed leave both statuses as they
                ' were.
                If vintAutoEnrolType = enmActivities.ActivityCeasedBeforeAssessment Or vintAutoEnrolType = enmActivities.ActivityEmployeeRankEligibleBeforeAssessment Then
                    .enmSubmissionStatus = enmActivitySubmissionStatus.NonReportable 'you do not need to submit anything for enrolment
                    .enmLetterStatus = enmActivityLetterStatus.LetterNoNeed 'set to no need as default - do not need a letter sent for those who enrolled before FAD
                    gobjGlobalData.CurrentEmployee.AEEmployeeEligibleDate = vdtmdate
                ElseIf vintAutoEnrolType = enmActivities.ActivityEmployeePostponementCeased Or vintAutoEnrolType = enmActivities.ActivityEmployeeProvisionallyEntitlement Or vintAutoEnrolType = enmActivities.ActivityOutsideProvisionalPeriodJoinedScheme Then


                    gobjGlobalData.CurrentEmployee.AECategory = enmAECategory.Eligible
                    .enmSubmissionStatus = enmActivitySubmissionStatus.NonReportable
                    .enmLetterStatus = enmActivityLetterStatus.LetterNoNeed
                    gobjGlobalData.CurrentEmployee.AEEmployeeEligibleDate = vdtmdate
                ElseIf vintAutoEnrolType = enmActivities.ActivityEmployeeRankKnowChangeToEligibleDuringCYCI Then
                    .enmLetterStatus = enmActivityLetterStatus.LetterNoNeed 'No letter needed as employee has not rank eligible in current year 
                    gobjGlobalData.CurrentEmployee.AEEmployeeEligibleDate = vdtmdate
                    gobjGlobalData.CurrentEmployee.AECategory = enmAECategory.Eligible
                ElseIf vintAutoEnrolType = enmActivities.ActivityOptOutAfterEnrolment Then 'Autoenrolment Stage 1C
                    .enmLetterStatus = enmActivityLetterStatus.LetterNoNeed
                ElseIf vintAutoEnrolType = enmActivities.ActivityDeclarationIssued Or vintAutoEnrolType = enmActivities.ActivityDuePositiveDeclaration Or vintAutoEnrolType = enmActivities.ActivityCessationOfContributionsDueToTakingOutExistingPensionScheme And IsThisAEFirstAssessment(gobjGlobalData.CurrentEmployee.PKEmployee) Then

                    .enmLetterStatus = enmActivityLetterStatus.LetterNoNeed

                End If

            End With

            'Update/Insert record
            If blnOK Then
                If blnRecordExists Then
                    ' A failed save only clears rblnCommitTransaction, and this function never
                    ' sets it True, so the caller decides on rollback. A successful save returns
                    ' True.
                    If Not (gobjCYRITO.TorteTecUpdateEntity("AutoEnrolHistory", objClsAutoEnrolHistory)) Then rblnCommitTransaction = False Else SetAutoEnrolHistory = True
                Else
                    ' A new record follows the same rule: a failed insert clears
                    ' rblnCommitTransaction and leaves the return value False.
                    If Not (gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", objClsAutoEnrolHistory, -1)) Then rblnCommitTransaction = False Else SetAutoEnrolHistory = True
                End If
            End If

        End If

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' The source is renamed only while it still holds the default GALNETEC value, so a
        ' procedure name set by an inner handler is kept.
        If UCase$(Err.Source) = "GALNETEC" Then Err.Source = PROCEDURE_NAME
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Returns True when the employee's history query reports failure, or when exactly one history
    ''' row exists and its type is ActivityOptOutAfterEnrolment. Two or more rows, or one row of any
    ''' other type, give False.
    ''' </summary>
    Public Function IsThisAEFirstAssessment(ByVal lngPKEmployee As Long) As Boolean
        Const PROCEDURE_NAME As String = MODULE_NAME & "IsThisAEFirstAssessment"

        Dim objAEHistorysBL As New VALRAVAN.clsAutoEnrolHistory
        Dim objAEHistorysDAL As New IXVENOR.Datasets.Standard.dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable

        On Error GoTo PROC_ERR

        'Only one Autoenrolment History record should exist.
        If objAEHistorysBL.GetRowsByFKEmployee(CInt(lngPKEmployee), objAEHistorysDAL) Then
            If objAEHistorysDAL.Rows.Count = 1 Then
                If objAEHistorysDAL(0).lngAutoEnrolType = enmActivities.ActivityOptOutAfterEnrolment Then
                    IsThisAEFirstAssessment = True
                Else
                    IsThisAEFirstAssessment = False
                End If
            Else
                IsThisAEFirstAssessment = False
            End If
        Else
            ' A False result from GetRowsByFKEmployee is treated the same as a first assessment.
            IsThisAEFirstAssessment = True
        End If

        ' The data table is disposed only on the normal path; when an error jumps to PROC_ERR this
        ' line is skipped.
        objAEHistorysDAL.Dispose()

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase$(Err.Source) = "GALNETEC" Then Err.Source = PROCEDURE_NAME
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Adds a PayHistory entity for an employee starting on the given pay date. It returns True
    ''' only when the insert succeeds and otherwise leaves the default False. Errors are re-raised
    ''' to the caller.
    ''' </summary>
    Public Function InsertPayHistory(ByVal vdblSalary As Double, _
                                    ByVal vdblPayRate As Double, _
                                    ByVal vdblStdHours As Double, _
                                    ByVal vdatPayDate As Date, _
                                    ByVal vlngPKEmployee As Integer, _
                                    ByVal vstrSalaried As String, _
                                    ByVal vlngCalcType As Integer, _
                                    ByVal vlngPayFreq As Integer _
                                    ) As Boolean

        Const PROCEDURE_NAME As String = MODULE_NAME & "InsertPayHistory"

        On Error GoTo PROC_ERR

        Dim objClsPayHistory As New clsPayHistory

        With objClsPayHistory
            .CalculationType = vlngCalcType
            .FKEmployee = vlngPKEmployee
            .FKPayFrequency = vlngPayFreq
            .StartDate = vdatPayDate
            ' Only the exact uppercase strings "YES" and "NO" set Salaried; any other text leaves
            ' the property at whatever value the new object starts with.
            If vstrSalaried = "YES" Then .Salaried = True Else If vstrSalaried = "NO" Then .Salaried = False
            .Salary = vdblSalary
            .StdHours = vdblStdHours
            .PayRate = vdblPayRate
            ' When both salary and standard hours are positive, the passed pay rate is replaced by
            ' salary divided by hours, rounded to two decimals. For example, a salary of 26000
            ' over 1950 hours gives 13.333…, formatted as "13.33" and stored as 13.33.
            If .StdHours > 0 And .Salary > 0 Then .PayRate = FormatString((.Salary / .StdHours), "################0.00")
            'EndDate is set to blank
            'declaration is set to false
        End With

        If gobjCYRITO.TorteTecInsertEntity("PayHistory", objClsPayHistory, -1) Then
            InsertPayHistory = True
        End If

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase$(Err.Source) = "GALNETEC" Then Err.Source = PROCEDURE_NAME
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Starts the installer at the configured downloaded-version path. It shows "Setup file is
    ''' missing." when the file is absent, and also when the started process has already exited by
    ''' the time it is checked.
    ''' </summary>
    Public Function InstallLatestUpdate() As Boolean
        Const PROCEDURE_NAME As String = MODULE_NAME & "InstallLatestUpdate"
        Dim objProcess As Process

        On Error GoTo PROC_ERR

        If System.IO.File.Exists(gobjGlobalData.CurrentConfiguration.LatestDownloadedVersion) Then
            If System.IO.File.Exists(gobjGlobalData.CurrentConfiguration.LatestDownloadedVersion) Then

                objProcess = New Process
                ' Process.Start returns the running process, so the instance created on the line
                ' above is replaced.
                objProcess = Process.Start(gobjGlobalData.CurrentConfiguration.LatestDownloadedVersion)
                If objProcess.HasExited Then DisplayInformationMessage("Setup file is missing.")
            Else
                DisplayInformationMessage("Setup file is missing.")
            End If
        Else
            DisplayInformationMessage("Setup file is missing.")
        End If

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase$(Err.Source) = "GALNETEC" Then Err.Source = PROCEDURE_NAME
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Runs the usp_updatestats stored procedure against the galnetec database and returns its
    ''' success flag.
    ''' </summary>
    Public Function UpdateStatistics() As Boolean
        Const PROCEDURE_NAME As String = MODULE_NAME & "UpdateStatistics"

        Dim blnOK As Boolean

        On Error GoTo PROC_ERR

        blnOK = gobjCYRITO.TorteTecExecuteStoredProcedure("usp_updatestats", "galnetec")
        UpdateStatistics = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Error 32755 is absorbed: control resumes at PROC_EXIT and the return value stays False.
        ' Any other error shows a critical message box and is then re-raised with a fixed source
        ' name.
        Select Case Err.Number
            Case 32755
                blnOK = False
                Resume PROC_EXIT
            Case Else
                MsgBox("Attach failed - " & Err.Description, MsgBoxStyle.Critical, "Attach Database")
                Err.Source = "frmAttachandDetach.Attach database"
                Err.Raise(Err.Number, Err.Source, Err.Description)
        End Select

    End Function
    ''' <summary>
    ''' Returns True when some user other than the current one is marked as logged on, comparing
    ''' user names without regard to case.
    ''' </summary>
    Public Function OtherLoggedOnUsers() As Boolean

        ' checks if other users are logged on
        Dim colUsers As clsUsers
        Dim objUser As clsUser
        Const PROCEDURE_NAME As String = MODULE_NAME & "OtherLoggedOnUsers"
        Dim blnOK As Boolean
        Dim strCurrentUserName As String
        Dim strMDBUserName As String

        On Error GoTo PROC_ERR

        OtherLoggedOnUsers = False

        If gobjGlobalData.CurrentUser Is Nothing Then
            strCurrentUserName = ""
        Else
            strCurrentUserName = UCase$(gobjGlobalData.CurrentUser.UserName)
        End If
        strMDBUserName = ""

        colUsers = New clsUsers
        blnOK = gobjCYRITO.TorteTecSelectEntities("User", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colUsers, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)


        If blnOK Then
            ' With one user or none, the result is False without any loop.
            If colUsers.Count > 1 Then
                For Each objUser In colUsers.CollectionObj

                    With objUser
                        ' If there is no current user, strCurrentUserName is empty and this test
                        ' never passes, so the result stays False.
                        If .LoggedOn And Not strCurrentUserName = "" And Not UCase$(.UserName) = strCurrentUserName Then
                            OtherLoggedOnUsers = True
                            Exit For
                        End If
                    End With
                Next
            Else
                OtherLoggedOnUsers = False
            End If
        End If

        objUser = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase$(Err.Source) = "GALNETEC" Then Err.Source = PROCEDURE_NAME
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Chooses a bank account from the collection for the given field, returning the chosen key
    ''' through rlngReturnFK. New employees always get False and no lookup. vlngFKLUBank is not used
    ''' in the body.
    ''' </summary>
    Public Function ReturnBankAccount(ByVal vstrField As String, _
                                 ByVal rcolBankAccounts As clsBankAccounts, _
                                 ByRef rlngReturnFK As Integer, _
                                 ByVal vlngFKLUBank As Integer, _
                                 ByVal vblnNewEmployee As Boolean _
                             ) As Boolean
        Const PROCEDURE_NAME As String = MODULE_NAME & "ReturnFKBankAccountforVP"

        Dim lngReturnFK As Integer

        On Error GoTo PROC_ERR

        ReturnBankAccount = True

        If vblnNewEmployee Then
            lngReturnFK = -1
            ReturnBankAccount = False
        Else
            ReturnBankAccount = IdentifyBankAccountRecord(vstrField, rcolBankAccounts, lngReturnFK)
        End If

        ' rlngReturnFK is overwritten only when a key other than -1 was found, so for a new
        ' employee the caller's value is kept.
        If Not lngReturnFK = -1 Then rlngReturnFK = lngReturnFK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase$(Err.Source) = "GALNETEC" Then Err.Source = PROCEDURE_NAME
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Writes the company's stored logo to vstrTempFile, creating the target folder if needed. It
    ''' returns False only when the company row exists but its logo column is null. A missing row or
    ''' a blank file path still returns True without writing a file.
    ''' </summary>
    Public Function ViewCompanyLogo(ByVal vlngFKCompany As Integer, _
                                    ByVal vstrTempFile As String) As Boolean
        Const PROCEDURE_NAME As String = MODULE_NAME & "ViewCompanyLogo"

        Dim stmImage As New ADODB.Stream
        Dim rstBinary As ADODB.Recordset
        Dim strSQL As String

        On Error GoTo PROC_ERR

        ViewCompanyLogo = True
        ' The company key is an Integer, so the concatenated SQL contains only a number.
        strSQL = "Select imgLogo from tblCompany where lngPKCompany = " & vlngFKCompany

        rstBinary = New ADODB.Recordset
        rstBinary.LockType = ADODB.LockTypeEnum.adLockOptimistic

        ' Both recordsets and the stream are closed only when they report an open state, so a
        ' failed select or an empty result can still reach the cleanup lines.
        If gobjCYRITO.TorteTecSelectRecordset(strSQL, rstBinary, ADODB.LockTypeEnum.adLockOptimistic) Then
            If Not (rstBinary.BOF And rstBinary.EOF) Then
                stmImage = New ADODB.Stream

                stmImage.Type = ADODB.StreamTypeEnum.adTypeBinary
                stmImage.Open()
                'select the field from the database that stores the image
                If Not IsDBNull(rstBinary.Fields("imgLogo").Value) Then
                    If vstrTempFile.Trim.Length > 0 Then

                        Dim stmp As String = RemoveFileNameFromPath(vstrTempFile)
                        If Not System.IO.Directory.Exists(stmp) Then
                            System.IO.Directory.CreateDirectory(stmp)
                        End If


                        ' The field's binary content is written to the open binary stream, and
                        ' adSaveCreateOverWrite then replaces any file already at the path.
                        stmImage.Write(rstBinary.Fields("imgLogo"))
                        'Save the File!
                        stmImage.SaveToFile(vstrTempFile, ADODB.SaveOptionsEnum.adSaveCreateOverWrite)
                    End If

                Else
                    ViewCompanyLogo = False
                End If

            End If
            If rstBinary.State = ADODB.ObjectStateEnum.adStateOpen Then rstBinary.Close()
        End If

        If stmImage.State = ADODB.ObjectStateEnum.adStateOpen Then stmImage.Close()
        stmImage = Nothing
        rstBinary = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase$(Err.Source) = "GALNETEC" Then Err.Source = PROCEDURE_NAME
        If Not rstBinary Is Nothing AndAlso rstBinary.State = ADODB.ObjectStateEnum.adStateOpen Then rstBinary.Close()
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function
    ''' <summary>
    ''' Reads the UserID value from the Database section of an INI file, by default payroll.ini in
    ''' the application's datafiles folder. On success it returns True with the value. On failure it
    ''' returns False and leaves rstrUserID empty, because it is cleared first.
    ''' </summary>
    Public Function GetUserID(ByRef rstrUserID As String, _
                         Optional ByVal vstrINIFileName As String = "payroll.ini", _
                         Optional ByVal vstrINIFileLocation As String = "" _
                        ) As Boolean
        Const PROCEDURE_NAME As String = MODULE_NAME & "GetUserID"

        Dim blnOK As Boolean
        Dim vstrUserID As String = ""

        On Error GoTo PROC_ERR

        GetUserID = False

        rstrUserID = ""

        If vstrINIFileLocation = "" Then
            ' The default location ends with a backslash, so a caller-supplied location must also
            ' end with one for the plain concatenation below to form a valid path.
            vstrINIFileLocation = My.Application.Info.DirectoryPath & "\datafiles\"
        End If

        blnOK = GetINIFileString(vstrINIFileLocation & vstrINIFileName, "Database", "UserID", vstrUserID)

        If blnOK Then
            rstrUserID = vstrUserID
            GetUserID = True
        End If

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Here the source is matched against the application title rather than GALNETEC.
        If UCase$(Err.Source) = UCase$(My.Application.Info.Title) Then Err.Source = PROCEDURE_NAME
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Switches the UI into calculator mode. It ticks the calculator option on frmMDI and relabels
    ''' frmMain when that form is open, and turns off payroll mode and assistant state. If frmMain
    ''' is already populated, it is also reset and reloaded. Errors are shown to the user through
    ''' DisplayErrorMessage instead of being re-raised.
    ''' </summary>
    Public Function CyneTecModeNew() As Boolean
        '-----------------------------------------
        ' Set the ribbon settings
        '-----------------------------------------
        Const PROCEDURE_NAME As String = MODULE_NAME & "CyneTecModeNew"

        Dim blnFirstPayAlreadySelected As Boolean = False

        On Error GoTo PROC_ERR

        Dim frmMainForm As frmMain
        Dim frmMDIForm As frmMDI
        Dim formsCol As FormCollection

        ' The forms are looked up by name among the open forms; a form that is not open comes back
        ' as Nothing.
        formsCol = Application.OpenForms
        frmMainForm = formsCol.Item("frmMain")
        frmMDIForm = formsCol.Item("frmMDI")

        'If form does not exist
        If frmMainForm Is Nothing Then
            blnFirstPayAlreadySelected = False
        Else
            ' "Already selected" here means only that frmMain is open; the populated check further
            ' down decides whether it is refreshed.
            blnFirstPayAlreadySelected = True
        End If

        frmMDIForm.optCyneTec.Checked = True

        ' These three lines need frmMain open, so they are skipped when it is not.
        If Not frmMainForm Is Nothing Then
            frmMainForm.lblMode.Text = "Calculator Mode"
            frmMainForm.lblModeDescription.Text = "You are in Calculator Mode where only saved calculations can be accessed. To process employee information select Payroll Mode."
            frmMainForm.cmdViewNote.Visible = False
        End If

        If Not DoesCompanyExist() Then
            DisplayInformationMessage("No Companies have been defined" & vbCrLf & vbCrLf & "Please create a company before proceeding")
        End If

        ' The option buttons are recoloured and relabelled only for the Production, Evaluation and
        ' Training variants; other variants keep their current look.
        Select Case gobjGlobalData.CurrentVariant.VariantType
            Case enmVariantType.Production, enmVariantType.Evaluation, enmVariantType.Training
                With frmMDIForm
                    .optCyneTec.Text = "CALCULATOR"
                    .optCyneTec.BackColor = Color.LimeGreen

                    .optQPay.Text = "Payroll"
                    .optQPay.BackColor = Color.LightGray
                End With
        End Select

        gobjGlobalData.CurrentUser.QPayMode = False
        gobjGlobalData.LoadedAssistant = False
        gobjGlobalData.AssistantRecordDirty = False

        ' The refresh order matters: the tax code is set first, then the form is reset, then the
        ' tree view (or remaining-records count when no company is current) is filled, and finally
        ' the default calculator employee is chosen.
        If blnFirstPayAlreadySelected Then
            If frmMainForm.Populated Then

                frmMainForm.txtTaxCode.Text = GetTaxCode(gobjGlobalData.TaxYear)

                frmMainForm.Reset_Renamed()

                If Not gobjGlobalData.CurrentCompany Is Nothing Then
                    frmMainForm.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                Else
                    frmMainForm.PopulateRecordsRemaining()
                End If

                frmMainForm.SetCyneTecDefaultEmployee()
            End If
        End If
        ' The menu and calculation-method combo are refreshed in every case, whether or not
        ' frmMain is open.
        frmMDIForm.EnableMenu()
        frmMDIForm.PopulateCalculationMethodCombo()

        CyneTecModeNew = True

PROC_EXIT:
        frmMainForm = Nothing
        frmMDIForm = Nothing
        Exit Function

' PROC_EXIT is not reached from here, so the two form references are cleared only on the normal
' path.
PROC_ERR:
        If UCase$(Err.Source) = "GALNETEC" Then Err.Source = PROCEDURE_NAME
        DisplayErrorMessage(Err)
    End Function

End Module
