' Lets the signed-in user change their password. The old password is checked when its box loses
' focus. Save checks every text box in fraPassword and then writes the new password through the
' user record. Closing is blocked while a mandatory change is still outstanding. Load runs
' Initialise, which clears Populated, fills the form from gobjGlobalData.CurrentUser and only then
' sets Populated, so the Dirty setter ignores text changes until loading ends. Private helpers
' rename an error source of "GALNETEC" to their own member name and raise the error again, while
' the event handlers show it instead.
Option Strict Off
Option Explicit On

Imports VALRAVAN
Imports CYRITO
Imports GalneRen.Payroll

Friend Class frmPasswordChange
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Form states passed to EnableControls. qgFormStatePasswordConfirmed has the same value 1 as
	''' qgFormStateModification, so EnableControls treats the two alike and turns Save on.
	''' </summary>
	Private Enum qgFormStateEnum
		qgFormStateDefault = 0
		qgFormStateModification = 1
		qgFormStatePasswordConfirmed = 1
	End Enum

	Private mblnDirty As Boolean
	Private mblnPopulated As Boolean
    ''' <summary>
    ''' Read by ModificationSave, where only qgModificationModeUpdate causes a write; both the Dirty
    ''' setter and a valid old password put the form in that mode.
    ''' </summary>
    Private mlngModificationMode As modEnums.qgModificationModeEnum
	Private mobjUser As CYRITO.clsUser
	''' <summary>
	''' When True, FormClosing refuses to close until PasswordSuccessfullyChanged is set, and
	''' EnableControls hides Cancel.
	''' </summary>
	Private mblnMandatoryChange As Boolean
    ''' <summary>
    ''' Set to True only by UpdateUser after the entity update succeeds and never reset to False in
    ''' this form; UpdateUser also returns it as its result.
    ''' </summary>
    Private mblnPasswordSuccessfullyChanged As Boolean = False
	Private Const mstr_MODULE_NAME As String = "frmPasswordChange"
	Private Const mbln_DEBUG_MODE As Boolean = False
    ''' <summary>
    ''' Lower length bound used by ValidateControlPassedIn; it stays 3 unless
    ''' SetPasswordPolicySettings replaces it with the configured minimum.
    ''' </summary>
    Private mlngMinPasswordLen As Integer = 3

    Public Property PasswordSuccessfullyChanged() As Boolean
        Get
            PasswordSuccessfullyChanged = mblnPasswordSuccessfullyChanged
        End Get
        Set(ByVal Value As Boolean)
            mblnPasswordSuccessfullyChanged = Value
        End Set
    End Property

	Public Property MandatoryChange() As Boolean
		Get
			MandatoryChange = mblnMandatoryChange
		End Get
		Set(ByVal Value As Boolean)
			mblnMandatoryChange = Value
		End Set
	End Property

	Public Property Dirty() As Boolean
		Get
			Dirty = mblnDirty
		End Get
		Set(ByVal Value As Boolean)
			
			On Error GoTo PropertyLetError
			
			Dim enumFormStatus As qgFormStateEnum
			
			' Once Populated, every assignment switches to Update mode and enables Save whatever
			' Value is; only mblnDirty takes Value itself. While Initialise runs, Populated is
			' False, so text changes made by ClearControls leave mode and buttons alone.
			If Populated Then
				enumFormStatus = qgFormStateEnum.qgFormStateModification
                ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate
				mblnDirty = Value
				EnableControls(enumFormStatus)
			End If
			
			Exit Property
			
PropertyLetError: 
			
			Dim objError As ErrObject
			objError = Err
			
			' Only the generic "GALNETEC" source is replaced with this member's name; other sources
			' pass through, then the error is raised again to the caller.
			If UCase(objError.Source) = "GALNETEC" Then
				objError.Source = "frmPasswordChange.Dirty (Property Let)"
			End If
			
			objError.Raise(Err.Number, objError.Source, Err.Description)
			
			objError = Nothing
		End Set
	End Property

    Public Property ModificationMode() As modEnums.qgModificationModeEnum
        Get
            ModificationMode = mlngModificationMode
        End Get
        Set(ByVal Value As modEnums.qgModificationModeEnum)
            mlngModificationMode = Value
        End Set
    End Property

	Public Property Populated() As Boolean
		Get
			Populated = mblnPopulated
		End Get
		Set(ByVal Value As Boolean)
			mblnPopulated = Value
		End Set
	End Property

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		On Error GoTo ErrorHandler
		
		' Close raises FormClosing, which can still cancel the close when the change is mandatory.
		ModificationActions(modEnums.qgModificationActionEnum.qgModificationActionClose)
		
		'Exiting the handler at this point
		Exit Sub
		
