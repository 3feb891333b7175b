' Works out the auto-enrolment (AE) pension state of the current employee and handles a group of
' screen events on the main payroll form. IsThreeYearReenrolment and the AE-state routines read
' the shared gobjGlobalData current company and employee.
' SetAEActiveWhenEmployeeInQualifyingSchemePriorToStagingAndSetAllowTalmevikToAssess asks
' ReturnAEState for a state for each employee pension fund and marks the employee's AE pension
' active when that state allows it. SaveAEPayPensionFundValues and SetAEPayPensionFundValues share
' mobjTempPayPensionFund, so AE percentages captured from mcolPayPensionFunds can be written back
' later; the save has to run first, because the set exits while that field is Nothing. The other
' handlers keep the reprocess options, the editable tax figure and net pay, the tree view
' selection and the pay record's strID in step.
Imports GalneRen.Generic.Constants

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Pay object
#Region "Pay"
#End Region
    'Pay pension fund objects used in the LoadPayRecord and LoadPayRecordQueue procedures
#Region "PayPensionFunds"
    'Pay pension funds collection
#End Region
#Region "EmployeePensionFunds"
    'Employee pension fund object
#End Region
#Region "TempPayPensionFund"
    'Temp pay pension fund object to store AE default percentages
#End Region
#Region "Adding/Editing/Deleting code"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Determines whether is pension fund is managed by API
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Function IsPensionFundApiInUseForEmployee(ByVal vlngFKEmployee As Integer) As Boolean

        ' Stays False unless at least one of the employee's AE pension fund rows points to a fund
        ' with blnUsePensionProviderAPI set, and a later row never sets it back to False.
        Dim blnIsPensionFundApiInUseForEmployee As Boolean = False
        Dim objEmployeeAEPension As VALRAVAN.clsEmployeePensionFund
        Dim objEmployeeAutoEnrolmentPensionRow As IXVENOR.Datasets.Standard.dstPensionFund.tblPensionFundRow
        Dim dstAutoEnrolmentPensionBCF As IXVENOR.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable
        Dim dtaAutoEnrolmentPensionRow As IXVENOR.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeRow
        Dim objPensionFund As VALRAVAN.clsPensionFund
        Dim dstAutoEnrolmentPensionFund As IXVENOR.Datasets.Standard.dstPensionFund.tblPensionFundDataTable

        ' Get employee auto enrolment pension information
        objEmployeeAEPension = New VALRAVAN.clsEmployeePensionFund
        dstAutoEnrolmentPensionBCF = New IXVENOR.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable

        objPensionFund = New VALRAVAN.clsPensionFund
        ' One fund table is reused for every AE row, and GetPensionFundRow fills it for the
        ' current row's fund key.
        dstAutoEnrolmentPensionFund = New IXVENOR.Datasets.Standard.dstPensionFund.tblPensionFundDataTable

        Try

            ' When the employee AE pension lookup returns False, the loop is skipped and the
            ' result stays False.
            If objEmployeeAEPension.GetEmployeeAEPension(vlngFKEmployee, dstAutoEnrolmentPensionBCF) Then

                For Each dtaAutoEnrolmentPensionRow In dstAutoEnrolmentPensionBCF

                    If objPensionFund.GetPensionFundRow(dtaAutoEnrolmentPensionRow.lngFKPensionFund, dstAutoEnrolmentPensionFund) Then


                        ' Only Rows(0) is read, as the fund for the key just looked up.
                        objEmployeeAutoEnrolmentPensionRow = DirectCast(dstAutoEnrolmentPensionFund.Rows(0), IXVENOR.Datasets.Standard.dstPensionFund.tblPensionFundRow)

                        If objEmployeeAutoEnrolmentPensionRow.blnUsePensionProviderAPI Then
                            blnIsPensionFundApiInUseForEmployee = True
                        End If

                    End If


                Next dtaAutoEnrolmentPensionRow


            End If

            Return blnIsPensionFundApiInUseForEmployee

        Catch excError As Exception

            ' After an exception the error is shown and no Return is reached, so the function
            ' yields the Boolean default, False.
            gobjMessage.DisplayExceptionError(excError)

        End Try

    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Is this pay record a three year re-enrolment
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Function IsThreeYearReenrolment(ByVal vdtmPayReferenceStartDate As Date, ByVal vdtmPayReferenceEndDate As Date) As Boolean

        Dim objEmployeeAEHistory As IXVENOR.Datasets.Standard.dstAutoEnrolHistory.tblAutoEnrolHistoryRow
        Dim objEmployeeAEPension As IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow
        Dim dstEmployeeAEHistory As IXVENOR.Datasets.Standard.dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable
        Dim dstEmployeeAutoEnrolmentPensionBCF As IXVENOR.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable
        Dim objPensionFund As VALRAVAN.clsPensionFund
        Dim objAutoEnrolHistoryTableAdapter As VALRAVAN.clsAutoEnrolHistory
        Dim blnResult As Boolean
        Dim objEmployeeAEPensionTableAdapter As VALRAVAN.clsEmployeePensionFund
        Dim dtmEmployeesPensionEndDate As Date
        Dim dtmAEPensionEndDate As Date

        objAutoEnrolHistoryTableAdapter = New VALRAVAN.clsAutoEnrolHistory
        dstEmployeeAEHistory = New IXVENOR.Datasets.Standard.dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable
        ' The result can only become True inside the main gate below, so an employee who fails the
        ' gate is never a re-enrolment.
        blnResult = False

        objEmployeeAEPensionTableAdapter = New VALRAVAN.clsEmployeePensionFund

        dstEmployeeAutoEnrolmentPensionBCF = New IXVENOR.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable

        objPensionFund = New VALRAVAN.clsPensionFund

        Try

            ' Gate for a re-enrolment candidate. The employee has no active AE pension, and the
            ' company re-enrolment date falls inside the pay reference period, ends included.
            ' Also, either a real TUPE date (later than the default-value marker) or the join date
            ' must be more than a year before the period start. Example: a re-enrolment date two
            ' weeks into the period passes the date test, and a join date thirteen months before
            ' the period start passes the service test. Every date comparison goes through
            ' CDate2Julian.
            If (Not gobjGlobalData.CurrentEmployee.ActiveAEPension _
               And _
               CDate2Julian(gobjGlobalData.CurrentCompany.ReEnrolmentDate) >= CDate2Julian(vdtmPayReferenceStartDate)) _
               And _
               CDate2Julian(gobjGlobalData.CurrentCompany.ReEnrolmentDate) <= CDate2Julian(vdtmPayReferenceEndDate) _
               And _
               ((CDate2Julian(gobjGlobalData.CurrentEmployee.TUPE) < CDate2Julian(DateAdd(DateInterval.Year, -1, vdtmPayReferenceStartDate)) _
               And _
               gobjGlobalData.CurrentEmployee.TUPE > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) _
               Or _
               CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) < CDate2Julian(DateAdd(DateInterval.Year, -1, vdtmPayReferenceStartDate))) _
               Then

                ' Starts as a candidate. Each check below can only clear the flag, never set it
                ' again, so any single exclusion is enough.
                blnResult = True

                ' An opt-back-in whose pertinent date lies strictly between one year before the
                ' period start and the period start excludes the employee. objEmployeeAEHistory is
                ' filled by this call and reused by the next one.
                If objAutoEnrolHistoryTableAdapter.GetMostRecentAutoEnrolHistoryRowByFKEmployeeAndType(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), _
                                                                                                      objEmployeeAEHistory, _
                                                                                                      GalneRen.AutoEnrolment.Enums.Activities.Opted_Back_In) Then

                    If CDate2Julian(objEmployeeAEHistory.dtmPertinentDate) < CDate2Julian(vdtmPayReferenceStartDate) _
                            And _
                            CDate2Julian(objEmployeeAEHistory.dtmPertinentDate) > CDate2Julian(DateAdd(DateInterval.Year, -1, vdtmPayReferenceStartDate)) _
                            Then

                        blnResult = False

                    End If

                End If

                ' The brought-forward last opt-out date goes through the same twelve-month window
                ' as the opt-back-in above.
                If objAutoEnrolHistoryTableAdapter.GetMostRecentAutoEnrolHistoryRowByFKEmployeeAndType(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), _
                                                                                                      objEmployeeAEHistory, _
                                                                                                      GalneRen.AutoEnrolment.Enums.Activities.LastOptOutDateBF) Then

                    If CDate2Julian(objEmployeeAEHistory.dtmPertinentDate) < CDate2Julian(vdtmPayReferenceStartDate) _
                            And _
                            CDate2Julian(objEmployeeAEHistory.dtmPertinentDate) > CDate2Julian(DateAdd(DateInterval.Year, -1, vdtmPayReferenceStartDate)) _
                            Then

                        blnResult = False

                    End If

                End If

                ' Uses the jobholder opt-out date when its dd/MM/yyyy text compares greater than
                ' the default-value marker, otherwise the date the employee last opted out.
                ' Whichever date is chosen gets the same twelve-month window test below.
                If gobjGlobalData.CurrentEmployee.JobholderOptOut.ToString("dd/MM/yyyy") > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    dtmEmployeesPensionEndDate = gobjGlobalData.CurrentEmployee.JobholderOptOut
                Else
                    dtmEmployeesPensionEndDate = gobjGlobalData.CurrentEmployee.DateEmpLastOptedOut
                End If

                If CDate2Julian(dtmEmployeesPensionEndDate) < CDate2Julian(vdtmPayReferenceStartDate) _
                        And _
                        CDate2Julian(dtmEmployeesPensionEndDate) > CDate2Julian(DateAdd(DateInterval.Year, -1, vdtmPayReferenceStartDate)) _
                        Then

                    blnResult = False

                End If

                ' Only the first AE pension row's end date is taken. If the lookup returns False,
                ' dtmAEPensionEndDate keeps the Date default, which is not later than a year
                ' before the period start, so the window test below does not clear the flag.
                If objEmployeeAEPensionTableAdapter.GetEmployeeAEPension(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), _
                                                                         dstEmployeeAutoEnrolmentPensionBCF) Then
                    dtmAEPensionEndDate = dstEmployeeAutoEnrolmentPensionBCF(0).dtmPensionEndDate
                End If

                If CDate2Julian(dtmAEPensionEndDate) < CDate2Julian(vdtmPayReferenceStartDate) _
                        And _
                        CDate2Julian(dtmAEPensionEndDate) > CDate2Julian(DateAdd(DateInterval.Year, -1, vdtmPayReferenceStartDate)) _
                        Then

                    blnResult = False

                End If

                'Does employee qualify for Auto Enrolment according to date of birth
                If Not EmployeeQualifiesForAE(vdtmPayReferenceEndDate) Then
                    ' The age test is run against the period end date, not the start date.
                    blnResult = False
                End If

            End If

            Return blnResult

        Catch excError As Exception

            ' Errors here go back to the caller instead of being displayed.
            Throw excError

        End Try

    End Function
