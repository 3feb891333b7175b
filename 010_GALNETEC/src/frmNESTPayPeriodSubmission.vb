' Collects a pay frequency, a pay period, a payment source for contribution runs, and NEST login
' details, then runs one of three NEST submissions on a BackgroundWorker, chosen by
' SubmissionType. SubmissionType has to be set before the form loads, because Load reads it to
' fill the combos and labels. The worker and the UI thread share two fields. mstrCurrentProcess
' carries the status text shown by the progress handler. mlsBLLMessage collects messages from the
' submission classes, and the completed handler shows them or checks them for a pending response.
Imports VALRAVAN
Imports System.ComponentModel

Public Class frmNESTPayPeriodSubmission
    ''' <summary>
    ''' Backing field for SubmissionType. It decides whether the payment source combo is filled,
    ''' which labels are shown, and which branch bw_Work runs.
    ''' </summary>
    Private mlngenumSubmissionType As GalneRen.Pensions.Enums.NESTSubmissionType
#Region "Properties"
    Public Property SubmissionType() As GalneRen.Pensions.Enums.NESTSubmissionType
        Get
            Return mlngenumSubmissionType
        End Get
        Set(ByVal value As GalneRen.Pensions.Enums.NESTSubmissionType)
            mlngenumSubmissionType = value
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' A single worker per form. Its handlers are attached once, during Load, through
    ''' BackgroundWorkerSetup.
    ''' </summary>
    Private bw As New BackgroundWorker
    ''' <summary>
    ''' Written on the worker thread just before ReportProgress(0) and read by bw_Progress on the UI
    ''' thread. The progress percentage is never used, so this string is the only status passed
    ''' across.
    ''' </summary>
    Private mstrCurrentProcess As String = ""
    ''' <summary>
    ''' Passed by reference into the submission classes. bw_Completed either shows it as the error
    ''' list or scans it for a pending response.
    ''' </summary>
    Private mlsBLLMessage As New List(Of clsBLLMessage)

#End Region


#Region "Form Events"
    ''' <summary>
    ''' The order matters: the design is applied first, Initalize wires the worker, Populate fills
    ''' the combos and credentials, and SetLabels then adjusts the text and visibility for the
    ''' submission type.
    ''' </summary>
    Private Sub frmNESTEnrolWorkers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objDesign As New VALDEVEL.Design.clsDesign

        objDesign.SetFormDesign(Me)

        Call Initalize()
        Call Populate()
        Call SetLabels()

    End Sub
#End Region

