Imports System.Net.Mail
Imports VALRAVAN.Functions
Imports VALRAVAN
Imports IXVENOR.Datasets
Imports IXVENOR.Datasets.Standard
Imports IXVENOR.Datasets.Extended
Imports System.Xml.XPath
Imports System.IO

Partial Module modMain

#Region "Close down the system functions"

    ''' -----------------------------------------------------------------------------------
    ''' Procedure:  "OpenBackupAndRestoreForm"
    '''
    ''' Description: Open the Backup and Restore form
    '''
    ''' Parameters: N/A
    '''
    ''' Returns: Boolean
    ''' -----------------------------------------------------------------------------------
    ''' 
    Public Function OpenBackupAndRestoreForm() As Boolean

        On Error GoTo ErrLabel

        Dim strEXEPath As String = My.Application.Info.DirectoryPath & "\BackupandRestore.exe"

        frmBackup.ShowDialog()

        If frmBackup.BackupTaken = True Then
            UpdateTheArchiveDate()
        End If

        ' Returning here keeps the normal path from falling into the error handler below, which
        ' would re-raise whatever Err holds.
        Return True

ErrLabel:
        ' The source is replaced only while it still holds the project name, so an error that rose
        ' from a deeper procedure keeps that procedure's name as it is raised again up the chain.
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.OpenBackupAndRestoreForm"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' Procedure:  "CloseMDIForm"
    '''
    ''' Description: Close down the Payroll system.
    '''
    ''' Parameters: N/A
    '''
    ''' Returns: Boolean
    ''' -----------------------------------------------------------------------------------
    ''' 
    Public Function CloseMDIForm() As Boolean

        ' PPX-12 - Defining variables 
        Dim mobjEOYValidation = New CYRITO.clsEOYValidation 'Class responsible for querying the table needed 

        On Error GoTo ErrLabel

        ' Starts as True, is then replaced by the result of the user update, and can later become
        ' False if other users block the archive.
        CloseMDIForm = True
        Dim objCForms = Application.OpenForms()
        Dim mfrmMain As frmMain = objCForms.Item("frmMain")

        ' PPX-12 - Deleteing entry from the table if this is the last user to log out
        If OtherLoggedOnUsers() = False Then
            gobjCYRITO.TorteTecDeleteEntity("EOYValidation", mobjEOYValidation)     ' When the user logs off, the item is removed 
        End If

        Dim strMessage As String

        With gobjGlobalData
            SelectVersionResponerUserInfo(.CurrentUser)

            If mfrmMain IsNot Nothing Then
                ' The search combo selections are stored on the user record so the next session
                ' can restore them; SelectedIndex is -1 when nothing is selected.
                gobjGlobalData.CurrentUser.ComparisonField = mfrmMain.cboSearchComparison.SelectedIndex
                gobjGlobalData.CurrentUser.SearchField = mfrmMain.cboSearchField.SelectedIndex
            End If

            CloseMDIForm = gobjCYRITO.TorteTecUpdateEntity("User", gobjGlobalData.CurrentUser)

            ' After a database restore there is no save prompt and no archive offer, because the
            ' data in use is about to be replaced.
            If gobjGlobalData.DatabaseRestored = False Then
                If Not (mfrmMain Is Nothing) Then
                    ' Asks about saving only when a calculation exists, its results are on screen
                    ' and the user is in QPay mode.
                    If mfrmMain.Calculated And mfrmMain.fraResults.Visible And gobjGlobalData.CurrentUser.QPayMode Then
                        strMessage = "Last calculation not saved - save it now ?"
                        Dim Value As Integer = MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)

                        If Value = vbYes Then
                            If mfrmMain.Calculated Then
                                mfrmMain.SavePay(qgPayStatus.qgpsCheck)
                            End If
                        End If
                    End If
                End If
            End If

            If mfrmMain IsNot Nothing Then
                ' The main form is closed only after the save prompt, because that prompt reads
                ' the form's state.
                mfrmMain.Close()
            End If

            Dim strMsg As String

            If gobjGlobalData.SkipBackup = False Then

                If .DatabaseRestored = False Then
                    ' The backup offer is skipped for registrations whose PIN group 3 is 9802 or
                    ' 9803.
                    If Not (.RegistrationDetails.RegistrationPINGroup3 = 9802) And Not (.RegistrationDetails.RegistrationPINGroup3 = 9803) Then
                        ' When DisableArchive returns True the monthly archive check runs without
                        ' the optional prompt; otherwise the user is first asked whether to
                        ' archive now.
                        If DisableArchive() Then
                            ArchiveIfRequired()
                        Else
                            strMsg = "BACKUP - you are strongly advised to archive (ie back up) all your" & ControlChars.NewLine & _
                                    "payroll data files after any changes have been made." & ControlChars.NewLine & _
                                    ControlChars.NewLine & _
                                     "Store the archived data in a safe place so that your payroll" & ControlChars.NewLine & _
                                    "data files can be restored in the event of system failure." & ControlChars.NewLine & _
                                    ControlChars.NewLine & _
                                    "Do you want to archive your payroll data files now?"


                            If MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                frmBackup.ShowDialog()
                                ' If other users are still logged on the archive cannot go ahead,
                                ' and the function returns False to its caller.
                                If frmBackup.OtherUsersLoggedOn = True Then
                                    CloseMDIForm = False
                                Else
                                    CloseMDIForm = ArchiveIfRequired()
                                End If

                                ' The archive date moves only when a backup was actually taken,
                                ' not merely when the dialog was opened.
                                If frmBackup.BackupTaken = True Then
                                    UpdateTheArchiveDate()
                                End If

                            End If

                        End If
                    End If
                End If

            End If

        End With

        mobjEOYValidation = Nothing
        mfrmMain = Nothing
        ' Leaves before the error handler so a normal exit does not re-raise.
        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.CloseMDIForm"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' -----------------------------------------------------------------------------------
    ''' Procedure:  "ArchiveIfRequired"
    '''
    ''' Description: Determine if an Archive (formerly called a Backup) is required.
    '''
    ''' Parameters: N/A
    '''
    ''' Returns: Boolean - True is successful.
    ''' -----------------------------------------------------------------------------------
    ''' 
    Private Function ArchiveIfRequired() As Boolean

        On Error GoTo ErrLabel
        Dim blnNoRights As Boolean
        With gobjGlobalData

            ' The monthly check applies only when PIN group 4 ends in "01".
            If RightString(.RegistrationDetails.RegistrationPINGroup4, 2) = "01" Then

                ' Example: closing on 15 March requires an archive dated on or after 15 February;
                ' DateAdd clamps to month end, so 31 March compares against the last day of
                ' February.
                If .CurrentConfiguration.DateLastArchived < DateAdd(DateInterval.Month, -1, Now) Then

                    ' Supervisors always count as having backup rights; other users need
                    ' BackupAllowed.
                    If .CurrentUser.Supervisor = False Then
                        If .CurrentUser.BackupAllowed = False Then
                            blnNoRights = True
                        End If
                    End If

                    If blnNoRights Then
                        Dim strMessage As String
                        strMessage = "Advise the system administrator that a backup should be taken"
                        DisplayInformationMessage(strMessage)
                    Else

                        ' Goes ahead when no other users are logged on, or when the current user
                        ' has the Archive flag even if others are.
                        If frmBackup.OtherUsersLoggedOn = False Or gobjGlobalData.CurrentUser.Archive = True Then
                            Dim strMessage As String
                            strMessage = "Archive must be performed every month."
                            MsgBox(strMessage, MsgBoxStyle.Information, gobjGlobalData.CurrentVariant.ApplicationTitle)
                            ' These flags put the dialog into its forced, end-of-application mode
                            ' before it is shown.
                            frmBackup.EndOfApp = True
                            frmBackup.ForceBackup = True
                            frmBackup.ShowDialog()
                            If frmBackup.BackupTaken = True Then
                                UpdateTheArchiveDate()
                            End If
                        Else
                            Dim strMessage As String
                            strMessage = "Log out the other users before a backup can be done."
                            DisplayInformationMessage(strMessage)
                        End If
                    End If
                End If
            End If

            ' Returns True on every path that does not raise, including when the user was only
            ' told to ask the administrator or to log others out.
            ArchiveIfRequired = True

        End With

        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ArchiveIfRequired"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' Procedure:  "DisableArchive"
    '''
    ''' Description: Determine if the archive option is to be disabled.
    '''
    ''' Parameters: N/A
    '''
    ''' Returns: Boolean - True if the archive option is disabled.
    ''' -----------------------------------------------------------------------------------
    ''' 
    Private Function DisableArchive() As Boolean

        Dim strSource As String = ""
        Dim objUser As CYRITO.clsUsers
        Dim strVal As String = ""

        On Error GoTo ErrLabel

        GetDataSource(strSource)
        strVal = My.Computer.Name
        ' A local data source, either "(local)" or this machine's GALNETEC instance, always gives
        ' False, so the user is offered the optional archive prompt.
        If strSource = "(local)" Or strVal & "\GALNETEC" = strSource Then
            Return False
        End If


        objUser = New CYRITO.clsUsers
        ' If the user record cannot be read, the function returns its default of False.
        If gobjCYRITO.TorteTecSelectEntity("User", gobjGlobalData.CurrentUser.PKUser, objUser) Then
            ' Lacking either BackupAllowed or Archive is enough to return True.
            If objUser(1).BackupAllowed = False Or objUser(1).Archive = False Then
                DisableArchive = True
            Else
                DisableArchive = False
            End If
        End If

        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.DisableArchive"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' -----------------------------------------------------------------------------------
    ''' Procedure:  "Tidyup"
    '''
    ''' Description: Tidy up loose ends before closing the system.
    '''
    ''' Parameters: N/A
    '''
    ''' Returns: Boolean - True is successful.
    ''' -----------------------------------------------------------------------------------
    ''' 
    Public Sub Tidyup()

        Dim enumStateIndicatorRetrieveCurrentUploadStatus As IXVENOR.STAUploadResults
        Dim lngReturn As Integer

        ' Every exception is swallowed so the process is always killed below, whatever failed
        ' while saving.
        Try

            '   Update the I/O flags in the Configuration path.
            SaveUserDetails(gobjGlobalData.CurrentUser)
            SaveVariantDetails()

            ' Statistics are updated only by the last user logged on.
            If OtherLoggedOnUsers() = False Then UpdateStatistics()

            ' After a restore the user is told to run the restore utility once the application has
            ' closed, and the global objects are released first.
            If gobjGlobalData.DatabaseRestored Then
                Dim strMessage As String = "Once the Payroll application has closed run the 'Restore Database' utility " & _
                                           "which is available from the Taskbar."
                DisplayInformationMessage(strMessage)
                ' Release some objects.
                System.Windows.Forms.Application.DoEvents()

                gobjCYRITO = Nothing
                gobjGlobalData = Nothing
            End If

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Catch ex As Exception

        End Try
        ' Ends the process at once without the normal form-closing sequence, so nothing is meant
        ' to run after Tidyup.
        Process.GetCurrentProcess.Kill()
    End Sub