#End Region

#Region "Click events"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Display the node that was clicked
    ''' </summary>
    ''' <param name="sender">Class that raised the tvwCompany event</param>
    ''' <param name="e">KeyEventArgs providing details of the event</param>
    ''' -----------------------------------------------------------------------------
    Private Sub tvwCompany_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvwCompany.KeyUp

        Dim blnFireWhenNodeClicked As Boolean

        Try

            ' Keyboard navigation reuses tvwCompany_NodeClick on the node that is now selected,
            ' passing False as its flag.
            blnFireWhenNodeClicked = False

            tvwCompany_NodeClick(tvwCompany.SelectedNode, blnFireWhenNodeClicked)

        Catch excError As Exception

            gobjMessage.DisplayExceptionError(excError)

        End Try

    End Sub

#End Region

#Region "SelectedEvent"

    ''' <summary>
    ''' Update the current tree view node
    ''' </summary>
    Private Sub tvwCompany_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvwCompany.AfterSelect
        ' Only the node's Name key is stored, not the node object. SelectedNode is already the new
        ' node when AfterSelect fires.
        SelectedTreeViewNode = tvwCompany.SelectedNode.Name
    End Sub

#End Region

#Region "Reprocess pay record code"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Determines when the chkChargable checkbox is enabled/disabled
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub rbBureauAdministrationError_CheckedChanged(sender As Object, e As EventArgs) Handles rbBureauAdministrationError.CheckedChanged
        ' Both radio buttons route here. Switching between them raises CheckedChanged on the
        ' button losing the check and on the one gaining it, so this can run twice, and it gives
        ' the same result both times.
        ChargableCheckboxEnabling()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Enables or disables the chkChargable checkbox
    ''' according to the selection of rbBureauAdministrationError and rbCustomerError
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub ChargableCheckboxEnabling()

        Try

            ' A bureau administration error is both unticked and locked. Any other choice only
            ' unlocks the box and leaves its current value as it was.
            If Me.rbBureauAdministrationError.Checked Then
                Me.chkChargable.Enabled = False
                Me.chkChargable.Checked = False
            Else
                Me.chkChargable.Enabled = True
            End If

        Catch excError As Exception

            gobjMessage.DisplayExceptionError(excError)

        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Determines when the chkChargable checkbox is enabled/disabled
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub rbCustomerError_CheckedChanged(sender As Object, e As EventArgs) Handles rbCustomerError.CheckedChanged
        ChargableCheckboxEnabling()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Reset invoice processing state (that is, If this pay record is being
    ''' reprocessed for invoicing)
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub ResetInvoiceReprocessState()

        Try

            ' Resets only while the reprocess frame is visible and no multi-period calculation is
            ' running, or after one has finished. During an unfinished multi-period run, the
            ' user's reprocess choices are kept.
            If (Not gobjGlobalData.MultiPeriodCalc _
                    Or _
                    gobjGlobalData.MultiPeriodCalcCompleted) _
                    And _
                    Me.fraReprocess.Visible Then

                Me.chkChargable.Checked = False
                ' Checking this radio raises its CheckedChanged, which runs
                ' ChargableCheckboxEnabling and locks the chargeable box too.
                Me.rbBureauAdministrationError.Checked = True

            End If

        Catch excError As Exception

            gobjMessage.DisplayExceptionError(excError)

        End Try

    End Sub
#End Region

#Region "AE default percentages used when transfering to AE"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Set AE pension fund new additional values
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub SetAEPayPensionFundValues()

        Dim objPayPensionFund As CYRITO.clsPayPensionFund

        On Error GoTo ErrHandler

        ' Nothing to apply until SaveAEPayPensionFundValues has captured an AE fund.
        If mobjTempPayPensionFund Is Nothing Then
            Exit Sub
        End If

        ' Each AE fund in the collection gets all six percentage fields from the saved fund.
        ' Non-AE funds are left untouched.
        For Each objPayPensionFund In mcolPayPensionFunds.CollectionObj
            If objPayPensionFund.AEPension Then
                objPayPensionFund.EePercent = mobjTempPayPensionFund.EePercent
                objPayPensionFund.ErPercent = mobjTempPayPensionFund.ErPercent
                objPayPensionFund.MPEE = mobjTempPayPensionFund.MPEE
                objPayPensionFund.MPER = mobjTempPayPensionFund.MPER
                objPayPensionFund.EmployeePercentage = mobjTempPayPensionFund.EmployeePercentage
                objPayPensionFund.EmployerPercentage = mobjTempPayPensionFund.EmployerPercentage
            End If

        Next

        Exit Sub

' Unstructured error handler: if the error Source equals the project name, ignoring case, it is
' replaced with this routine's name before the global handler shows it. The routine then ends.
ErrHandler:
        With Err
            'Append a source stack for easier debugging
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetAEPayPensionFundValues"
            End If
            'Call the global err handler
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Pick up AE pension fund default values
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub SaveAEPayPensionFundValues()

        Dim objPayPensionFund As Object

        On Error GoTo ErrHandler

        ' If several funds are AE, the last one in the collection is the one kept. If none is AE,
        ' mobjTempPayPensionFund keeps whatever it held before.
        For Each objPayPensionFund In mcolPayPensionFunds.CollectionObj
            ' Late-bound property check, because the loop variable is declared As Object.
            If objPayPensionFund.AEPension = True Then
                mobjTempPayPensionFund = New CYRITO.clsPayPensionFund
                mobjTempPayPensionFund = objPayPensionFund
            End If
        Next

        Exit Sub

ErrHandler:
        With Err
            'Append a source stack for easier debugging
            If UCase$(.Source) = "GALNETEC" Then
                ' Same Source relabelling as in SetAEPayPensionFundValues, so the error names this
                ' routine.
                .Source = "frmMain.SaveAEPayPensionFundValues"
            End If
            'Call the global err handler
            DisplayErrorMessage(Err)
        End With
    End Sub
#End Region

#Region "IsEmployeeInMainQualifyingPensionScheme"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Does employee qualify for current pension scheme. Depending on which the 
    ''' employee qualifies for will determine if we should show the Add AE Pension button.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function IsEmployeeInMainQualifyingPensionScheme(ByVal colEmployeePensionFunds As CYRITO.clsEmployeePensionFunds) As Boolean

        Dim objEmployeePensionFund As CYRITO.clsEmployeePensionFund
        Dim colPensionFunds As CYRITO.clsPensionFunds
        Dim objEmployeePensionFundRow As Object
        Dim blnIsEmployeeInMainQualifyingPensionScheme As Boolean

        ' A Nothing collection exits with the Boolean default, False.
        If colEmployeePensionFunds Is Nothing Then
            Exit Function
        End If

        objEmployeePensionFund = New CYRITO.clsEmployeePensionFund
        colPensionFunds = New CYRITO.clsPensionFunds
        blnIsEmployeeInMainQualifyingPensionScheme = False

        ' Only funds flagged MainPension are looked up. Any one main fund whose pension fund
        ' record is a qualifying scheme makes the result True, and later funds cannot reset it.
        For Each objEmployeePensionFundRow In colEmployeePensionFunds.CollectionObj

            ' Main Pension fund?
            If objEmployeePensionFundRow.MainPension = True Then

                ' A fresh collection for each main fund, so Item(1) is read as the fund that
                ' TorteTecSelectEntity just fetched by its key.
                colPensionFunds = New CYRITO.clsPensionFunds
                ' Retrieve pension fund
                If gobjCYRITO.TorteTecSelectEntity("PensionFund", CInt(objEmployeePensionFundRow.FKPensionFund), colPensionFunds) Then
                    ' Is main pension fund a qualifying scheme?

                    If colPensionFunds.Item(1).QualifyingScheme Then
                        blnIsEmployeeInMainQualifyingPensionScheme = True
                    End If
                End If

            End If

        Next

        Return blnIsEmployeeInMainQualifyingPensionScheme

    End Function

#End Region
#Region "SetAEActiveWhenEmployeeInQualifyingSchemePriorToStagingAndSetAllowTalmevikToAssess"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' We need to set employee record field ActiveAEPension to true 
    ''' with respect to tblAutoEnrolHistoryType PertinentDate when we can
    ''' start application checks based on present AllowTalmevikToAssessWorkers
    ''' company record setting.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub SetAEActiveWhenEmployeeInQualifyingSchemePriorToStagingAndSetAllowTalmevikToAssess(ByVal objEmployee As CYRITO.clsEmployee, _
                                                                                              ByVal colEmployeePensionFunds As CYRITO.clsEmployeePensionFunds, _
                                                                                              ByVal dtmPayReferenceStartDate As Date, _
                                                                                              ByVal dtmPayReferenceEndDate As Date, _
                                                                                              ByVal blnTransferedAEPensionAdded As Boolean, _
                                                                                              ByVal blnAllowTalmevikToAssessWorkers As Boolean)

        Dim objEmployeePensionFund As CYRITO.clsEmployeePensionFund
        Dim objEmployeePensionFundRow As Object
        Dim aeState As GalneRen.AutoEnrolment.Enums.AEPensionState


        ' The routine does nothing unless both the collection and the employee are supplied.
        If colEmployeePensionFunds Is Nothing Then
            Exit Sub
        End If

        If objEmployee Is Nothing Then
            Exit Sub
        End If

        aeState = GalneRen.AutoEnrolment.Enums.AEPensionState.NotApplicable

        objEmployeePensionFund = New CYRITO.clsEmployeePensionFund

        Try

            ' The loop walks the form-level mcolEmployeePensionFunds. The colEmployeePensionFunds
            ' argument is only used in the Nothing check above.
            For Each objEmployeePensionFundRow In mcolEmployeePensionFunds.CollectionObj

                objEmployeePensionFund = objEmployeePensionFundRow

                ' The assessment flag handed to ReturnAEState is read from the global current
                ' company record.
                aeState = ReturnAEState(objEmployee, objEmployeePensionFund, dtmPayReferenceEndDate, blnTransferedAEPensionAdded, gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers)

                ' Only the AllowTalmevikToAssessWorkersSetToTrue state changes anything here, and
                ' it marks the global current employee as having an active AE pension. Once True,
                ' the loop never sets it back to False.
                If aeState = GalneRen.AutoEnrolment.Enums.AEPensionState.AllowTalmevikToAssessWorkersSetToTrue Then
                    gobjGlobalData.CurrentEmployee.ActiveAEPension = True
                End If

            Next

        Catch excError As Exception

            ' A bare Throw rethrows the exception with its original stack trace.
            Throw

        End Try

    End Sub
#End Region
#Region "ReturnAEState"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' We need to return AE state values to determine next step(s) based on 
    ''' company record field AllowTalmevikToAssessWorkers setting and possibly assign
    ''' field ActiveAEPension with a value of true in employee side of
    ''' application.
    ''' 
    ''' Pension end date must be greater than pay end date but also classed
    ''' as not opted out else we will get an incorrect value returned and time
    ''' wasted debugging.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function ReturnAEState(ByVal objEmployee As CYRITO.clsEmployee, _
                                  ByVal objEmployeePensionFund As CYRITO.clsEmployeePensionFund, _
                                  ByVal dtmPayReferenceEndDate As Date, _
                                  ByVal blnTransferedAEPensionAdded As Boolean, _
                                  ByVal blnAllowTalmevikToAssessWorkers As Boolean) As GalneRen.AutoEnrolment.Enums.AEPensionState

        ' A missing fund or employee gives NotApplicable before any dates are checked.
        If objEmployeePensionFund Is Nothing Then
            Return GalneRen.AutoEnrolment.Enums.AEPensionState.NotApplicable
        End If

        If objEmployee Is Nothing Then
            Return GalneRen.AutoEnrolment.Enums.AEPensionState.NotApplicable
        End If

        ' The function name serves as the return variable, so NotApplicable is what comes back
        ' when no branch below returns.
        ReturnAEState = GalneRen.AutoEnrolment.Enums.AEPensionState.NotApplicable

        Try
            ReturnAEState = GalneRen.AutoEnrolment.Enums.AEPensionState.NotApplicable

            ' Only funds that run past the pay end date, or whose end date is earlier than the
            ' default-value marker, are assessed. The fund must also not be an opted-out AE fund;
            ' a non-AE fund passes that part whatever OptedOut holds.
            If (CDate2Julian(objEmployeePensionFund.PensionEndDate) > CDate2Julian(dtmPayReferenceEndDate) _
                Or _
                objEmployeePensionFund.PensionEndDate < clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) _
                And _
                (objEmployeePensionFund.OptedOut = False _
                Or _
                objEmployeePensionFund.AEPension = False) Then

                ' Branches are tested in order and the first match returns. So an AE fund in the
                ' DB transitional period, with a pay end date up to the transitional end date, is
                ' reported as InTransitionalPeriod even when a later branch would also match.
                If objEmployeePensionFund.AEPension _
                        And (objEmployeePensionFund.DBTransitionalPeriod And dtmPayReferenceEndDate <= GalneRen.Pensions.Constants.AEPhasingDates.dtmDB_TRANSITIONAL_PERIOD_END) Then

                    Return GalneRen.AutoEnrolment.Enums.AEPensionState.InTransitionalPeriod

                ElseIf objEmployeePensionFund.AEPension _
                        And blnAllowTalmevikToAssessWorkers = False _
                        And objEmployee.ActiveAEPension = False _
                        And objEmployee.EmpInQualifyingSchemePriorToStaging = True Then

                    ' The company does not allow assessment and the employee's AE pension is not
                    ' yet active. This branch and the next split only on whether the employee was
                    ' in a qualifying scheme before staging.
                    Return GalneRen.AutoEnrolment.Enums.AEPensionState.AllowTalmevikToAssessWorkersSetToFalse

                ElseIf objEmployeePensionFund.AEPension _
                        And blnAllowTalmevikToAssessWorkers = False _
                        And objEmployee.ActiveAEPension = False _
                        And objEmployee.EmpInQualifyingSchemePriorToStaging = False Then

                    Return GalneRen.AutoEnrolment.Enums.AEPensionState.AllowTalmevikToAssessWorkersSetToFalseAndNotQualifyingPriorToStaging


                ElseIf objEmployee.EmpInQualifyingSchemePriorToStaging = True _
                    And blnAllowTalmevikToAssessWorkers = True _
                    And objEmployeePensionFund.AEPension = True _
                    And objEmployee.ActiveAEPension = False Then

                    ' The same conditions with assessment allowed. This is the only state that
                    ' makes the caller set ActiveAEPension.
                    Return GalneRen.AutoEnrolment.Enums.AEPensionState.AllowTalmevikToAssessWorkersSetToTrue


                ElseIf objEmployee.QualTransferToAE = True _
                          And objEmployeePensionFund.AEPension = True _
                          And objEmployee.ActiveAEPension = True _
                          And blnTransferedAEPensionAdded = False Then

                    ' The employee is already active and flagged for a qualifying transfer, but
                    ' the transferred AE pension has not been added yet.
                    Return GalneRen.AutoEnrolment.Enums.AEPensionState.QualifyingTransferAddAEPension

                End If

            End If

            ' Example: an AE fund ending after the pay end date, not opted out, with no
            ' transitional period, for an employee who was in a qualifying scheme before staging
            ' and is not yet active, under a company that allows assessment, returns
            ' AllowTalmevikToAssessWorkersSetToTrue. A fund failing the date filter reaches this
            ' line as NotApplicable.
            Return ReturnAEState
        Catch excError As Exception

            Throw

        End Try

    End Function
#End Region

    Private Sub btnEditTax_Click(sender As Object, e As EventArgs) Handles btnEditTax.Click

        Try
            ' Seeds the edit box with the tax figure shown in the results label, then makes it
            ' visible.
            txtEditTax.Text = lblResultsTax.Text
            txtEditTax.Visible = True
        Catch excError As Exception

            gobjMessage.DisplayExceptionError(excError)

        End Try

    End Sub

    Private Sub txtEditTax_Enter(sender As Object, e As EventArgs) Handles txtEditTax.Enter
        ' SelectText is called on the edit box with a start of 0 each time it gets focus.
        SelectText(txtEditTax, 0)
    End Sub

    Private Sub txtEditTax_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEditTax.KeyPress
        Dim intKeyValue As Short
        ' Asc gives the key's character code. ValidDigit returns the code to keep, and 0 means the
        ' key is rejected.
        intKeyValue = Asc(e.KeyChar)

        Try
            'only Enter, digits or operators will be allowed
            intKeyValue = ValidDigit(intKeyValue, True, True)
            e.KeyChar = Chr(intKeyValue)
            ' A zero code marks the key as handled, so the text box does not take the character.
            If intKeyValue = 0 Then
                e.Handled = True
            End If
        Catch excError As Exception

            gobjMessage.DisplayExceptionError(excError)

        End Try
    End Sub

    Private Sub txtEditTax_Validated(sender As Object, e As EventArgs) Handles txtEditTax.Validated

        Dim UnRoundedNetPay As Double = 0.0

        Try
            ' Tax is held as a deduction: a positive numeric entry is turned negative with two
            ' decimals. Example: typing 20 leaves -20.00 in the box.
            If IsNumericNet(txtEditTax.Text) And IsNumericNet(lblResultsNetPay.Text) Then
                If CDbl(txtEditTax.Text) > 0.0 Then
                    txtEditTax.Text = (CDbl(txtEditTax.Text) * -1.0).ToString("0.00")
                End If
            End If
            ' Net pay is recomputed from the pay object's NetPay minus the edited figure. With
            ' NetPay 500 and tax -20.00, the label shows 520.00. This line runs even when the text
            ' is not numeric; Double.Parse then throws, and the handler shows the error.
            lblResultsNetPay.Text = (Double.Parse(mObjPay.NetPay) - Double.Parse(txtEditTax.Text.ToString)).ToString("0.00")

            FormatNumber_Renamed(txtEditTax, 2)

        Catch excError As Exception

            gobjMessage.DisplayExceptionError(excError)

        End Try

    End Sub

#Region "Portal job staus check "

    Private Sub btnCheckPortalJobStatus_Click(sender As Object, e As EventArgs) Handles btnCheckPortalJobStatus.Click
        ' The warning is refreshed only after the status check routine returns, so it reflects
        ' what that check found.
        ShowRelevantFormToCheckPortalJobStatus()
        RefreshPortalJobStatusWarning()
    End Sub

#End Region

#Region "PayStr ID Duplication check"

    ''' <summary>
    ''' This function checks if the current pay record has any pay record
    ''' associated with it with same strID. If yes, it will display a message 
    ''' warning user, and create a new strID for the current pay record itself.
    ''' </summary>
    ''' <returns>
    ''' True if current pay record's strID is matching with other pay records
    ''' </returns>
    Private Function DoesDuplicatePayStrIDExist(ByVal lngPKPay As Long, ByRef strID As String) As Boolean
        'This is to by-pass the duplicate check
        'It should only be used in a situation
        'where we want to skip some records by some criteria
        'and return to calculate them at a later time
        If strID Is Nothing OrElse strID = "" Then
            ' Both Nothing and an empty string take this path, returning False with strID
            ' unchanged.
            Return False
        Else

            Dim strSkipStrIDCheck As String
            Dim intCount As Integer

            strSkipStrIDCheck = ""
            ' Check if strID matching check need to be skipped (ony for debug purposes)
            If GetINIFileString(My.Application.Info.DirectoryPath + "\datafiles\payroll.ini", "Database", "SkipStrIDCheck", strSkipStrIDCheck) Then
                If strSkipStrIDCheck = "Y" Then
                    Return False
                End If
            End If

            ' Get count of the number of pay records (excluding current one) with same strID
            ' as the current pay record
            intCount = VALRAVAN.clsPay.GetCountOfDuplicatePaystrID(CInt(lngPKPay), strID)

            ' When exactly one other record shares the ID, strID is ByRef, so the caller receives
            ' a fresh GUID, and the function still returns False so processing carries on.
            If intCount = 1 Then
                ' Only one duplicate found. Simply generate a new strID for current pay record
                strID = System.Guid.NewGuid().ToString()
                ' The audit entry is written against the current company, employee and user.
                InsertAuditRecord(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentEmployee.PKEmployee, "Pay Record has a duplicate ID. A new GUID has been created.", "", "", gobjGlobalData.CurrentUser.UserName, True)
            ElseIf intCount > 1 Then
                ' Multiple duplicates found. The data needs to be fixed correctly by accountant
                ' Show user the duplicate warning message and return true
                If Not gobjGlobalData.BulkProcess Then
                    ' With two or more clashes, strID is left as it is and True is returned. The
                    ' warning pop-up is suppressed in bulk runs, and bureau bulk pay also records
                    ' a pay anomaly row.
                    DisplayWarningMessage("This pay record's Id is already associated with other pay records." & vbCrLf & vbCrLf & "Please contact the Help Desk.")
                End If

                If gobjGlobalData.BureauBulkPay Then
                    InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname + " " + gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo, "This pay record's Id is already associated with other pay records.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                End If

                ' Insert audit trail
                InsertAuditRecord(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentEmployee.PKEmployee, "Pay Record has a duplicate ID. A new GUID has been created.", "", "", gobjGlobalData.CurrentUser.UserName, True)
                ' A count of zero skips both branches and reaches the final False.
                Return True
            End If

        End If
        ' No Duplicate found
        Return False
    End Function
#End Region
End Class
