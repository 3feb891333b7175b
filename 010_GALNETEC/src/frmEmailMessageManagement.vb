Option Strict Off
Option Explicit On

''' <summary>
''' The e-mail messages of a company or, with no company, of the database: which of the e-mail
''' messages (frmEmailMessage) is sent to each recipient for each e-mailing function, kept in
''' CompanyEmailMessage through VALRAVAN's clsCompanyEmailMessage (read back by
''' clsEmailMessage.GetEmailMessageByFeatureAndRecipient) or in DatabaseEmailMessage through
''' clsDatabaseEmailMessage.
''' </summary>
Partial Friend Class frmEmailMessageManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>The company whose messages are shown.</summary>
    Public Property FKCompany As Integer

    Private mobjCompanyEmailMessage As New VALRAVAN.clsCompanyEmailMessage
    Private mobjDatabaseEmailMessage As New VALRAVAN.clsDatabaseEmailMessage
    ''' <summary>The rows listed: the company's, or the database's when FKCompany is not set.</summary>
    Private mdtRows As DataTable

    Private Sub frmEmailMessageManagement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim intValue As Integer
        Dim objEmailMessage As New VALRAVAN.clsEmailMessage
        Dim dtEmailMessage As New IXVENOR.Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable

        On Error GoTo ErrHandler
        For Each intValue In [Enum].GetValues(GetType(GalneRen.Payroll.Enums.EmailFunction))
            If intValue <> GalneRen.Payroll.Enums.EmailFunction.NotSet Then cboFunction.Items.Add(New DataItem(CStr(intValue), [Enum].GetName(GetType(GalneRen.Payroll.Enums.EmailFunction), intValue)))
        Next
        For Each intValue In [Enum].GetValues(GetType(GalneRen.Payroll.Enums.Recipient))
            If intValue <> GalneRen.Payroll.Enums.Recipient.None Then cboRecipient.Items.Add(New DataItem(CStr(intValue), [Enum].GetName(GetType(GalneRen.Payroll.Enums.Recipient), intValue)))
        Next
        objEmailMessage.GetEmailMessageRows(dtEmailMessage)
        For Each drEmailMessage As IXVENOR.Datasets.Standard.dstEmailMessage.tblEmailMessageRow In dtEmailMessage
            cboMessage.Items.Add(New DataItem(CStr(drEmailMessage.lngPKEmailMessage), drEmailMessage.strName))
        Next
        LoadEmailMessages()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmailMessageManagement.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the messages as function, recipient and message name.</summary>
    Private Sub LoadEmailMessages()
        Dim dtCompanyEmailMessage As New IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable
        Dim dtDatabaseEmailMessage As New IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable
        Dim intMessage As Integer

        If FKCompany <> 0 Then
            mobjCompanyEmailMessage.GetRowsByFKCompany(FKCompany, dtCompanyEmailMessage)
            mdtRows = dtCompanyEmailMessage
        Else
            mobjDatabaseEmailMessage.GetDatabaseEmailMessageRows(dtDatabaseEmailMessage)
            mdtRows = dtDatabaseEmailMessage
        End If
        lstCompanyEmailMessages.Items.Clear()
        For Each drRow As DataRow In mdtRows.Rows
            intMessage = GetListIndexFromItemDataCbo(cboMessage, drRow("lngFKEmailMessage"))
            lstCompanyEmailMessages.Items.Add(CType(drRow("lngenmFeatureAction"), GalneRen.Payroll.Enums.EmailFunction).ToString() & ", " &
                                              CType(drRow("lngenmRecipient"), GalneRen.Payroll.Enums.Recipient).ToString() & ": " &
                                              If(intMessage = -1, "", cboMessage.Items(intMessage).ToString()))
        Next
    End Sub

    Private Sub lstCompanyEmailMessages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCompanyEmailMessages.SelectedIndexChanged
        If lstCompanyEmailMessages.SelectedIndex = -1 Then Exit Sub
        With mdtRows.Rows(lstCompanyEmailMessages.SelectedIndex)
            cboFunction.SelectedIndex = GetListIndexFromItemDataCbo(cboFunction, .Item("lngenmFeatureAction"))
            cboRecipient.SelectedIndex = GetListIndexFromItemDataCbo(cboRecipient, .Item("lngenmRecipient"))
            cboMessage.SelectedIndex = GetListIndexFromItemDataCbo(cboMessage, .Item("lngFKEmailMessage"))
        End With
    End Sub

    ''' <summary>Sets the message sent to the chosen recipient for the chosen function, replacing the one set before.</summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim dtExisting As New IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable
        Dim drCompanyEmailMessage As IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow
        Dim dtDatabaseEmailMessage As New IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable
        Dim drDatabaseEmailMessage As IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageRow
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim intPK As Integer
        Dim blnSaved As Boolean

        On Error GoTo ErrHandler
        If cboFunction.SelectedIndex = -1 Or cboRecipient.SelectedIndex = -1 Or cboMessage.SelectedIndex = -1 Then
            DisplayValidationMessage("Please choose the function, the recipient and the message.")
            Exit Sub
        End If
        If FKCompany = 0 Then
            ' The database's message for this recipient and function is replaced by a new row.
            For Each drRow As DataRow In mdtRows.Rows
                If drRow("lngenmRecipient") = CInt(cboRecipient.SelectedItem.ID) And drRow("lngenmFeatureAction") = CInt(cboFunction.SelectedItem.ID) Then mobjDatabaseEmailMessage.DeleteDatabaseEmailMessageRow(drRow(0))
            Next
            drDatabaseEmailMessage = dtDatabaseEmailMessage.NewtblDatabaseEmailMessageRow()
            drDatabaseEmailMessage.lngFKEmailMessage = CInt(cboMessage.SelectedItem.ID)
            drDatabaseEmailMessage.lngenmRecipient = CInt(cboRecipient.SelectedItem.ID)
            drDatabaseEmailMessage.lngenmFeatureAction = CInt(cboFunction.SelectedItem.ID)
            drDatabaseEmailMessage.lngFKDatabaseEmailMessagePreviousYear = 0
            blnSaved = mobjDatabaseEmailMessage.InsertRow(drDatabaseEmailMessage, intPK, colMessages)
        Else
            If mobjCompanyEmailMessage.IsCompanyEmailMessageExistingForRecipientAndFeature(CInt(cboRecipient.SelectedItem.ID), CInt(cboFunction.SelectedItem.ID), FKCompany) Then
                mobjCompanyEmailMessage.GetCompanyEmailMessageByRecipientAndFeature(CInt(cboRecipient.SelectedItem.ID), CInt(cboFunction.SelectedItem.ID), FKCompany, dtExisting)
                drCompanyEmailMessage = dtExisting(0)
            Else
                drCompanyEmailMessage = dtExisting.NewtblCompanyEmailMessageRow()
                mobjCompanyEmailMessage.SetRowDefaults(drCompanyEmailMessage)
                drCompanyEmailMessage.lngPKCompanyEmailMessage = 0
                drCompanyEmailMessage.lngFKCompany = FKCompany
                drCompanyEmailMessage.lngenmRecipient = CInt(cboRecipient.SelectedItem.ID)
                drCompanyEmailMessage.lngenmFeatureAction = CInt(cboFunction.SelectedItem.ID)
            End If
            drCompanyEmailMessage.lngFKEmailMessage = CInt(cboMessage.SelectedItem.ID)
            blnSaved = mobjCompanyEmailMessage.SaveRow(drCompanyEmailMessage, intPK, colMessages)
        End If
        If Not blnSaved And colMessages.Count > 0 Then DisplayWarningMessage(colMessages(0).MessageDescription)
        LoadEmailMessages()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmailMessageManagement.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        On Error GoTo ErrHandler
        If lstCompanyEmailMessages.SelectedIndex = -1 Then Exit Sub
        If FKCompany <> 0 Then
            mobjCompanyEmailMessage.DeleteCompanyEmailMessageRow(mdtRows.Rows(lstCompanyEmailMessages.SelectedIndex)(0))
        Else
            mobjDatabaseEmailMessage.DeleteDatabaseEmailMessageRow(mdtRows.Rows(lstCompanyEmailMessages.SelectedIndex)(0))
        End If
        LoadEmailMessages()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmailMessageManagement.cmdDelete_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