#Region "Procedures"
    Private Function Populate()
        Dim blnReturn As Boolean = True
        Dim objcboPayFrequency As New VALDEVEL.clsComboBox

        Try
            objcboPayFrequency.cboControl = Me.cboPayFrequency
            ' The pay frequency combo is filled first because PopulatePayPeriods reads
            ' cboPayFrequency.Text to decide the period increments.
            objcboPayFrequency.PopulateLUPayFrequencys(objcboPayFrequency)
            Call PopulatePaymentSources()
            Call PopulatePayPeriods()
            Call PopulateAuthenticationDetails()


            ' If either credential box is blank, only the authentication panel is shown, and the
            ' user moves on through btnUseCredentials. Otherwise the form goes straight to the
            ' criteria panel with Submit visible.
            If Me.txtUsername.Text = "" Or Me.txtPassword.Text = "" Then
                Me.pnlAuthentication.Visible = True
                pnlCriteria.Visible = False
                LoadingPanel.Visible = False
                Me.btnSubmit.Visible = False
            Else
                Me.pnlAuthentication.Visible = False
                Me.pnlCriteria.Visible = True
                LoadingPanel.Visible = False
                Me.btnSubmit.Visible = True
            End If

        Catch objException As Exception
            gobjMessage.DisplayExceptionError(objException)
        End Try
        ' blnReturn is never changed, so callers always get True; failures are shown through
        ' gobjMessage instead.
        Return blnReturn
    End Function

    Private Function PopulateAuthenticationDetails()
        Dim blnReturn As Boolean = True
        Dim objAccount As New VALRAVAN.clsAccount
        Dim dstxAccountLoginByAccountTypeForCompany As New IXVENOR.Datasets.Extended.dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable
        Dim drAccountLoginByAccountTypeForCompany As IXVENOR.Datasets.Extended.dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyRow

        Try

            ' Looks up the stored NEST account login for the current company. The text boxes are
            ' filled only when the lookup returns True, so otherwise they keep their current
            ' contents.
            If objAccount.GetRowsByAccountTypeForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), GalneRen.Payroll.Enums.AccountType.NEST,
                                                        dstxAccountLoginByAccountTypeForCompany) = True Then
                ' Only the first returned row is used; any further rows are ignored.
                drAccountLoginByAccountTypeForCompany = DirectCast(dstxAccountLoginByAccountTypeForCompany.Rows(0),
                                                     IXVENOR.Datasets.Extended.dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyRow)
                With drAccountLoginByAccountTypeForCompany
                    txtUsername.Text = .strUsername
                    txtPassword.Text = .strPassword
                End With
            End If


        Catch objException As Exception
            gobjMessage.DisplayExceptionError(objException)
        End Try
        Return blnReturn
    End Function
    Private Function PopulatePaymentSources()
        Dim blnReturn As Boolean = True
        Dim objPaymentSource As New VALDEVEL.clsComboBox

        Try
            ' Only Contributions runs fill the payment source combo. SetLabels hides it for the
            ' other types.
            If Me.mlngenumSubmissionType = GalneRen.Pensions.Enums.NESTSubmissionType.Contributions Then

                objPaymentSource.cboControl = Me.cboPaymentSource
                objPaymentSource.PopulatePaymentSource(objPaymentSource, CInt(gobjGlobalData.CurrentCompany.PKCompany))

            End If

        Catch objException As Exception
            gobjMessage.DisplayExceptionError(objException)
        End Try
        Return blnReturn
    End Function
    Private Function PopulatePayPeriods()
        Dim blnReturn As Boolean = True
        Dim objcboPayPeriod As New VALDEVEL.clsComboBox
        Dim enmPayFrequencyPK As GalneRen.Payroll.Enums.PayFrequency
        Dim objPayPeriodSelection As New GalneRen.Payroll.clsSelection
        Dim objPayFrequency As New GalneRen.Payroll.clsPayFrequency

        Try

            objcboPayPeriod.cboControl = Me.cboPayPeriod
            ' Converts the selected frequency description into the enum, which comes back by
            ' reference in enmPayFrequencyPK.
            objPayFrequency.GetPayFrequencyEnumFromDescription(cboPayFrequency.Text.ToString(), True, enmPayFrequencyPK)
            objPayPeriodSelection.enmPayFrequency = enmPayFrequencyPK
            objPayPeriodSelection.intFKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            ' Builds the period list in steps of the chosen frequency. SetPopularPayPeriod then
            ' picks the default entry using the frequency and company set on the selection object.
            objcboPayPeriod.PopulatePayPeriodsInPayFrequencyIncrements(objcboPayPeriod, enmPayFrequencyPK, Nothing)
            objcboPayPeriod.SetPopularPayPeriod(objcboPayPeriod, objPayPeriodSelection)

        Catch objException As Exception
            gobjMessage.DisplayExceptionError(objException)
        End Try
        Return blnReturn
    End Function
    Private Function SetLabels() As Boolean
        Dim blnReturn As Boolean = False

        ' Sets the header, the intro text and the payment source visibility for each type. The
        ' window caption is changed only for Contributions and ApprovePayment, and any other value
        ' leaves every control as designed.
        Select Case Me.mlngenumSubmissionType
            Case GalneRen.Pensions.Enums.NESTSubmissionType.EnrolWorkers
                Me.lblHeaderTitle.Text = "NEST Enrol Workers"
                Me.lblIntro.Text = "Select the pay frequency and tax period for which the NEST 'Enrol Workers' message should be submitted."
                Me.lblPaymentSource.Visible = False
                Me.cboPaymentSource.Visible = False

            Case GalneRen.Pensions.Enums.NESTSubmissionType.Contributions
                Me.lblHeaderTitle.Text = "NEST Contribution Schedule"
                Me.Text = "NEST Contribution Schedule"
                Me.lblIntro.Text = "Select the pay frequency and tax period for which the NEST 'Contribution Schedule' message should be submitted."
                Me.lblPaymentSource.Visible = True
                Me.cboPaymentSource.Visible = True

            Case GalneRen.Pensions.Enums.NESTSubmissionType.ApprovePayment
                Me.lblHeaderTitle.Text = "NEST Approve for Payment"
                Me.Text = "NEST Approve for Payment"
                Me.lblIntro.Text = "Select the period which you wish to approve payment."
                Me.lblPaymentSource.Visible = False
                Me.cboPaymentSource.Visible = False

        End Select

        Return blnReturn

    End Function
#End Region
#Region "Inital Setup"
    Private Function Initalize()
        Dim blnReturn As Boolean = True
        Try
            DisplayFormIcon(Me)
            BackgroundWorkerSetup()

        Catch objException As Exception

        End Try
        Return blnReturn
    End Function


