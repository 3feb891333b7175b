' Collects login credentials and a reference, then fetches the current NEST setup on a background
' worker and shows the outcome in a loading panel. Load applies the design and calls Initialise,
' which fills the stored credentials and reference and then attaches the worker handlers. The user
' confirms the credentials to reveal the reference panel. RetrieveSetup then hands the reference
' and the encoded credentials to bw_Work. The worker writes into the shared fields
' mstrCurrentProcess and mlsBLLMessage, and the UI-thread handlers bw_Progress and bw_Completed
' read them.
Imports GalneRen
Public Class frmNESTRetrieveCurrentSetUpDetails
    ''' <summary>
    ''' A single worker serves every retrieval, and its handlers are attached once, in
    ''' BackgroundWorkerSetup.
    ''' </summary>
    Private bw As System.ComponentModel.BackgroundWorker = New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Status text set on the worker thread just before ReportProgress and read back in bw_Progress
    ''' on the UI thread.
    ''' </summary>
    Private mstrCurrentProcess As String = ""
    ''' <summary>
    ''' Messages gathered by the retrieval call and by the worker's catch, then handed to the
    ''' loading panel as its error list or checked for a pending response.
    ''' </summary>
    Private mlsBLLMessage As List(Of VALRAVAN.clsBLLMessage) = New List(Of VALRAVAN.clsBLLMessage)

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDesign As VALDEVEL.Design.clsDesign = New VALDEVEL.Design.clsDesign
        Dim objDirtyHandler As New VALDEVEL.clsDirtyHandler(pnlFooter)

        Try
            'Set the appearance of the form
            objDesign.SetFormDesign(Me)

            'Sets the form icon
            modMain.DisplayFormIcon(Me)

            Initialise()

            'Sets the dirty handler
            objDirtyHandler.SetDirtyHandler(Me)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Always returns True; exceptions are shown rather than rethrown. Hiding the loading panel,
    ''' the reference panel and the retrieve button leaves only the authentication step visible at
    ''' first.
    ''' </summary>
    Private Function Populate()
        Dim blnReturn As Boolean = True
        Try
            Dim strReference As String = ""

            'Set hidden and visible Panels
            LoadingPanel.Visible = False
            pnlEnterReference.Visible = False
            btnRetrieveDetails.Visible = False

            'Populates the user authentication details
            PopulateAuthenticationDetails()

            ' txtReference gets whatever strReference holds once getNESTDetails returns, so it
            ' stays empty if nothing was filled in.
            modMain.getNESTDetails(strReference)
            txtReference.Text = strReference

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
        Return blnReturn
    End Function

    Private Function Initialise()
        Dim blnReturn As Boolean = True
        Try
            'Displays the form icon
            modMain.DisplayFormIcon(Me)

            'Populates the  form
            Populate()

            'Initialise Background Worker
            BackgroundWorkerSetup()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
        Return blnReturn
    End Function

    Private Function BackgroundWorkerSetup()
        'Specifies that the async operation will report progress changes
        bw.WorkerReportsProgress = True
        'Specifies that the async operation supports cancellation
        bw.WorkerSupportsCancellation = True

        bw.WorkerReportsProgress = True
        bw.WorkerSupportsCancellation = True
        ' DoWork runs off the UI thread; ProgressChanged and RunWorkerCompleted are raised back on
        ' the UI thread, which is why only the last two touch controls.
        AddHandler bw.DoWork, AddressOf bw_Work
        AddHandler bw.ProgressChanged, AddressOf bw_Progress
        AddHandler bw.RunWorkerCompleted, AddressOf bw_Completed

        Return True
    End Function

    Private Function PopulateAuthenticationDetails()
        Dim blnReturn As Boolean = True
        Dim objAccount As New VALRAVAN.clsAccount
        Dim dtaAccount As New IXVENOR.Datasets.Extended.dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable

        Try
            ' Only the first matching account row is used; if the lookup returns False, the
            ' username and password boxes are left as they were.
            If objAccount.GetRowsByAccountTypeForCompany(gobjGlobalData.CurrentCompany.PKCompany, GalneRen.Payroll.Enums.AccountType.NEST, dtaAccount) = True Then
                Dim drwAccounts As IXVENOR.Datasets.Extended.dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyRow = dtaAccount.Rows(0)

                txtUsername.Text = drwAccounts.strUsername
                txtPassword.Text = drwAccounts.strPassword
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
        Return blnReturn
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnRetrieveDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetrieveDetails.Click
        RetrieveSetup()
    End Sub

    Private Function RetrieveSetup()
        Dim blnReturn As Boolean = True
        Dim objEncryption As New GalneRen.Generic.clsEncryption

        Try
            Dim objDesign As VALDEVEL.Design.clsDesign = New VALDEVEL.Design.clsDesign

            ' And, unlike AndAlso, evaluates both validations, so each panel gets its own
            ' validation pass even when the first fails.
            If objDesign.ValidateControl(pnlAuthentication) And objDesign.ValidateControl(pnlEnterReference) Then
                ' Starting a busy BackgroundWorker again would throw, so a second click during a
                ' run does nothing.
                If Not bw.IsBusy Then
                    LoadingPanel.Visible = True
                    LoadingPanel.MessagePanelVisible = True

                    pnlAuthentication.Visible = False
                    pnlEnterReference.Visible = False

                    Dim strAuthentication As String = GalneRen.Generic.clsEncryption.EncodeUsernamePassword(txtUsername.Text, txtPassword.Text)

                    ' Index 0 holds the reference and index 1 the encoded credentials; bw_Work
                    ' reads them in this same order.
                    Dim args(1) As Object
                    args(0) = txtReference.Text
                    args(1) = strAuthentication

                    bw.RunWorkerAsync(args)
                End If
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnReturn
    End Function

    Private Sub btnUseCredentials_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUseCredentials.Click
        Dim objDesign As New VALDEVEL.Design.clsDesign

        ' Only the credentials are checked here; the reference is validated later, in
        ' RetrieveSetup.
        If objDesign.ValidateControl(pnlAuthentication) Then
            pnlAuthentication.Visible = False
            btnRetrieveDetails.Visible = True
            pnlEnterReference.Visible = True
        End If
    End Sub

    Private Sub bw_Work(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim objWorker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        Dim objNESTRetrieveCurrentSetupDetails As New TelvaLia.NEST.NestRetrieveCurrentSetupDetails.clsNestRetrieveCurrentSetupDetails
        Dim strAuthentication As String = ""
        Dim strReference As String

        If bw.CancellationPending Then
            e.Cancel = True
        Else
            Try
                ' e.Argument is typed Object and indexed late-bound; TryCast yields Nothing if an
                ' element is not a String.
                strReference = TryCast(e.Argument(0), String)
                strAuthentication = TryCast(e.Argument(1), String)

                mstrCurrentProcess = "Retrieving Scheme from NEST..."
                ' The percentage is ignored; the call only prompts bw_Progress to show
                ' mstrCurrentProcess.
                bw.ReportProgress(0)

                ' A False result sets e.Cancel, so bw_Completed takes the failure branch and shows
                ' the messages the call added to mlsBLLMessage.
                If objNESTRetrieveCurrentSetupDetails.RetrieveCurrentSetupDetails(strAuthentication, strReference, gobjGlobalData.CurrentCompany.PKCompany, True, False, mlsBLLMessage) = False Then
                    e.Cancel = True
                End If

            Catch ex As Exception
                ' Exceptions inside the Try become an error message plus a cancel, so they reach
                ' bw_Completed as Cancelled rather than as e.Error.
                mlsBLLMessage.Add(New VALRAVAN.clsBLLMessage(ex.Message, VALRAVAN.clsEnum.enmMessageType.Error))
                e.Cancel = True
            End Try
        End If
    End Sub

    Private Sub bw_Progress(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        LoadingPanel.Message1 = mstrCurrentProcess
        LoadingPanel.Refresh()
        LoadingPanel.refreshControls()
    End Sub

    Private Sub bw_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim objMessageHelper As New TelvaLia.NEST.clsNestHelper.clsMethods
        Dim strNESTReference As String = ""

        Try
            If e.Cancelled Then
                LoadingPanel.processFailed("Submission Failed")
                LoadingPanel.ErrorList = mlsBLLMessage
            Else
                ' e.Error is set only by exceptions escaping bw_Work, for example from
                ' constructing the retrieval object before the Try.
                If Not e.Error Is Nothing Then
                    LoadingPanel.processFailed("Submission Failed")
                    mlsBLLMessage.Add(New VALRAVAN.clsBLLMessage(e.Error.Message.ToString & If(e.Error.InnerException IsNot Nothing, " - " & e.Error.InnerException.ToString, ""), VALRAVAN.clsEnum.enmMessageType.Error))
                    LoadingPanel.ErrorList = mlsBLLMessage
                Else
                    ' When the message list marks a pending response, strNESTReference is the
                    ' reference handed to the loading panel alongside the follow-up hint.
                    If objMessageHelper.IsMessageListPendingResponse(mlsBLLMessage, strNESTReference) Then
                        LoadingPanel.processComplete("Successfully Sent and Awaiting Processing", "Go to Auto Enrolment > Retrieve Pending Submissions", strNESTReference)
                    Else
                        LoadingPanel.processComplete("NEST Setup Successfully Retrieved", "", "")
                    End If
                End If
            End If

            ' Runs after every outcome. The authentication and reference panels also stay hidden,
            ' so this form offers no second attempt.
            btnRetrieveDetails.Visible = False

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub
End Class