ErrorHandler: 
		
		Dim objError As ErrObject
		objError = Err
		
		If UCase(objError.Source) = "GALNETEC" Then
			objError.Source = "frmPasswordChange.cmdCancel_Click"
		End If
		
        DisplayErrorMessage(Err)
		objError = Nothing
		
	End Sub

	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		
		On Error GoTo ErrorHandler

        ' Each TextBox in fraPassword is checked in the container's control order. The first
        ' failure selects its text, disables Save and ends the click without saving; by then
        ' ValidateControlPassedIn has already cleared the new and confirm boxes.
        Dim ctl As System.Windows.Forms.Control
        For Each ctl In fraPassword.Controls
            If TypeOf ctl Is System.Windows.Forms.TextBox Then
                If Not ValidateControlPassedIn(ctl.Name, ctl.Text) Then
                    SelectText(ctl)
                    cmdSave.Enabled = False
                    Exit Sub
                End If
            End If
        Next ctl
		
		' ModificationActions clears Dirty only when ModificationSave returns True, so Dirty still
		' True here means the write did not succeed. Example: on a first attempt
		' TorteTecUpdateEntity returns False, UpdateUser returns False, Dirty stays True and the
		' warning is shown with the form left open.
		ModificationActions(modEnums.qgModificationActionEnum.qgModificationActionSave)
		If Dirty Then
			DisplayWarningMessage("Password change was not saved.")
			Exit Sub
		End If
        DisplayInformationMessage("Password change successful.")
		' After a successful UpdateUser, PasswordSuccessfullyChanged is True, so FormClosing lets
		' even a mandatory change close.
		Close()
		
		'Exiting the handler at this point
		Exit Sub
		
ErrorHandler: 
		
		Dim objError As ErrObject
		objError = Err
		
		If UCase(objError.Source) = "GALNETEC" Then
			objError.Source = "frmPasswordChange.cmdSave_Click"
		End If
		
        DisplayErrorMessage(Err)
		objError = Nothing
		
	End Sub

    ''' <summary>
    ''' Runs for every close, including the Close calls from Cancel and after saving; setting
    ''' e.Cancel keeps the form open.
    ''' </summary>
    Private Sub frmPasswordChange_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If MandatoryChange Then
            ' IF THIS IS A MANDATORY CHANGE THEN THE USER 
            ' MUST NOT CLOSE UNTIL HE HAS CHANGED HIS PASSWORD
            If Not PasswordSuccessfullyChanged Then
                DisplayWarningMessage("You must change your password.")
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmPasswordChange_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 on the form opens help for this form through ShowHelp.
        If e.KeyCode = Windows.Forms.Keys.F1 Then
            ShowHelp(Me)
        End If
    End Sub

    Private Sub frmPasswordChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
       
        On Error GoTo ErrorHandler
        
        Initialise()
        
        'Exiting the handler at this point
        Exit Sub
        
ErrorHandler:
        
        Dim objError As ErrObject
        objError = Err
        
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmPasswordChange.Form_Load"
        End If
        
        DisplayErrorMessage(Err)
        objError = Nothing

    End Sub

	Private Sub txtConfirmPassword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConfirmPassword.TextChanged
		' Any edit marks the form dirty; see the Dirty setter for what that does once the form is
		' populated.
		Dirty = True
	End Sub

	Private Sub txtConfirmPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConfirmPassword.Enter
		SelectText(txtConfirmPassword)
	End Sub

	Private Sub txtConfirmPassword_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConfirmPassword.KeyPress
		' Asc and Chr round-trip the typed character; a character whose code is 0 is marked
		' handled so it is not entered into the box.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtCurrentPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCurrentPassword.Enter
		SelectText(txtCurrentPassword)
	End Sub

	Private Sub txtCurrentPassword_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCurrentPassword.Validating
		' Cancel is copied back unchanged, so focus leaves the box whether or not the old password
		' matches; a wrong one is only reported and erased.
		Dim Cancel As Boolean = eventArgs.Cancel
		If ValidPassword(txtCurrentPassword.Text) Then
			' Update mode lets ModificationSave write the new password.
			mlngModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate
			' PasswordConfirmed has the value 1, so this enables Save exactly as the Modification
			' state does.
			EnableControls(qgFormStateEnum.qgFormStatePasswordConfirmed)
		Else
			DisplayValidationMessage("Old password is invalid.")
			txtCurrentPassword.Text = ""
		End If
		eventArgs.Cancel = Cancel
	End Sub

    Private Sub txtNewPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNewPassword.Enter
        SelectText(txtNewPassword)
    End Sub

    Private Sub txtNewPassword_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNewPassword.KeyPress
        ' Same key filtering as txtConfirmPassword_KeyPress.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

	Private Sub ModificationActions(ByVal vlngAction As modEnums.qgModificationActionEnum)
        
        On Error GoTo ErrorHandler
        
        Select Case vlngAction
            Case modEnums.qgModificationActionEnum.qgModificationActionClose
                ' THERE IS NO CHANGE TO MAKE
                Close()
            Case modEnums.qgModificationActionEnum.qgModificationActionSave
                ' Dirty = False goes through the property setter, so after a save the form also
                ' stays in Update mode with Save enabled.
                If ModificationSave() = True Then
                    Dirty = False
                End If
            Case Else
        End Select
        
        'Exiting the handler at this point
        Exit Sub
        
