Option Strict Off
Option Explicit On

Imports GalneRen.Generic.Constants.clsDefaultColumnValues

''' <summary>
''' The users of the program: each is listed and its permissions changed; a new user starts with
''' the permissions of default user management. Each check box chkX shows the user's property X.
''' </summary>
Partial Friend Class frmUserManagement
    Inherits System.Windows.Forms.Form

    Private mcolUsers As CYRITO.clsUsers
    Private mobjUser As CYRITO.clsUser

    Private Sub frmUserManagement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        lvwUsers.Columns.Add("User name", 140)
        lvwUsers.Columns.Add("Display name", 200)
        lvwUsers.Columns.Add("Supervisor", 80)
        lvwUsers.Columns.Add("Logged on", 80)
        LoadUsers("")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmUserManagement.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the users and selects the one named vstrUserName.</summary>
    Private Sub LoadUsers(ByVal vstrUserName As String)
        Dim i As Integer

        mcolUsers = New CYRITO.clsUsers
        lvwUsers.Items.Clear()
        If gobjCYRITO.TorteTecSelectEntities("User", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolUsers) Then
            For i = 1 To mcolUsers.Count
                With mcolUsers.Item(i)
                    lvwUsers.Items.Add(New ListViewItem(New String() {.UserName, .DisplayName, If(.Supervisor, "Yes", ""), If(.LoggedOn, "Yes", "")}))
                    If UCase(.UserName) = UCase(vstrUserName) Then lvwUsers.Items(i - 1).Selected = True
                End With
            Next i
        End If
        If lvwUsers.SelectedItems.Count = 0 Then NewUser()
    End Sub

    ''' <summary>A new user, with the permissions of default user management.</summary>
    Private Sub NewUser()
        Dim drDefaultUserManagement As IXVENOR.Datasets.Standard.dstDefaultUserManagement.tblDefaultUserManagementRow

        mobjUser = Nothing
        txtUserName.Text = ""
        txtDisplayName.Text = ""
        txtPassword.Text = ""
        txtUserName.ReadOnly = False
        drDefaultUserManagement = frmDefaultUserManagement.ReturnDefaultUserManagement(New VALRAVAN.clsDefaultUserManagement)
        With drDefaultUserManagement
            chkSupervisor.Checked = .blnSupervisor
            chkLocked.Checked = False
            chkCreateCompanies.Checked = .blnCreateCompanies
            chkFBIAllowed.Checked = .blnFBI
            chkBackupAllowed.Checked = .blnBackupAllowed
            chkShowReportSelection.Checked = .blnShowReportSelection
            chkQPayModeAllowed.Checked = .blnAllowPayrollMode
            chkHideBulletinMsg.Checked = .blnHideBulletinMsg
            chkProcessPortalUpdates.Checked = .blnProcessPortalUpdates
        End With
    End Sub

    Private Sub lvwUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUsers.SelectedIndexChanged
        Dim ctlControl As Control

        If lvwUsers.SelectedIndices.Count = 0 Then Exit Sub
        mobjUser = mcolUsers.Item(lvwUsers.SelectedIndices(0) + 1)
        txtUserName.Text = mobjUser.UserName
        txtUserName.ReadOnly = True
        txtDisplayName.Text = mobjUser.DisplayName
        txtPassword.Text = ""
        For Each ctlControl In Me.Controls
            If TypeOf ctlControl Is CheckBox Then CType(ctlControl, CheckBox).Checked = CallByName(mobjUser, Mid(ctlControl.Name, 4), CallType.Get)
        Next
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        On Error GoTo ErrHandler
        lvwUsers.SelectedItems.Clear()
        NewUser()
        txtUserName.Focus()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmUserManagement.cmdNew_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim objUser As CYRITO.clsUser
        Dim ctlControl As Control
        Dim blnSaved As Boolean

        On Error GoTo ErrHandler
        If Trim(txtUserName.Text) = "" Then
            DisplayValidationMessage("Please enter the user name.")
            Exit Sub
        End If
        If mobjUser Is Nothing Then
            If txtPassword.Text = "" Then
                DisplayValidationMessage("Please enter the new user's password.")
                Exit Sub
            End If
            If VALRAVAN.clsUser.GetUserPKByUserName(Trim(txtUserName.Text)) > 0 Then
                DisplayValidationMessage("There is already a user of that name.")
                Exit Sub
            End If
        End If
        If txtPassword.Text <> "" AndAlso Not VALRAVAN.clsUser.IsPasswordFollowingPasswordPolicy(txtPassword.Text, gobjGlobalData.CurrentConfiguration.enmPasswordPolicy, gobjGlobalData.CurrentConfiguration.MinimumPasswordLength) Then
            DisplayValidationMessage("The password does not follow the password policy.")
            Exit Sub
        End If

        objUser = If(mobjUser, New CYRITO.clsUser)
        With objUser
            .UserName = Trim(txtUserName.Text)
            .DisplayName = Trim(txtDisplayName.Text)
            If mobjUser Is Nothing Then .LastLoggedIn = dtm_DEFAULT_VALUE_SETTING
            If txtPassword.Text <> "" Then
                .enmPasswordStatus = GalneRen.Payroll.Enums.PasswordEncryption.Encrypted
                .Password = VALRAVAN.clsUser.GetPasswordByEncryptionStatus(txtPassword.Text, .enmPasswordStatus)
                .PasswordLastChanged = Date.Now
            End If
        End With
        For Each ctlControl In Me.Controls
            If TypeOf ctlControl Is CheckBox Then CallByName(objUser, Mid(ctlControl.Name, 4), CallType.Let, CType(ctlControl, CheckBox).Checked)
        Next
        If mobjUser Is Nothing Then
            blnSaved = gobjCYRITO.TorteTecInsertEntity("User", objUser)
        Else
            blnSaved = gobjCYRITO.TorteTecUpdateEntity("User", objUser)
        End If
        If blnSaved Then LoadUsers(objUser.UserName)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmUserManagement.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