#Region "Background Worker"
    ''' <summary>
    ''' Must run only once, because each extra call would attach the handlers again and make every
    ''' worker event fire more than once.
    ''' </summary>
    Private Function BackgroundWorkerSetup()
        bw.WorkerReportsProgress = True
        bw.WorkerSupportsCancellation = True
        bw.WorkerReportsProgress = True
        bw.WorkerSupportsCancellation = True
        AddHandler bw.DoWork, AddressOf bw_Work
        AddHandler bw.ProgressChanged, AddressOf bw_Progress
        AddHandler bw.RunWorkerCompleted, AddressOf bw_Completed

        Return True
    End Function
#End Region



#End Region


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try

            Me.Close()

        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the period list so the periods offered match the newly chosen frequency.
    ''' </summary>
    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        Call PopulatePayPeriods()
    End Sub
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Call Submit()
    End Sub

    ''' <summary>
    ''' Switches the form to the loading view, packs the inputs for the worker, and starts it after
    ''' the authentication panel passes validation. It returns False only when a run is already in
    ''' progress.
    ''' </summary>
    Private Function Submit()
        Dim blnReturn As Boolean = True
        Dim objDesign As New VALDEVEL.Design.clsDesign
        Dim strUsernamePassword As String = ""
        Dim objEncryption As New GalneRen.Generic.clsEncryption
        Try

            pnlCriteria.Visible = False
            btnSubmit.Visible = False
            LoadingPanel.Visible = True


            ' The username and password are combined into one encoded string, so only that value
            ' reaches the worker.
            strUsernamePassword = GalneRen.Generic.clsEncryption.EncodeUsernamePassword(Me.txtUsername.Text, Me.txtPassword.Text)

            ' bw_Work reads this array by position: 0 is the period text, 1 the company key, 2 the
            ' pay frequency value, 3 the payment source value and 4 the encoded credentials. Any
            ' reordering here must be matched there.
            Dim objArgument As Object = {Me.cboPayPeriod.Text, gobjGlobalData.CurrentCompany.PKCompany, Me.cboPayFrequency.SelectedValue, Me.cboPaymentSource.SelectedValue,
                                         strUsernamePassword}

            If objDesign.ValidateControl(Me.pnlAuthentication) Then
                ' RunWorkerAsync throws InvalidOperationException if the worker is already
                ' running, so a second click while busy only returns False.
                If bw.IsBusy <> True Then
                    Me.LoadingPanel.Visible = True
                    Me.LoadingPanel.MessagePanelVisible = True
                    bw.RunWorkerAsync(objArgument)
                Else
                    blnReturn = False
                End If
            End If


        Catch objException As Exception
            gobjMessage.DisplayExceptionError(objException)
        End Try
        Return blnReturn
    End Function

    ''' <summary>
    ''' Runs on a thread-pool thread, so it writes only fields and the message list and never
    ''' touches controls. A False result from a submission call, or any caught exception, sets
    ''' e.Cancel, which bw_Completed reports as a failed submission.
    ''' </summary>
    Private Sub bw_Work(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)


        Dim objWorker As BackgroundWorker = DirectCast(sender, BackgroundWorker)
        Dim intPayYear As Integer
        Dim intPayMonth As Integer
        Dim intPayPeriod As Integer
        Dim intFKBeneficiary As Integer = 0
        Dim intPKPayFrequency As Integer
        Dim strUsernamePassword As String
        Dim objBeneficiary As New clsBeneficiary
        Dim objNestEnrolWorkers As New TelvaLia.NEST.NESTEnrolWorkers.clsNestEnrolWorkers
        Dim objNestUpdateContributions As New TelvaLia.NEST.NestUpdateContributions.clsNestUpdateContributions
        Dim objNestApproveForPayment As New TelvaLia.NEST.NESTApproveForPayment.clsNESTApproveForPayment
        ' Cancellation is checked once, before any work starts. Requests made after this point are
        ' not seen.
        If bw.CancellationPending = True Then
            e.Cancel = True
        Else
            Try
                intPayYear = Convert.ToInt32(e.Argument(0))
                intPayMonth = Convert.ToInt32(e.Argument(1))
                intPayPeriod = Convert.ToInt32(e.Argument(2))
                intPKPayFrequency = Convert.ToInt32(e.Argument(3))


                ' TryCast gives Nothing instead of throwing if element 4 is not a string.
                strUsernamePassword = TryCast(e.Argument(4), String)


                Select Case Me.mlngenumSubmissionType
                    Case GalneRen.Pensions.Enums.NESTSubmissionType.EnrolWorkers
                        mstrCurrentProcess = "Submitting Workers to NEST..."
                        ' ReportProgress passes control to bw_Progress on the UI thread, which
                        ' shows the mstrCurrentProcess value set on the line above.
                        bw.ReportProgress(0)
                        If objNestEnrolWorkers.SubmitEnrolWorkers(intPayYear, intPayMonth, intPayPeriod, strUsernamePassword, False, mlsBLLMessage) = False Then
                            e.Cancel = True
                        End If
                    Case GalneRen.Pensions.Enums.NESTSubmissionType.Contributions
                        mstrCurrentProcess = "Submitting Contributions to NEST..."
                        bw.ReportProgress(0)
                        ' A key of zero or less means no beneficiary was found. In that case the
                        ' run is cancelled with an error message and the contributions call is
                        ' never made.
                        intFKBeneficiary = objBeneficiary.GetBeneficiaryPKByBeneficiaryName("NEST")

                        If intFKBeneficiary > 0 Then
                            If objNestUpdateContributions.SubmitUpdateContributions(intPayYear, intPayMonth, intPayPeriod, intPKPayFrequency, intFKBeneficiary, strUsernamePassword, False, mlsBLLMessage) = False Then
                                e.Cancel = True
                            End If
                        Else
                            e.Cancel = True
                            Me.mlsBLLMessage.Add(New clsBLLMessage("Unable to locate NEST Benificiary", clsEnum.enmMessageType.Error))
                        End If
                    Case GalneRen.Pensions.Enums.NESTSubmissionType.ApprovePayment
                        mstrCurrentProcess = "Approving Payment..."
                        bw.ReportProgress(0)
                        If objNestApproveForPayment.SubmitApproveForPayment(intPayYear, intPayMonth, intPayPeriod, intPKPayFrequency, intFKBeneficiary, strUsernamePassword, mlsBLLMessage) = False Then
                            e.Cancel = True
                        End If

                End Select

            Catch objException As Exception
                ' Exceptions are handled here on the worker thread and reported through e.Cancel
                ' and the message list, so they do not reach RunWorkerCompleted as e.Error.
                e.Cancel = True
                Me.mlsBLLMessage.Add(New clsBLLMessage(objException.Message, clsEnum.enmMessageType.Error))

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the loading panel straight away, so the status text appears while the long
    ''' submission call is still running.
    ''' </summary>
    Private Sub bw_Progress(sender As Object, e As ProgressChangedEventArgs)
        Me.LoadingPanel.Message1 = Me.mstrCurrentProcess

        Me.LoadingPanel.Refresh()

        LoadingPanel.refreshControls()

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the worker finishes. bw_Work catches its own exceptions, so the
    ''' e.Error branch is reached only by exceptions thrown outside its Try, such as in the object
    ''' constructors at its start.
    ''' </summary>
    Private Sub bw_Completed(sender As Object, e As RunWorkerCompletedEventArgs)
        Dim objNestHelper As New TelvaLia.NEST.clsNestHelper.clsMethods
        Dim strResponse As String = ""
        Try
            If e.Cancelled = True Then


                Me.LoadingPanel.processFailed("Submission Failed")

                Me.LoadingPanel.ErrorFormTitle = "Submission Errors"
                Me.LoadingPanel.ErrorList = mlsBLLMessage

            ElseIf e.Error IsNot Nothing Then
                Me.LoadingPanel.processFailed("Submission Failed")
                Me.LoadingPanel.ErrorFormTitle = "Submission Errors"
                ' Builds the message as "message - inner exception". When there is no inner
                ' exception the text after the dash is empty, giving, for example, "Timeout - ".
                mlsBLLMessage.Add(New clsBLLMessage(e.Error.Message.ToString() & " - " & If(e.Error.InnerException Is Nothing, "", e.Error.InnerException.ToString()), clsEnum.enmMessageType.Error))

                Me.LoadingPanel.ErrorList = mlsBLLMessage
            Else
                ' The helper checks whether the service accepted the submission but has not
                ' finished processing it. If so, it fills strResponse, which is shown together
                ' with where to retrieve the pending result later.
                If objNestHelper.IsMessageListPendingResponse(mlsBLLMessage, strResponse) = True Then
                    Me.LoadingPanel.processComplete("Successfully Sent and Awaiting Processing",
                                                    "Go to Auto Enrolment > Retrieve Pending Submissions", strResponse)
                Else
                    Me.LoadingPanel.processComplete("Submission Successful", "", "")
                End If
            End If

        Catch objException As Exception
            gobjMessage.DisplayExceptionError(objException)
        End Try
    End Sub

    ''' <summary>
    ''' Moves from the authentication panel to the criteria panel only after validation passes. The
    ''' credentials stay in the text boxes, where Submit reads them.
    ''' </summary>
    Private Sub btnUseCredentials_Click(sender As Object, e As EventArgs) Handles btnUseCredentials.Click
        Dim objDesign As New VALDEVEL.Design.clsDesign
        If objDesign.ValidateControl(Me.pnlAuthentication) Then
            Me.pnlAuthentication.Visible = False
            Me.pnlCriteria.Visible = True
            Me.btnSubmit.Visible = True

        End If
    End Sub
End Class