ErrorHandler:
        
        Dim objError As ErrObject
        objError = Err
        
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmPasswordChange.ModificationActions"
        End If

        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Sub

	Public Function ModificationSave() As Object
		
		' Defaults to True, so any mode other than Update reports success without writing
		' anything, and the caller then clears Dirty.
		Dim blnResult As Boolean = True
		
        Select Case ModificationMode
            ' Only Update mode writes. Dirty sets it on any text change, and validating the old
            ' password sets it too.
            Case modEnums.qgModificationModeEnum.qgModificationModeUpdate
                blnResult = UpdateUser()
            Case Else
        End Select
		
		ModificationSave = blnResult
		
	End Function

	Public Function UpdateUser() As Boolean

		On Error GoTo ErrorHandler

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

		' The three fields are captured before mobjUser is changed so they can be put back when
		' the update fails.
		Dim strOldPassword As String = mobjUser.Password
		Dim lngOldPasswordStatus As Long = mobjUser.enmPasswordStatus
		Dim dtmOldPasswordLastChanged As Date = mobjUser.PasswordLastChanged

		With mobjUser
			' The status is set first because the same field tells GetPasswordByEncryptionStatus
			' which form to store the password in. mobjUser gets its old values back if the
			' update below does not succeed.
			.enmPasswordStatus = GalneRen.Payroll.Enums.PasswordEncryption.Encrypted
			.Password = VALRAVAN.clsUser.GetPasswordByEncryptionStatus(txtNewPassword.Text, .enmPasswordStatus)
			.PasswordLastChanged = Date.Now
		End With
			
		' On success, the plain new text is kept in gobjGlobalData.UserPassword, while mobjUser
		' holds the value GetPasswordByEncryptionStatus produced for the Encrypted status.
		If gobjCYRITO.TorteTecUpdateEntity("User", mobjUser) Then
			PasswordSuccessfullyChanged = True
			gobjGlobalData.UserPassword = txtNewPassword.Text
		Else
			With mobjUser
				.enmPasswordStatus = lngOldPasswordStatus
				.Password = strOldPassword
				.PasswordLastChanged = dtmOldPasswordLastChanged
			End With
		End If
			
		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

		' The result is the form's flag rather than this call's update result, and the flag stays
		' True after any earlier success in this form instance.
		UpdateUser = PasswordSuccessfullyChanged

		'Exiting the handler at this point
		Exit Function

ErrorHandler:

		Dim objError As ErrObject = Err

		If UCase(objError.Source) = "GALNETEC" Then objError.Source = "frmPasswordChange.UpdateUser"

		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing

	End Function


	''' <summary>
	''' Only the two listed states change Save. The mandatory check runs for every state, so Cancel
	''' is already hidden by the first call during Initialise.
	''' </summary>
	Private Sub EnableControls(ByVal vlngState As qgFormStateEnum)

        On Error GoTo ErrorHandler

        Select Case vlngState
            Case qgFormStateEnum.qgFormStateDefault
                cmdSave.Enabled = False
            Case qgFormStateEnum.qgFormStateModification
                cmdSave.Enabled = True
        End Select
        If MandatoryChange Then
            cmdCancel.Visible = False
        End If
        
        'Exiting the handler at this point
        Exit Sub
        
