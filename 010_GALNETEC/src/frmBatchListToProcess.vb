' Shows the batches available to process, lets the user pick some and hands the picked batches to
' the bulk-process form. On load the form is styled and given its icon, the list is filled through
' a list-box helper, and a lock check follows. That check first looks for batches locked by the
' current user. Only when there are none and the list is empty does it look for locks held by
' other users. The SearchAllCompaniesForEmployee setting decides, in several places, whether
' lookups and the header are tied to the current company.
Imports IXVENOR.Datasets.Standard
Imports VALRAVAN
Imports IXVENOR.Datasets.Extended


Public Class frmBatchListToProcess

#Region "Class Variables"

    ''' <summary>
    ''' Backing field for Populated; it is false until Initialise has returned during Load, and
    ''' EnableButtons does nothing while it is false.
    ''' </summary>
    Private mblnPopulated As Boolean

#End Region

#Region "Properties"

    ''' <summary>
    ''' Indicates whether the form has been populated yet
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Populated() As Boolean
        Get
            Return mblnPopulated
        End Get
        Set(ByVal value As Boolean)
            mblnPopulated = value
        End Set
    End Property

#End Region

#Region "Form Related Methods"

    ''' <summary>
    ''' Populated is cleared around Initialise so that list events raised while the list is being
    ''' filled do not run EnableButtons. If Initialise throws, Populated stays false and the error
    ''' is shown here rather than propagated. Initialise repeats SetFormDesign and DisplayFormIcon,
    ''' so both run twice on load.
    ''' </summary>
    Private Sub frmBatchListToProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDesign As New VALDEVEL.Design.clsDesign
        Try

            objDesign.SetFormDesign(Me)

            'Icon
            Call Me.DisplayFormIcon(Me)

            Me.Populated = False
            Call Initialise()
            Me.Populated = True

        Catch exError As Exception
            gobjMessage.DisplayExceptionError(exError)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the icon from the current variant type; a variant not listed keeps the form's existing
    ''' icon. The first case loads an .ico file from the application directory, so it throws if that
    ''' file is absent. The result is True in every case.
    ''' </summary>
    Public Function DisplayFormIcon(ByRef rfrmCurrent As Form) As Boolean
        Select Case gobjGlobalData.CurrentVariant.VariantType
            Case qgVariant.qgTALMEVIK
                rfrmCurrent.Icon = New Icon(My.Application.Info.DirectoryPath & "\TALMEVIK.ico")
            Case qgVariant.qgDD
                rfrmCurrent.Icon = frmSplashDD.Icon
            Case qgVariant.qgGALRALIA
                rfrmCurrent.Icon = frmSplashMamut.Icon
            Case qgVariant.qgPASTEL
                rfrmCurrent.Icon = frmSplashPastel.Icon
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The result is always True; failures surface only as rethrown exceptions, which the Load
    ''' handler catches and displays.
    ''' </summary>
    Private Function Initialise() As Boolean
        Dim blnRetVal As Boolean = True
        Dim objDesign As New VALDEVEL.Design.clsDesign
        Try

            objDesign.SetFormDesign(Me)

            'Icon
            Call Me.DisplayFormIcon(Me)

            'Main
            PopulateForm()


            'If not searching all companies then company name needs including
            If gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee = False Then
                ' The company name is appended only when lookups are restricted to the current
                ' company, matching the filtering used for the list and the lock checks.
                lblHeaderTitle.Text = "List of Batches to Process " & gobjGlobalData.CurrentCompany.CompanyName
            End If

        Catch ex As Exception
            Throw
        End Try
        Return blnRetVal
    End Function

    Private Sub lstBatchList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBatchList.SelectedIndexChanged
        Try
            Call EnableButtons()
        Catch exError As Exception
            gobjMessage.DisplayExceptionError(exError)
        End Try
    End Sub

    ''' <summary>
    ''' btnAction is enabled exactly when at least one list item is selected. It is called from the
    ''' selection, key, mouse and select/deselect handlers, so the button follows the selection
    ''' however it changes.
    ''' </summary>
    Private Sub EnableButtons()
        If Me.Populated = False Then
            Exit Sub
        End If

        Try
            If lstBatchList.SelectedIndices.Count = 0 Then
                btnAction.Enabled = False
            Else
                btnAction.Enabled = True
            End If

        Catch exError As Exception
            gobjMessage.DisplayExceptionError(exError)
        End Try

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim objListBox As New VALDEVEL.clsListBox
        Try

            objListBox.lstControl = Me.lstBatchList
            ' The helper is passed to its own SetSelection together with the wanted state.
            ' EnableButtons is then called explicitly so the button reflects the new selection
            ' straight away.
            objListBox.SetSelection(objListBox, True)
            Call EnableButtons()

        Catch exError As Exception
            gobjMessage.DisplayExceptionError(exError)
        End Try

    End Sub

    Private Sub btnDeselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        Dim objListBox As New VALDEVEL.clsListBox
        Try

            objListBox.lstControl = Me.lstBatchList
            objListBox.SetSelection(objListBox, False)
            Call EnableButtons()

        Catch exError As Exception
            gobjMessage.DisplayExceptionError(exError)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try

            Call Me.Close()

        Catch exError As Exception
            gobjMessage.DisplayExceptionError(exError)
        End Try

    End Sub

    ''' <summary>
    ''' The order matters: SetWarningForLockedRecords reads lstBatchList.Items.Count to decide
    ''' whether to check other users' locks, so the list must be filled first.
    ''' </summary>
    Private Sub PopulateForm()
        Try
            AdjustFormControls(Me)
            PopulateBatchesListbox()

            SetWarningForLockedRecords()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub PopulateBatchesListbox()
        Dim objListBox As New VALDEVEL.clsListBox
        Try
            objListBox.lstControl = lstBatchList
            ' The helper receives both the search-all flag and the current company key. Any
            ' filtering by company is done inside PopulateBatchList.
            objListBox.PopulateBatchList(objListBox, gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee, gobjGlobalData.CurrentCompany.PKCompany)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a batch-number list in which every entry ends with ", ". For example, locked batches
    ''' 12 and 15 give "12, 15, ". Any hit shows the current user's lock label and the Clear Locks
    ''' button. The other-users check runs only when there are no such hits and the list is empty.
    ''' </summary>
    Private Sub SetWarningForLockedRecords()

        Dim objBatchProcessingBLL As New clsBatchProcessing
        Dim dttLockedBatches As New dstBatchProcessing.tblBatchProcessingDataTable
        Dim strWarningString As String = ""

        Try

            If gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee Then
                If objBatchProcessingBLL.GetBatchProcessingLockedByFKUser(gobjGlobalData.CurrentUser.PKUser, dttLockedBatches) Then
                    For Each rowBatch As dstBatchProcessing.tblBatchProcessingRow In dttLockedBatches
                        strWarningString = strWarningString & rowBatch.lngBatchNumber & ", "
                    Next
                End If
            Else
                If objBatchProcessingBLL.GetBatchProcessingLockedByFKUserAndFKCompany(gobjGlobalData.CurrentUser.PKUser, gobjGlobalData.CurrentCompany.PKCompany, dttLockedBatches) Then
                    For Each rowBatch As dstBatchProcessing.tblBatchProcessingRow In dttLockedBatches
                        strWarningString = strWarningString & rowBatch.lngBatchNumber & ", "
                    Next
                End If
            End If

            If strWarningString.Length > 0 Then
                SetControlsForLockedByCurrentUser(strWarningString)
            ElseIf lstBatchList.Items.Count = 0 Then
                'List box is empty, so check if there are batches locked by other users
                SetWarningForLockedRecordsByOtherUsers()
            End If
        Catch ex As Exception
            Throw
        Finally
            ' Runs whether the lookup succeeded or threw, so the data table is always disposed.
            dttLockedBatches.Dispose()
            dttLockedBatches = Nothing
        End Try

    End Sub

    Private Sub SetControlsForLockedByCurrentUser(ByVal vstrBatchList As String)
        Try
            ' Removes the trailing ", ", so "12, 15, " becomes "12, 15". This needs at least two
            ' characters, which holds because the only caller passes a non-empty string built from
            ' ", "-terminated entries.
            vstrBatchList = vstrBatchList.Substring(0, vstrBatchList.Length - 2)
            lblLockedRecords.Text = "The following batches are locked by " & gobjGlobalData.CurrentUser.UserName & " : " & vstrBatchList
            lblLockedRecords.Visible = True
            btnClearLocks.Visible = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' An empty string changes nothing, so the other-user lock message and the empty-list panel
    ''' stay hidden when no locks were found. When they are shown, btnAction is disabled as well.
    ''' </summary>
    Private Sub SetControlsForLockedByOtherUsers(ByVal vstrBatchList As String)
        Try
            If vstrBatchList.Length > 0 Then

                lblListOfLockedBatches.Text = vstrBatchList

                lblLockedMessage.Visible = True
                lblListOfLockedBatches.Visible = True

                pnlNoDatagridRows.Visible = True
                btnAction.Enabled = False
            End If
        Catch exError As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each lock found becomes one line of the form "user - batch" ending in a newline. Both result
    ''' tables are created, although only the one matching the search-all setting is filled, and
    ''' both are disposed in Finally.
    ''' </summary>
    Private Sub SetWarningForLockedRecordsByOtherUsers()

        Dim objBatchProcessingBLL As New clsBatchProcessing
        Dim dttBatchProcessingByFKUser As New dstxSelectBatchProcessingUserByenmBatchStatus.spxSelectBatchProcessingUserByenmBatchStatusDataTable
        Dim dttBatchProcessingByFKCompany As New dstxSelectBatchProcessingByFKCompanyAndenmBatchStatus.spxSelectBatchProcessingByFKCompanyAndenmBatchStatusDataTable
        Dim strWarningString As String = ""

        Try
            If gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee Then
                If objBatchProcessingBLL.GetBatchProcessingUserByenmBatchStatus(GalneRen.Payroll.Enums.BatchStatus.Locked, dttBatchProcessingByFKUser) Then
                    For Each rowBatch As dstxSelectBatchProcessingUserByenmBatchStatus.spxSelectBatchProcessingUserByenmBatchStatusRow In dttBatchProcessingByFKUser
                        strWarningString = strWarningString & rowBatch.strUserName & " - " & rowBatch.lngBatchNumber & vbNewLine
                    Next
                End If
            Else
                If objBatchProcessingBLL.GetBatchProcessingLockedByFKCompanyAndenmBatchStatus(gobjGlobalData.CurrentCompany.PKCompany, GalneRen.Payroll.Enums.BatchStatus.Locked, dttBatchProcessingByFKCompany) Then
                    For Each rowBatch As dstxSelectBatchProcessingByFKCompanyAndenmBatchStatus.spxSelectBatchProcessingByFKCompanyAndenmBatchStatusRow In dttBatchProcessingByFKCompany
                        strWarningString = strWarningString & rowBatch.strUserName & " - " & rowBatch.lngBatchNumber & vbNewLine
                    Next
                End If
            End If
            SetControlsForLockedByOtherUsers(strWarningString)
        Catch ex As Exception
            Throw
        Finally
            dttBatchProcessingByFKUser.Dispose()
            dttBatchProcessingByFKUser = Nothing
            dttBatchProcessingByFKCompany.Dispose()
            dttBatchProcessingByFKCompany = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The selected rows are collected first and the bulk form is then opened. Any exception from
    ''' either step is displayed, and the form stays open.
    ''' </summary>
    Private Sub btnAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAction.Click
        Dim lstBatches As New List(Of GalneRen.Payroll.clsBatchProcessingKeyAndNumber)
        Try
            PopulateListWithBatchesToProcess(lstBatches)
            OpenBureauBulkProcess(lstBatches)
        Catch exError As Exception
            gobjMessage.DisplayExceptionError(exError)
        End Try
    End Sub

    Private Sub PopulateListWithBatchesToProcess(ByRef lstBatches As List(Of GalneRen.Payroll.clsBatchProcessingKeyAndNumber))
        Try
            ' Each selected item is read as a DataRowView. Column 0 is taken as the processing key
            ' and column 1 as the batch number, so the list's data source must keep that column
            ' order. Entries are added in SelectedItems order.
            For Each dataviewRow As DataRowView In lstBatchList.SelectedItems
                Dim objProcessingKeyAndNumber As New GalneRen.Payroll.clsBatchProcessingKeyAndNumber
                objProcessingKeyAndNumber.intPKBatchProcessing = dataviewRow(0)
                objProcessingKeyAndNumber.intBatchNumber = dataviewRow(1)
                lstBatches.Add(objProcessingKeyAndNumber)

            Next dataviewRow

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Before opening, checks whether unprocessed employee data exists for the current company and
    ''' passes that flag along with the batch list.
    ''' </summary>
    Private Sub OpenBureauBulkProcess(ByVal lstBatches As List(Of GalneRen.Payroll.clsBatchProcessingKeyAndNumber))
        Dim blnEmpDataExists As Boolean = False
        Dim objTempBatchInputBLL As New clsTempBatchInput
        Try
            blnEmpDataExists = objTempBatchInputBLL.UnprocessedEmployeeDataRowsExistForCompany(gobjGlobalData.CurrentCompany.PKCompany)
            Dim frmBulkProcess As New frmBureauBulkProcess
            With frmBulkProcess
                .EmpDataExists = blnEmpDataExists
                .BatchList = lstBatches
                ' ShowDialog blocks until the bulk form closes. Only after that does this form
                ' close, so the user returns to whatever opened this list.
                .ShowDialog()

            End With
            frmBulkProcess = Nothing
            Me.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key presses can change the selection without a mouse click, so the button state is
    ''' recomputed here as well.
    ''' </summary>
    Private Sub lstBatchList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstBatchList.KeyPress
        Call EnableButtons()
    End Sub

    ''' <summary>
    ''' Recomputes the button after a mouse click, alongside the SelectedIndexChanged handler.
    ''' </summary>
    Private Sub lstBatchList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstBatchList.MouseClick
        Call EnableButtons()
    End Sub

    Private Sub btnClearLocks_Click(sender As System.Object, e As System.EventArgs) Handles btnClearLocks.Click
        Try
            ClearLocks()
        Catch exError As Exception
            gobjMessage.DisplayExceptionError(exError)
        End Try

    End Sub

    ''' <summary>
    ''' Calls the business layer with Unprocessed, Locked and the current user's key to release that
    ''' user's locked batches. On True it confirms, refills the list so released batches can appear,
    ''' and hides the lock label and button. On False nothing on the form changes. The lock checks
    ''' are not rerun after the refill, so the other-user lock display keeps its previous state.
    ''' </summary>
    Private Sub ClearLocks()
        Dim objBatchProcessing As New clsBatchProcessing
        Try
            If objBatchProcessing.UpdateBatchProcessingBatchStatusByProcessingUser(GalneRen.Payroll.Enums.BatchStatus.Unprocessed, GalneRen.Payroll.Enums.BatchStatus.Locked, gobjGlobalData.CurrentUser.PKUser) = True Then
                DisplayInformationMessage("Locks cleared for " & gobjGlobalData.CurrentUser.UserName & ".")
                Call PopulateBatchesListbox()

                lblLockedRecords.Visible = False
                btnClearLocks.Visible = False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region



End Class
