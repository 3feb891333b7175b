' Fetches NEST opt-out notices for the current company on a background thread and reports the
' outcome in a loading panel. On load it fills the username and password from the company's stored
' NEST login, hides the loading panel and attaches the worker handlers. The retrieve button
' validates the credentials, encodes them into a payload and starts the worker. The worker looks
' up the company's NEST pension fund and calls the retrieval service; the completion handler then
' picks the result to show. The worker and the UI-thread handlers share the progress text and the
' message list.
Imports GALNETEC.modDeclarations
Imports VALRAVAN
Imports System.ComponentModel
Imports GALNETEC.clsMultiThread
Imports IXVENOR.Datasets.Standard
Imports IXVENOR.Datasets.Extended
Imports VALDEVEL.Design

Public Class frmNESTRetrieveOptOuts
#Region "Class Level Variables"

    ''' <summary>
    ''' One worker is reused for every click; the IsBusy check in the button handler keeps a second
    ''' run from starting while one is still going.
    ''' </summary>
    Private bw As New BackgroundWorker
    ''' <summary>
    ''' Set on the worker thread just before ReportProgress, then read by bw_Progress on the UI
    ''' thread to label the loading panel.
    ''' </summary>
    Private mstrCurrentProcess As String = ""
    ''' <summary>
    ''' Filled by bw_Work and by the retrieval call with failure and status messages, then read by
    ''' bw_Completed to choose the outcome and fill the panel's error list.
    ''' </summary>
    Private mlsBLLMessage As New List(Of clsBLLMessage)
#End Region


#Region "Form"

    ''' <summary>
    ''' Exceptions from any step are shown to the user and do not stop the form from opening.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objDesign As New clsDesign
        Dim objDirtyHandler As New VALDEVEL.clsDirtyHandler(pnlFooter)

        Try
            objDesign.SetFormDesign(Me)
            DisplayFormIcon(Me)

            Call Initialise()

            objDirtyHandler.SetDirtyHandler(Me)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub


    ''' <summary>
    ''' Handlers are attached here, once per form load, so the retrieve button can start the worker
    ''' only after this has run. It returns True even when a step throws, because the Catch leaves
    ''' blnSuccess unchanged.
    ''' </summary>
    Private Function Initialise()

        Dim blnSuccess As Boolean = True

        Try

            DisplayFormIcon(Me)


            Populate()

            EnableControls()

            Call BackgroundWorkerSetup()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnSuccess

    End Function

#End Region

#Region "BackgroundWorker"
    ''' <summary>
    ''' bw_Work depends on progress reporting for its ReportProgress(0) call. Running this setup a
    ''' second time would attach each handler twice.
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
#Region "Populate"

    ''' <summary>
    ''' Only the authentication details are loaded. The result is always True, because failures are
    ''' shown and caught inside.
    ''' </summary>
    Private Function Populate() As Boolean

        Dim blnSuccess As Boolean = True

        Dim dr As dstPensionFund.tblPensionFundRow
        Dim objPensionFund As New clsPensionFund()

        Dim dt As New dstPensionFund.tblPensionFundDataTable()

        Try

            PopulateAuthenticationDetails()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnSuccess

    End Function

    Private Function PopulateAuthenticationDetails()

        Dim blnSuccess As Boolean = True
        Dim dr As dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyRow
        Dim objAccount As New clsAccount()

        Dim dt As New dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable()

        Try


            ' Only the first returned row is used. When the lookup returns False, both fields keep
            ' their current text and the user must type the credentials.
            If objAccount.GetRowsByAccountTypeForCompany(gobjGlobalData.CurrentCompany.PKCompany, GalneRen.Payroll.Enums.AccountType.NEST, dt) = True Then
                dr = dt.Rows(0)

                Me.txtUsername.Text = dr.strUsername
                Me.txtPassword.Text = dr.strPassword
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnSuccess

    End Function
#End Region