ErrorHandler:
        
        Dim objError As ErrObject
        objError = Err
        
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmPasswordChange.EnableControls"
        End If

        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		
	End Sub

	Private Function Initialise() As Boolean
		
        On Error GoTo ErrorHandler
        
        ' Save is disabled by the default state before Populated becomes True, so the form opens
        ' with Save off until the first edit.
        Populated = False
        
        DisplayFormIcon(Me)
        PopulateForm()
        EnableControls(qgFormStateEnum.qgFormStateDefault)
        Populated = True

		
		'Exiting the handler at this point
		Exit Function
		
ErrorHandler: 
		
		Dim objError As ErrObject
		objError = Err
		
		If UCase(objError.Source) = "GALNETEC" Then
			objError.Source = "frmPasswordChange.Initialise"
		End If
		
        objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing
		
	End Function

	Private Sub PopulateForm()

		On Error GoTo ErrorHandler

        ' SetPasswordPolicySettings runs last, after the boxes are cleared, so the labels and
        ' mlngMinPasswordLen reflect the current configuration when the user starts typing.
        SelectVersionResponerUserInfo(gobjGlobalData.CurrentUser)

        SetUser(gobjGlobalData.CurrentUser)
        ClearControls()
        SetPasswordPolicySettings()

		'Exiting the handler at this point
		Exit Sub

ErrorHandler:

		Dim objError As ErrObject = Err

		If UCase(objError.Source) = "GALNETEC" Then objError.Source = "frmPasswordChange.PopulateForm"
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing

	End Sub

	Private Function SetUser(ByVal vobjUser As CYRITO.clsUser) As Boolean
        
        On Error GoTo ErrorHandler
        
        ' The stored user is read by ValidPassword and changed in place by UpdateUser.
        mobjUser = vobjUser

        
        'Exiting the handler at this point
        Exit Function
        
ErrorHandler:
        
        Dim objError As ErrObject
        objError = Err
        
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmPasswordChange.SetUser"
        End If
        
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		
	End Function

	Private Function ValidPassword(ByVal vstrPassword As String) As Boolean
		
		Dim blnResult As Boolean = False
		
        On Error GoTo ErrorHandler
        
        ' Both the typed text and the stored password are trimmed before comparison, so leading or
        ' trailing spaces in either do not affect the result; enmPasswordStatus tells the
        ' comparison how the stored value is held.
        With mobjUser
            ' CHECK AGAINST CURRENT PASSWORD
            ' USES PLAIN TEXT COMPARISON IF NECESSARY
            blnResult = VALRAVAN.clsUser.IsPasswordValidByEncryptionStatus(vstrPassword.Trim, .Password.Trim, .enmPasswordStatus)

        End With
        
        'Exiting the handler at this point
        ValidPassword = blnResult
        Exit Function
        
ErrorHandler:
        
        Dim objError As ErrObject
        objError = Err
        
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmPasswordChange.ValidPassword"
        End If
        
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

    Private Function ValidateControlPassedIn(ByVal vstrControlName As String, ByVal vStrControlText As String) As Boolean

        Dim strMessage As String = ""

        On Error GoTo ErrorHandler

        ' Starts True; each failed check sets it False, but later checks in the same branch still
        ' run, so one call can report several problems.
        ValidateControlPassedIn = True

        ' INITIALISES VALIDATION MESSAGE
        lblPasswordDoesNotMatch.Visible = False

        Select Case vstrControlName
            Case txtNewPassword.Name
                ' Example: with mlngMinPasswordLen 8 and a 5-character password that also breaks
                ' the policy, both sentences are joined by a blank line and shown in one message.
                If Len(vStrControlText) < mlngMinPasswordLen Then
                    ValidateControlPassedIn = False
                    strMessage = "New password is not of the minimum length of " & mlngMinPasswordLen & "."
                End If
                
                If Not VALRAVAN.clsUser.IsPasswordFollowingPasswordPolicy(txtNewPassword.Text, gobjGlobalData.CurrentConfiguration.enmPasswordPolicy, gobjGlobalData.CurrentConfiguration.MinimumPasswordLength) Then
                    ValidateControlPassedIn = False
                    If strMessage.Length > 0 Then
                        strMessage = strMessage & vbCrLf & vbCrLf & "New password does not meet password policy."
                    Else
                        strMessage = "New password does not meet password policy."
                    End If
                    SelectText(txtNewPassword)
                End If
                
                If strMessage.Length > 0 Then
                    DisplayValidationMessage(strMessage)
                End If
            Case txtConfirmPassword.Name
                ' A mismatch is shown through lblPasswordDoesNotMatch, hidden at the start of this
                ' call, rather than through a message box.
                If Not txtNewPassword.Text = txtConfirmPassword.Text Then
                    ValidateControlPassedIn = False
                    lblPasswordDoesNotMatch.Visible = True
                End If
                
                ' CHECK NEW REPEAT PASSWORD IS DIFFERENT TO CURRENT PASSWORD
                If txtCurrentPassword.Text = txtConfirmPassword.Text Then
                    ValidateControlPassedIn = False
                    DisplayValidationMessage("New password is the same as the current password.")
                End If
                
            Case txtCurrentPassword.Name

                ' Uses the same trimmed comparison as txtCurrentPassword_Validating.
                If Not ValidPassword(txtCurrentPassword.Text) Then

                    ValidateControlPassedIn = False
                    DisplayValidationMessage("Old Password is invalid.")
                    SelectText(txtNewPassword)

                End If

        End Select

        ' Runs after any failed branch, including a wrong current password, so the user must
        ' retype both new-password boxes.
        If Not ValidateControlPassedIn Then
            txtNewPassword.Text = ""
            txtConfirmPassword.Text = ""
            txtNewPassword.Focus()
        End If

        'Exiting the handler at this point
        Exit Function
        
