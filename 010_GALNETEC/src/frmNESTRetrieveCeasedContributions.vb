' Lets the user pull ceased-contribution notices for the current company's NEST pension scheme. On
' load the form is styled, the username and password boxes are filled from the company's stored
' NEST account login, the loading panel is hidden and a BackgroundWorker's three events are wired.
' The retrieve button checks the authentication panel, encodes the credentials and starts the
' worker. The worker finds the company's Nest pension fund, checks its scheme reference and runs
' the retrieval, collecting messages in a list shared with the completion handler. Progress and
' completion handlers read that shared state to update the loading panel.
Option Explicit On

Imports IXVENOR
Imports IXVENOR.Datasets.Standard
Imports IXVENOR.Datasets.Extended
Imports VALRAVAN
Imports TelreNia
Imports VALDEVEL.Design
Imports VALDEVEL
Imports TelvaLia
Imports TelvaLia.NEST
Imports TelvaLia.NEST.NESTRetrieveFiles
Imports TelvaLia.Constants
Imports TelvaLia.NEST.NESTSubmitNominations
Imports TelvaLia.NEST.NESTRetrieveMemberNotifiedStoppedContributions
Imports TelvaLia.NEST.clsNestHelper
Imports System.ComponentModel

Public Class frmNESTRetrieveCeasedContributions

