Option Strict Off
Option Explicit On

Imports IXVENOR.Datasets.Standard.dstEmailMessage

''' <summary>
''' The e-mail messages sent with reports; StartMessage is the message shown first. They are kept
''' in EmailMessage through VALRAVAN's clsEmailMessage.
''' </summary>
Partial Friend Class frmEmailMessage
    Inherits System.Windows.Forms.Form

    ''' <summary>The message shown first; empty for the first one.</summary>
    Public Property StartMessage As String

    Private mobjEmailMessage As New VALRAVAN.clsEmailMessage
    Private mdtEmailMessage As tblEmailMessageDataTable
    Private mdrEmailMessage As tblEmailMessageRow

    Private Sub frmEmailMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        LoadMessages(StartMessage)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmailMessage.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the messages and shows the one named vstrName, or the first.</summary>
    Private Sub LoadMessages(ByVal vstrName As String)
        Dim drEmailMessage As tblEmailMessageRow

        mdtEmailMessage = New tblEmailMessageDataTable
        lstMessages.Items.Clear()
        NewMessage()
        mobjEmailMessage.GetEmailMessageRows(mdtEmailMessage)
        For Each drEmailMessage In mdtEmailMessage
            lstMessages.Items.Add(drEmailMessage.strName)
        Next
        If lstMessages.Items.Count > 0 Then lstMessages.SelectedIndex = Math.Max(0, lstMessages.Items.IndexOf(If(vstrName, "")))
    End Sub

    Private Sub NewMessage()
        mdrEmailMessage = Nothing
        txtName.Text = ""
        txtSubject.Text = ""
        txtMessage.Text = ""
    End Sub

    Private Sub lstMessages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMessages.SelectedIndexChanged
        If lstMessages.SelectedIndex = -1 Then Exit Sub
        mdrEmailMessage = mdtEmailMessage(lstMessages.SelectedIndex)
        txtName.Text = mdrEmailMessage.strName
        txtSubject.Text = mdrEmailMessage.strSubject
        txtMessage.Text = mdrEmailMessage.strMessage
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        lstMessages.ClearSelected()
        NewMessage()
        txtName.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim intPKEmailMessage As Integer

        On Error GoTo ErrHandler
        If Trim(txtName.Text) = "" Then
            DisplayValidationMessage("Please enter the message's name.")
            Exit Sub
        End If
        If mdrEmailMessage Is Nothing Then
            mdrEmailMessage = mdtEmailMessage.NewtblEmailMessageRow()
            mobjEmailMessage.SetRowDefaults(mdrEmailMessage)
            mdrEmailMessage.lngPKEmailMessage = 0
        End If
        mdrEmailMessage.strName = Trim(txtName.Text)
        mdrEmailMessage.strSubject = Trim(txtSubject.Text)
        mdrEmailMessage.strMessage = txtMessage.Text
        If mobjEmailMessage.SaveRow(mdrEmailMessage, intPKEmailMessage, colMessages) Then
            LoadMessages(Trim(txtName.Text))
        ElseIf colMessages.Count > 0 Then
            DisplayWarningMessage(colMessages(0).MessageDescription)
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmailMessage.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