ErrorHandler:
        
        Dim objError As ErrObject
        objError = Err
        
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmPasswordChange.ValidateControlPassedIn"
        End If
        
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

    Private Sub SetPasswordPolicySettings()
        Try
            ' The configured minimum and label ranges apply only when the policy value is 1;
            ' otherwise the default of 3 stays. Example: MinimumPasswordLength 8 gives the label
            ' "New Password (8 to 16)" and a minimum of 8.
            If gobjGlobalData.CurrentConfiguration.enmPasswordPolicy = 1 Then
                mlngMinPasswordLen = gobjGlobalData.CurrentConfiguration.MinimumPasswordLength
                lblPasswordPolicy.Visible = True
                lblNewPassword.Text = "New Password (" & gobjGlobalData.CurrentConfiguration.MinimumPasswordLength & " to 16)"
                lblConfirmPassword.Text = "Confirm Password (" & gobjGlobalData.CurrentConfiguration.MinimumPasswordLength & " to 16)"
            End If
        Catch ex As Exception
            ' Rethrown unchanged so PopulateForm's handler can rename the source and raise it
            ' again.
            Throw
        End Try
    End Sub

    Private Sub ClearControls()

        Try

            txtCurrentPassword.Text = ""
            txtNewPassword.Text = ""
            txtConfirmPassword.Text = ""

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub txtNewPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewPassword.TextChanged
        Me.Dirty = True
    End Sub

    Private Sub txtNewPassword_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNewPassword.Validating

        Dim Cancel As Boolean = e.Cancel

        Try

            ' Exceptions from the check are shown here instead of reaching the form; e.Cancel is
            ' not changed, so focus still moves on.
            ValidatePassword(txtNewPassword.Text)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub ValidatePassword(ByVal strPassword As String)

        Try

            ' An empty box is skipped, so focus can pass through txtNewPassword without a message;
            ' on Save, the length check in ValidateControlPassedIn still rejects it whenever the
            ' minimum is above zero.
            If strPassword.Length > 0 Then

                ' CHECK NEW PASSWORD MEETS THE PASSWORD POLICY

                If Not VALRAVAN.clsUser.IsPasswordFollowingPasswordPolicy(strPassword, gobjGlobalData.CurrentConfiguration.enmPasswordPolicy, gobjGlobalData.CurrentConfiguration.MinimumPasswordLength) Then
                    ' Only one message is shown: a policy failure takes precedence over matching
                    ' the current password, which is compared only after the policy passes, with
                    ' both sides trimmed.
                    DisplayValidationMessage("Password does not meet password policy.")
                    txtNewPassword.Text = ""
                    SelectText(txtNewPassword)
                ElseIf strPassword.Trim = txtCurrentPassword.Text.Trim Then
                    ' CHECK NEW PASSWORD IS DIFFERENT TO CURRENT PASSWORD
                    DisplayValidationMessage("New password must be different from current password.")
                    txtNewPassword.Text = ""
                    SelectText(txtNewPassword)
                End If

            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

End Class