#Region "Fields"

    ''' <summary>
    ''' Single worker reused for every run; its handlers are attached once in BackgroundWorkerSetup,
    ''' and the IsBusy check in the retrieve button stops a second run starting while one is active.
    ''' </summary>
    Private bw As New BackgroundWorker
    ''' <summary>
    ''' Written by bw_Work just before ReportProgress and read by bw_Progress, so the text must be
    ''' set before progress is reported.
    ''' </summary>
    Private mstrCurrentProcess As String = ""

    ''' <summary>
    ''' Filled by the retrieval call and the failure branches of bw_Work, then handed to the loading
    ''' panel in bw_Completed; it is only ever added to, so messages from earlier runs of the same
    ''' form stay in it.
    ''' </summary>
    Private mlsBLLMessage As New List(Of clsBLLMessage)

#End Region 'Fields

#Region "Methods"


    '   Purpose :   Form Load Event - Setup Background Workers - Populate

    '   Inputs  :   sender      -   Object
    '               e           -   Event Arguments
    '   Returns :   Nothing
    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objDesign As New clsDesign
        Dim objDirty As New clsDirtyHandler(pnlFooter)

        Try
            Call objDesign.SetFormDesign(Me)

            Call DisplayFormIcon(Me)

            ' Initialise fills the credentials, hides the loading panel and wires the worker, so
            ' it must run before the user can press retrieve.
            Call Initialise()

            Call objDirty.SetDirtyHandler(Me)

        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub


    '   Purpose :   Setup Screen Controls

    '   Inputs  :   Nothing
    '   Returns :   Boolean
    Private Function Initialise() As Object
        ' Never set to False, so callers always get True; failures are shown to the user through
        ' the exception handler instead.
        Dim blnSuccess As Boolean = True

        Try
            Call DisplayFormIcon(Me)
            Call Populate()
            Call EnableControls()
            ' Must run only once per form, since each AddHandler call adds another subscription
            ' and a repeat would make every worker event fire twice.
            Call BackgroundWorkerSetup()

        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnSuccess
    End Function

    '   Purpose :   Sets up the background worker to accept tasks

    '   Inputs  :   Nothing
    '   Returns :   Object
    Private Function BackgroundWorkerSetup() As Object
        ' Progress reporting must be on or bw.ReportProgress in bw_Work throws
        ' InvalidOperationException.
        bw.WorkerReportsProgress = True
        bw.WorkerSupportsCancellation = True
        bw.WorkerReportsProgress = True
        bw.WorkerSupportsCancellation = True

        AddHandler bw.DoWork, AddressOf bw_Work
        AddHandler bw.ProgressChanged, AddressOf bw_Progress
        AddHandler bw.RunWorkerCompleted, AddressOf bw_Completed

        Return True
    End Function

    '   Purpose :   Populate the form with business data

    '   Inputs  :   Nothing
    '   Returns :   Boolean
    Private Function Populate() As Boolean
        Dim blnSuccess As Boolean = True

        ' == Create Local Variable == '
        Dim objPensionFund As New clsPensionFund
        Dim dtbPensionFund As New dstPensionFund.tblPensionFundDataTable
        Dim drowPensionFund As dstPensionFund.tblPensionFundRow

        Try

            ' Only the stored NEST credentials are loaded here; the pension fund itself is looked
            ' up later inside the worker.
            Call PopulateAuthenticationDetails()

        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnSuccess
    End Function

    '   Purpose :   Populate the authentication details

    '   Inputs  :   Nothing
    '   Returns :   Boolean
    Private Function PopulateAuthenticationDetails()

        Dim blnSuccess As Boolean = True
        Dim objAccount As New clsAccount
        Dim dtbAccountLoginByAccountTypeForCompany As New dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable
        Dim drowAccountLoginByAccountTypeForCompany As dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyRow


        ' The first row for the company's NEST account type is used; if the lookup returns False
        ' the boxes stay empty, and any exception, such as Rows(0) on an empty table, is shown by
        ' the handler.
        Try

            ' == Retrieve The Account Details For This Company == '
            If objAccount.GetRowsByAccountTypeForCompany(gobjGlobalData.CurrentCompany.PKCompany, GalneRen.Payroll.Enums.AccountType.NEST, dtbAccountLoginByAccountTypeForCompany) = True Then

                ' == Fill Local Variable == '
                drowAccountLoginByAccountTypeForCompany = dtbAccountLoginByAccountTypeForCompany.Rows(0)

                ' == Populate the screen == '
                Me.txtUsername.Text = drowAccountLoginByAccountTypeForCompany.strUsername
                Me.txtPassword.Text = drowAccountLoginByAccountTypeForCompany.strPassword

            End If

        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnSuccess
    End Function

    '   Purpose :   Enable screen constrols based on conditions

    '   Inputs  :   Nothing
    '   Returns :   Boolean
    Private Function EnableControls() As Boolean
        Dim blnSuccess As Boolean = True

        Try
            ' The loading panel stays hidden until a retrieval is started from the button.
            Me.LoadingPanel.Visible = False
        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

    '   Purpose :   Close Button Click Event

    '   Inputs  :   sender      -   Object
    '               e           -   Event Arguments
    '   Returns :   Nothing
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call Close()
    End Sub

    '   Purpose :   Retrieve Ceased Members Button Click Event

    '   Inputs  :   sender      -   Object
    '               e           -   Event Arguments
    '   Returns :   Nothing
    Private Sub btnRetrieveCeasedMembers_Click(sender As Object, e As EventArgs) Handles btnRetrieveCeasedMembers.Click
        Dim objDesign As New clsDesign
        Dim objEnc As New GalneRen.Generic.clsEncryption

        Try
            ' Validation of the authentication panel comes first, so empty credentials never start
            ' the worker.
            If objDesign.ValidateControl(pnlAuthentication) Then
                If Not bw.IsBusy Then
                    Me.LoadingPanel.Visible = True
                    Me.LoadingPanel.MessagePanelVisible = True
                    btnRetrieveCeasedMembers.Visible = False
                    pnlAuthentication.Visible = False
                    ' Credentials are encoded on the form's thread and passed as a one-element
                    ' array, which bw_Work reads back as element 0.
                    Dim strUsernamePassword As String = GalneRen.Generic.clsEncryption.EncodeUsernamePassword(txtUsername.Text, txtPassword.Text)
                    bw.RunWorkerAsync(New Object() {strUsernamePassword})
                End If
            End If
        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    '   Purpose :   Background Worker Work - Retrieve ceased contributions from NEST
    '   Inputs  :   sender      - Object
    '               e           - DoWorkEventArgs
    '   Returns :   Nothing
    Private Sub bw_Work(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        Dim objNESTRetrieveCeasedContributions As New TelvaLia.NEST.NESTRetrieveMemberNotifiedStoppedContributions.NESTRetrieveMemberNotifiedStoppedContributions
        Dim strEncryptedUsernamePassword As String = ""

        Dim objPensionFund As New clsPensionFund
        Dim dtbPensionFund As New dstPensionFund.tblPensionFundDataTable
        Dim drowPensionFund As dstPensionFund.tblPensionFundRow


        ' Cancellation is checked only once, before any work starts.
        If bw.CancellationPending = True Then
            e.Cancel = True
        Else
            Try
                strEncryptedUsernamePassword = TryCast(e.Argument(0), String)

                mstrCurrentProcess = "Retrieving Ceased Notices from NEST..."
                bw.ReportProgress(0)

                ' The fund is found by the description "Nest" and the current company key, and
                ' only its first row is used.
                If objPensionFund.GetPensionFundByBeneficiaryTypeDescriptionAndCompany("Nest", gobjGlobalData.CurrentCompany.PKCompany, dtbPensionFund) = True Then
                    drowPensionFund = dtbPensionFund.Rows(0)

                    If drowPensionFund.strSchemeRef <> "" Then

                        ' Both date arguments are the default date constant; messages from the
                        ' retrieval go straight into the shared list, and a False result sets
                        ' e.Cancel, which bw_Completed treats as failure.
                        If objNESTRetrieveCeasedContributions.RetrieveStoppedContributions(strEncryptedUsernamePassword, GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, gobjGlobalData.CurrentCompany.PKCompany, True, False, mlsBLLMessage) = False Then
                            e.Cancel = True
                        End If

                    Else

                        ' e.Cancel is used as a failure flag here: bw_Completed shows "Submission
                        ' Failed" along with the message list.
                        e.Cancel = True
                        mlsBLLMessage.Add(New clsBLLMessage("NEST scheme reference not specified", VALRAVAN.clsEnum.enmMessageType.Information))

                    End If

                Else

                    e.Cancel = True
                    mlsBLLMessage.Add(New clsBLLMessage("Unable to locate a NEST Pension", VALRAVAN.clsEnum.enmMessageType.Information))

                End If


            Catch ex As Exception
                ' Exceptions inside this Try become a message plus cancellation, so the e.Error
                ' branch of bw_Completed sees only exceptions raised before the Try, such as the
                ' CType of sender.
                e.Cancel = True
                mlsBLLMessage.Add(New clsBLLMessage(ex.Message, VALRAVAN.clsEnum.enmMessageType.Information))
            End Try

        End If

    End Sub

    '   Purpose :   Background Worker Progress Changed - Display current progress
    '   Inputs  :   sender      - Object
    '               e           - ProgressChangedEventArgs
    '   Returns :   Nothing
    Private Sub bw_Progress(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        ' Runs on the form's thread, so the panel can be updated directly with the text set by
        ' bw_Work.
        Me.LoadingPanel.Message1 = mstrCurrentProcess
        Me.LoadingPanel.Refresh()
        Me.LoadingPanel.refreshControls()
    End Sub

    '   Purpose :   Background Worker Completed Event - Display final process message
    '   Inputs  :   sender      - Object
    '               e           - RunWorkerCompletedEventArgs
    '   Returns :   Nothing
    Private Sub bw_Completed(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim objMethods As New TelvaLia.NEST.clsNestHelper.clsMethods
        Dim strCorexAdded As String = ""

        Try
            ' Cancelled is tested before Error, so a run that both cancelled and failed is
            ' reported through the message list alone.
            If e.Cancelled = True Then
                ' The retrieval did not complete
                Me.LoadingPanel.processFailed("Submission Failed")
                Me.LoadingPanel.ErrorList = mlsBLLMessage

            ElseIf e.Error IsNot Nothing Then
                ' There was an error during the operation.
                Me.LoadingPanel.processFailed("Submission Failed")
                ' For example, an error "Timeout" with no inner exception becomes "Timeout - "
                ' with nothing after the dash.
                mlsBLLMessage.Add(New clsBLLMessage(e.Error.Message.ToString + " - " + If(e.Error.InnerException Is Nothing, "", e.Error.InnerException.ToString), VALRAVAN.clsEnum.enmMessageType.Information))
                Me.LoadingPanel.ErrorList = mlsBLLMessage
            Else

                ' Success cases are checked in order: an empty ceased-contributions result first,
                ' then a response still pending, otherwise a plain success; strCorexAdded is
                ' passed to each check and then shown in the panel.
                If objMethods.IsCeasedContributionsEmpty(mlsBLLMessage, strCorexAdded) = True Then
                    Me.LoadingPanel.processComplete(strCorexAdded, "", "")
                ElseIf objMethods.IsMessageListPendingResponse(mlsBLLMessage, strCorexAdded) = True Then
                    Me.LoadingPanel.processComplete("Successfully Sent and Awaiting Processing", "Go to Auto Enrolment > Retrieve Pending Submissions", strCorexAdded)
                Else
                    Me.LoadingPanel.processComplete("Ceased Notices Successfully Retrieved", "", "")
                End If


            End If
        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub


#End Region 'Methods

End Class