#End Region

#Region "Nest Procedures"
    ''' ----------------------------------------------------------------------------------
    ''' Procedure:  NESTcalculationChecks
    '''
    ''' Description: Checks run with payroll to determin if NEST files requests have been made and 
    '''              if not run to ensure NEST deals are up to date when making a submission.
    '''
    ''' Parameters:  
    '''
    ''' Returns: 
    ''' ----------------------------------------------------------------------------------
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '''------------------------------------------------------------------------------------
    Public Function NESTCalculationChecks(ByVal vdtmPaydate As Date, ByVal vlngFKPayFrequency As Long, ByVal vlngCurrentPayPeriod As Long) As Boolean
        Dim blnHold As Boolean = False
        Dim blnNoNEST As Boolean = False
        Dim objPay As New clsPay
        Dim dtmLastPaydate As Date
        Dim enumPayFrequency As GalneRen.Payroll.Enums.PayFrequency
        Dim tblNestTransaction As New dstNestTransaction.tblNestTransactionDataTable

        Dim objLU As New clsLUPayFrequency
        Dim objNT As New clsNestTransaction

        Dim obNest As New clsPension

        Try
            ' Checks run only with the full feature set; otherwise the function returns False.
            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = qgFeatureTypeAvailabilityEnum.qgFeatureTypeCombined Then
                If obNest.IsActiveNESTScheme(CInt(gobjGlobalData.CurrentCompany.PKCompany), vdtmPaydate) Then
                    '   Check when employees were last paid, so as only to retrive advice files since that date.
                    objLU.GetEnumFromPK(enumPayFrequency, CInt(vlngFKPayFrequency))
                    ' dtmLastPaydate is the payslip date of the previous period and is the
                    ' earliest creation date considered below.
                    objPay.GetPreviousPeriodPayslipDate(CInt(gobjGlobalData.CurrentCompany.PKCompany), enumPayFrequency, CInt(vlngCurrentPayPeriod), dtmLastPaydate)

                    ' Each of the four submission types must have a successful row created since
                    ' the last pay date; if any one type has none, the user is prompted.
                    objNT.GetRowsByCompanyAndSubmissionTypeAndStatusAndDateCreated(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Pensions.Enums.NESTSubmissionType.RetrieveSetupdetails, GalneRen.Pensions.Enums.NESTSubmissionStatus.Successful, tblNestTransaction, dtmLastPaydate)
                    If tblNestTransaction.Rows.Count = 0 Then
                        blnNoNEST = True
                    End If

                    objNT.GetRowsByCompanyAndSubmissionTypeAndStatusAndDateCreated(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Pensions.Enums.NESTSubmissionType.RetrieveSchedules, GalneRen.Pensions.Enums.NESTSubmissionStatus.Successful, tblNestTransaction, dtmLastPaydate)
                    If tblNestTransaction.Rows.Count = 0 Then
                        blnNoNEST = True
                    End If

                    objNT.GetRowsByCompanyAndSubmissionTypeAndStatusAndDateCreated(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Pensions.Enums.NESTSubmissionType.RetrieveRefuns, GalneRen.Pensions.Enums.NESTSubmissionStatus.Successful, tblNestTransaction, dtmLastPaydate)
                    If tblNestTransaction.Rows.Count = 0 Then
                        blnNoNEST = True
                    End If

                    objNT.GetRowsByCompanyAndSubmissionTypeAndStatusAndDateCreated(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Pensions.Enums.NESTSubmissionType.RetrieveResponses, GalneRen.Pensions.Enums.NESTSubmissionStatus.Successful, tblNestTransaction, dtmLastPaydate)
                    If tblNestTransaction.Rows.Count = 0 Then
                        blnNoNEST = True
                    End If

                    If blnNoNEST Then

                        ' Ask the user if they want to retrieve any outstanding NEST submissions before proceeding. 
                        ' If the user responds Yes then retrieve the submissions and return the value 'True' so that 
                        ' the app returns to the start of the current step. Otherwise, continue with the current step.

                        If MsgBox("Updated NEST details have not been retrieved since " &
                                  "the last pay period, would you like retrieve details " &
                                  "prior to running payroll?",
                                  vbYesNo, _
                                  "Retrieve NEST Information") = vbYes Then
                            Dim frmNest As New frmRetrieveSubmissions
                            With frmNest
                                .ShowDialog()
                            End With
                            blnHold = True
                        Else
                            blnHold = False
                        End If

                    Else
                        blnHold = False
                    End If
                    '   End of another run check
                Else
                    ' No Nest Checks will be carried out because, their is no Active Scheme Addable.
                End If
                NESTCalculationChecks = blnHold
            End If

        Catch ex As Exception
            ' Errors are shown rather than raised, and the function then returns whatever blnHold
            ' held at that point.
            gobjMessage.DisplayExceptionError(ex)
        End Try
        NESTCalculationChecks = blnHold
    End Function

    ''' ----------------------------------------------------------------------------------
    ''' Procedure:  NESTUpdateContributionsChecks
    '''
    ''' Description: Checks run to check if application for payment has been made.
    '''              this is checked before NEST employee contributions details are updated.
    '''
    ''' Parameters:  
    '''
    ''' Returns: 
    ''' ----------------------------------------------------------------------------------
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '''------------------------------------------------------------------------------------
    Public Function NESTUpdateContributionsChecks(ByVal vstrPayFrequency As String, ByVal vlngCurrentPayPeriod As Long) As Boolean
        Dim blnHold As Boolean = False
        Dim blnNoNEST As Boolean = False
        Dim objPay As New clsPay
        Dim dtmLastPaydate As Date
        Dim dtmLastPaydateOuter As Date
        Dim enumPayFrequency As GalneRen.Payroll.Enums.PayFrequency
        Dim tblNestTransaction As New dstNestTransaction.tblNestTransactionDataTable

        Dim objLU As New clsLUPayFrequency
        Dim objNT As New clsNestTransaction
        Dim objPension As New clsPension

        Try
            '   Check when employees were last paid, so as only to retrive advice files since that date.
            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = qgFeatureTypeAvailabilityEnum.qgFeatureTypeCombined Then
                ' The pay date for the current period is used both to test whether the scheme is
                ' active and as the reference date for the checks below.
                objPay.GetPayslipDateFromPayPeriod(vstrPayFrequency, CInt(vlngCurrentPayPeriod), CInt(gobjGlobalData.CurrentCompany.PKCompany), dtmLastPaydate)
                If objPension.IsActiveNESTScheme(CInt(gobjGlobalData.CurrentCompany.PKCompany), dtmLastPaydate) Then

                    ' A submission still at RequestSent means results are outstanding. The
                    ' enrolment and approval checks are independent, so both prompts can appear,
                    ' and a Yes to either makes the function return True.
                    objNT.GetRowsByCompanyAndSubmissionTypeAndStatus(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Pensions.Enums.NESTSubmissionType.EnrolWorkers, GalneRen.Pensions.Enums.NESTSubmissionStatus.Pending, tblNestTransaction)
                    If tblNestTransaction.Rows.Count > 0 Then
                        DisplayWarningMessage("Still awaiting results of Employee Enrolment from NEST. " & _
                                                "Do you want to retrieve these results now?")

                        If (MsgBox("Still awaiting results of Employee Enrolment from NEST. " & _
                                   "Do you want to retrieve these results now?", MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                            ' Ask the user if they want to retrieve any outstanding NEST submissions before proceeding. 
                            ' If the user responds Yes then retrieve the submission and return the value 'True' so that 
                            ' the app returns to the start of the current step. Otherwise, continue with the current step.
                            Dim frmNest As New frmNESTPayPeriodSubmission
                            With frmNest
                                .SubmissionType = GalneRen.Pensions.Enums.NESTSubmissionType.EnrolWorkers
                                .ShowDialog()
                            End With
                            blnHold = True
                        End If
                    End If

                    objNT.GetRowsByCompanyAndSubmissionTypeAndStatus(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Pensions.Enums.NESTSubmissionType.ApprovePayment, GalneRen.Pensions.Enums.NESTSubmissionStatus.Pending, tblNestTransaction)
                    If tblNestTransaction.Rows.Count > 0 Then
                        If (MsgBox("Still awaiting results of the previous Approve for Payment submission. " & _
                                   "Do you want to retrieve these results now?", MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                            ' Ask the user if they want to retrieve any outstanding NEST submissions before proceeding. 
                            ' If the user responds Yes then retrieve the submission and return the value 'True' so that 
                            ' the app returns to the start of the current step. Otherwise, continue with the current step.
                            Dim frmNest As New frmNESTPayPeriodSubmission
                            With frmNest
                                .SubmissionType = GalneRen.Pensions.Enums.NESTSubmissionType.ApprovePayment
                                .ShowDialog()
                            End With
                            blnHold = True
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            ' Errors are shown, not raised, so the caller still receives blnHold.
            gobjMessage.DisplayExceptionError(ex)
        End Try

        NESTUpdateContributionsChecks = blnHold

    End Function

    ''' ----------------------------------------------------------------------------------
    ''' Procedure:  NESTcalculationCheckIfFirstCalc
    '''
    ''' Description: 
    '''
    ''' Parameters:  
    '''
    ''' Returns: 
    ''' ----------------------------------------------------------------------------------
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '''------------------------------------------------------------------------------------
    Public Function NESTCalculationCheckIfFirstCalc(ByVal vdtmPaydate As Date) As Boolean

        Dim blnHold As Boolean = False
        Dim tblNestTransaction As New dstNestTransaction.tblNestTransactionDataTable
        Dim obNest As New clsPension
        Dim objNT As New clsNestTransaction
        Dim objFrmNESTSetup As frmNESTRetrieveCurrentSetUpDetails
        Try
            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = qgFeatureTypeAvailabilityEnum.qgFeatureTypeCombined Then
                If obNest.IsActiveNESTScheme(CInt(gobjGlobalData.CurrentCompany.PKCompany), vdtmPaydate) Then
                    '   Check when employees were last paid, so as only to retrive advice files since that date.
                    If Not gobjGlobalData.CurrentCompany.NestRetrieveCurrentSetupDetails Then
                        ' With no successful setup request on file, the user is asked to retrieve
                        ' the scheme details before running payroll.
                        If Not objNT.GetRowsByCompanyAndSubmissionTypeAndStatus(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Pensions.Enums.NESTSubmissionType.RetrieveSetupdetails, GalneRen.Pensions.Enums.NESTSubmissionStatus.Successful, tblNestTransaction) Then
                            If (MsgBox("Current Scheme Details have to be retrieved before processing the payroll. " &
                                       "Do you want to retrieve these details now?", MsgBoxStyle.YesNo,
                                        "Retrieve Setup Details")) = MsgBoxResult.Yes Then
                                ' Ask the user if they want to retrieve setup details for the NEST scheme.
                                'Ask the user to Retrieve NEST Current Set-Up Details if not already retrieved, forcing the user to retrieve the details,If the user does not continue retrieveing 
                                'and continues the customer will get a message during contributions details upload stating that 'invalid Contributions are not allowed when scheme details have not been retrieved.

                                objFrmNESTSetup = New frmNESTRetrieveCurrentSetUpDetails
                                With objFrmNESTSetup
                                    .ShowDialog()
                                End With
                                blnHold = True
                            End If
                        Else
                            If Not objNT.GetRowsByCompanyAndSubmissionTypeAndStatus(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Pensions.Enums.NESTSubmissionType.RetrieveSetupdetails, GalneRen.Pensions.Enums.NESTSubmissionStatus.Pending, tblNestTransaction) Then
                                If (MsgBox("Still awaiting results of Scheme Set Up from NEST. " &
                                           "Do you want to retrieve these details now?", MsgBoxStyle.YesNo,
                                                "Retrieve Setup Details")) = MsgBoxResult.Yes Then
                                    ' Ask the user if they are still waiting to retrieve setup details for the NEST scheme.
                                    ' If the user responds Yes then retrieve the submission and return the value 'True' so that 
                                    ' the app proceeds with the current step.

                                    objFrmNESTSetup = New frmNESTRetrieveCurrentSetUpDetails
                                    With objFrmNESTSetup
                                        .ShowDialog()
                                    End With
                                    blnHold = True
                                End If
                            End If
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        NESTCalculationCheckIfFirstCalc = blnHold

    End Function

    ''' ----------------------------------------------------------------------------------
    ''' Procedure:  getNESTDetails
    '''
    ''' Description:
    '''
    ''' Parameters:
    '''
    ''' Returns:
    ''' ----------------------------------------------------------------------------------
    ''' </summary>
    ''' <param name="rstrSchemeRef"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '''------------------------------------------------------------------------------------
    Public Function getNESTDetails(ByRef rstrSchemeRef As String)
        Dim udtNestRow As dstPensionFund.tblPensionFundRow
        Dim udtNestDataTable As dstPensionFund.tblPensionFundDataTable
        Dim udtPensionFund As New clsPensionFund
        Dim mblnNESTFound As Boolean = False
        udtNestDataTable = New dstPensionFund.tblPensionFundDataTable

        ' Only the first matching NEST fund row is used when there are several; rstrSchemeRef is
        ' left unchanged when none is found.
        If udtPensionFund.GetPensionFundByBeneficiaryTypeDescriptionAndCompany("NEST",
                                               CInt(gobjGlobalData.CurrentCompany.PKCompany),
                                               udtNestDataTable) Then
            udtNestRow = CType(udtNestDataTable.Rows.Item(0), dstPensionFund.tblPensionFundRow)
            rstrSchemeRef = udtNestRow.strSchemeRef
            mblnNESTFound = True
        Else
            mblnNESTFound = False
        End If

        ' With no declared return type the Boolean result is returned as Object.
        getNESTDetails = mblnNESTFound
    End Function

#End Region

Public Function DataSecurityCheck()
    Dim blnHold As Boolean = True
    Dim blnDisplay As Boolean = False
    Dim tblCompanies As New dstxCompaniesWithoutPassword.spxSelectCompaniesWithoutPasswordDataTable
    Dim tblEmployees As New dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable
    Dim objFrmDataSecurityCheck As New frmDataSecurityCheckMessage
    Dim objCompany As New clsCompany
    Dim objEmployee As New clsEmployee
    Try
        ' Once the user has rejected the data security advice, no check is made.
        If gobjGlobalData.CurrentUser.DataSecurityAdviceRejected = False Then

            ' Both queries always run so the form receives the company count and the employee
            ' count together.
            If objCompany.GetCompaniesWithNoPassword(tblCompanies) Then
                blnDisplay = True
            End If

            If objEmployee.GetEmployeesWithNoPassword(tblEmployees) Then
                blnDisplay = True
            End If

            If blnDisplay Then
                objFrmDataSecurityCheck.CompanyCount = tblCompanies.Count
                objFrmDataSecurityCheck.EmployeeCount = tblEmployees.Count
                ' The form is shown only when at least one of the two queries reported a result.
                objFrmDataSecurityCheck.ShowDialog()
            End If
        End If

    Catch ex As Exception
        gobjMessage.DisplayExceptionError(ex)
    End Try

    ' Always returns True, including after an error, so this check never blocks the caller.
    DataSecurityCheck = blnHold

End Function

End Module