#Region "Enable Controls"

    ''' <summary>
    ''' Hiding the loading panel leaves the credentials panel usable until a run starts.
    ''' </summary>
    Private Function EnableControls() As Boolean

        Dim blnSuccess, blnConfirmed As Boolean

        Try

            Me.LoadingPanel.Visible = False

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

#End Region

#Region "Buttons"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnRetrieveOptouts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetrieveOptouts.Click

        Dim objDesign As New clsDesign()
        Dim objEncryption As New GalneRen.Generic.clsEncryption()

        Try

            ' The run starts only when the authentication panel passes validation and no run is in
            ' progress; otherwise the click does nothing.
            If objDesign.ValidateControl(Me.pnlAuthentication) = True Then
                If bw.IsBusy <> True Then


                    LoadingPanel.Visible = True
                    LoadingPanel.MessagePanelVisible = True

                    ' This form never shows the button or the credentials panel again, so they
                    ' stay hidden after the run ends.
                    btnRetrieveOptouts.Visible = False
                    pnlAuthentication.Visible = False

                    Dim strPayload As String
                    ' Only this encoded string goes to the worker, so the worker thread never
                    ' reads the text boxes.
                    strPayload = GalneRen.Generic.clsEncryption.EncodeUsernamePassword(txtUsername.Text, txtPassword.Text)

                    ' Wrapped in a one-element array, which bw_Work unpacks with e.Argument(0).
                    Dim args(0) As Object
                    args(0) = strPayload
                    bw.RunWorkerAsync(args)

                End If
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Runs on the worker thread. Each handled failure sets e.Cancel and, where it knows the
    ''' reason, adds a Critical message, so bw_Completed sees the run as cancelled instead of
    ''' faulted.
    ''' </summary>
    Private Sub bw_Work(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        Dim objRetrieveoptouts As New TelvaLia.NEST.NESTRetrieveOptOuts.clsRetrieveOptOuts()
        Dim strPayload As String = ""
        Dim strSchemeRef As String
        Dim objPF As New clsPensionFund()
        Dim objPFDT As New dstPensionFund.tblPensionFundDataTable()
        Dim dr As dstPensionFund.tblPensionFundRow
        ' Cancellation is checked once, before any lookup begins.
        If bw.CancellationPending = True Then
            e.Cancel = True
        Else
            Try


                strPayload = TryCast(e.Argument(0), String)

                mstrCurrentProcess = "Retrieving Opt-Out Notices from NEST..."
                bw.ReportProgress(0)


                ' The fund is matched by the beneficiary type description "Nest", and only the
                ' first matching row is used.
                If objPF.GetPensionFundByBeneficiaryTypeDescriptionAndCompany("Nest", gobjGlobalData.CurrentCompany.PKCompany, objPFDT) = True Then

                    dr = objPFDT.Rows(0)

                    If dr.strSchemeRef <> "" Then

                        ' Both date arguments are the default column value. The shared message
                        ' list is passed in, so messages the service adds reach bw_Completed, and
                        ' a False return marks the run as failed.
                        If objRetrieveoptouts.RetrieveOptOuts(strPayload, GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, gobjGlobalData.CurrentCompany.PKCompany, True, False, mlsBLLMessage) = False Then
                            e.Cancel = True
                        End If
                    Else
                        e.Cancel = True
                        mlsBLLMessage.Add(New clsBLLMessage("NEST scheme reference not specified", clsEnum.enmMessageType.Critical))
                    End If


                Else
                    e.Cancel = True
                    mlsBLLMessage.Add(New clsBLLMessage("Unable to locate a NEST Pension", clsEnum.enmMessageType.Critical))
                End If
            Catch ex As Exception
                ' An exception handled here marks the run as failed; bw_Completed shows its
                ' message on the UI thread with the other collected messages.
                e.Cancel = True
                mlsBLLMessage.Add(New clsBLLMessage(ex.Message, clsEnum.enmMessageType.Critical))
            End Try

        End If

    End Sub

    ''' <summary>
    ''' The progress percentage is ignored. The panel shows whatever text mstrCurrentProcess last
    ''' held.
    ''' </summary>
    Private Sub bw_Progress(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        LoadingPanel.Message1 = mstrCurrentProcess
        LoadingPanel.Refresh()
        LoadingPanel.refreshControls()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: a cancelled run first, then an unhandled error, and only then
    ''' the success messages.
    ''' </summary>
    Private Sub bw_Completed(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim objNESTHelperMethods As New TelvaLia.NEST.clsNestHelper.clsMethods()
        Dim strError As String = ""

        Try
            If e.Cancelled Then
                LoadingPanel.processFailed("Submission Failed")
                LoadingPanel.ErrorList = mlsBLLMessage


            ElseIf Not (e.Error Is Nothing) Then
                LoadingPanel.processFailed("Submission Failed")

                Dim strInnerError As String = ""
                If e.Error.InnerException IsNot Nothing Then
                    strInnerError = e.Error.InnerException.ToString
                End If

                ' The text joins the outer message and the full inner exception text with " - ".
                ' With no inner exception, it ends in " - ".
                mlsBLLMessage.Add(New clsBLLMessage(e.Error.Message.ToString() + " - " + strInnerError, clsEnum.enmMessageType.Critical))
                LoadingPanel.ErrorList = mlsBLLMessage

            Else
                ' On success, the collected messages decide the text. An empty opt-out result
                ' shows the helper's returned text, a pending response points the user to Retrieve
                ' Pending Submissions, and any other result is reported as retrieved.
                If objNESTHelperMethods.IsOptOutEmpty(mlsBLLMessage, strError) = True Then
                    LoadingPanel.processComplete(strError, "", "")

                ElseIf objNESTHelperMethods.IsMessageListPendingResponse(mlsBLLMessage, strError) = True Then
                    LoadingPanel.processComplete("Successfully Sent and Awaiting Processing", "Go to Auto Enrolment > Retrieve Pending Submissions", strError)
                Else
                    LoadingPanel.processComplete("Opt Out Notices Successfully Retrieved", "", "")
                End If
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

End Class
