' Runs the sign-on dialog: OK is enabled only while both the user name and password boxes hold
' text, and pressing it checks the credentials and then applies the user-count, lock-out and
' already-logged-in rules, hiding the form when the login succeeds. ValidLogin looks up the user
' and tests the password. On a good password it runs the password-age check and then the
' password-policy check, and either one can open a mandatory password-change dialog. A one-minute
' timer started on load counts ticks and shows frmAutoClose once the count passes a threshold, and
' pressing OK stops that timer. The event handlers relabel errors whose source is GALNETEC with
' their own name before displaying them, while Initialise and ValidLogin re-raise errors to their
' callers.
Imports CYRITO
Imports GalneRen.Generic
Imports GalneRen.Payroll
Imports VALRAVAN
Friend Class frmSignon

    Inherits System.Windows.Forms.Form
    Const mstr_MODULE_NAME As String = "frmSignon"
    ''' <summary>
    ''' Backs Dirty; it is True only while both text boxes are non-empty.
    ''' </summary>
    Private mblnDirty As Boolean
    ''' <summary>
    ''' Count of timer ticks seen so far; only the Tick handler changes it, so the threshold is
    ''' measured from form load.
    ''' </summary>
    Private mlngTimer As Integer

    Public Property Dirty() As Boolean

        Get
            Dirty = mblnDirty
        End Get

        Set(ByVal Value As Boolean)
            mblnDirty = Value
            ' Keeping OK disabled while not dirty means cmdOK_Click can only be reached with both
            ' fields filled in.
            cmdOK.Enabled = mblnDirty
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        On Error GoTo ErrorHandler

        Me.Close()

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.cmdCancel_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub tmrLogon_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrLogon.Tick

        Dim frm As frmAutoClose

        Dim lngTimer As Integer

        On Error GoTo ErrorHandler
        ' The tick threshold depends on whether that folder exists on the local drive: 100 if it
        ' does, otherwise 1.
        If System.IO.Directory.Exists("C:\catclawpigeon") Then
            lngTimer = 100
        Else
            lngTimer = 1
        End If

        'default to 100 for development test purposes
        If mlngTimer > lngTimer Then
            ' With threshold 1 and a 60-second interval, ticks one and two raise the count to 1
            ' and 2, and tick three finds 2 > 1, so the dialog appears about three minutes after
            ' load; with threshold 100 it appears on tick 102.
            frm = New frmAutoClose
            frm.ShowDialog()
            ' The timer is stopped only after the modal dialog has returned.
            tmrLogon.Enabled = False                                                         '* Fire timer event once only
            frm.Dispose()
            frm = Nothing
        Else
            mlngTimer = mlngTimer + 1
        End If

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.tmrLogon_Timer"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim objUser As CYRITO.clsUser
        Dim blnLoggedin As Boolean
        Dim strWarningMsg As String
        Dim blnLoggedIn1 As Boolean
        Dim blnNoRegDetails As Boolean

        objUser = New CYRITO.clsUser

        On Error GoTo ErrorHandler

        blnLoggedin = False
        ' Any press of OK stops the timer, whether or not the login succeeds.
        tmrLogon.Enabled = False


        If System.IO.Directory.Exists("TALMEVIK DEV MSG") Then MsgBox("ValidLogin")
        If ValidLogin(blnLoggedIn1, objUser, blnNoRegDetails) Then
            ' The count is read fresh on each attempt. The limit test needs at least MaxUsers + 1,
            ' so with MaxUsers 5 a count of 6 triggers it and 5 does not. It is skipped entirely
            ' when there are no registration details.
            gobjGlobalData.UsersCount = VALRAVAN.clsUser.GeCountOfUsersLoggedIn
            'number of users exceeded
            'BUG 9237 - Allow security users past the max number of users limit
            If (gobjGlobalData.UsersCount >= (gobjGlobalData.MaxUsers + 1)) And (blnNoRegDetails = False) Then
                ' Over the limit, supervisors are always let in; other users get in only when the
                ' group-3 PIN is one of the two listed values and MaxUsers is exactly 99.
                If objUser.Supervisor = True Then
                    SetUserToLoggedIn(objUser)
                    blnLoggedin = True
                Else
                    'ADDED FOR GROUP 3
                    If ((gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9802 _
                        Or gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9803) _
                        And gobjGlobalData.MaxUsers = 99) Then
                        'DO NOTHING ALLOW NON SUPERVISERS TO LOGIN
                        SetUserToLoggedIn(objUser)
                        blnLoggedin = True
                    Else
                        strWarningMsg = "WARNING - The Maximum number of users are already logged on."
                        DisplayWarningMessage(strWarningMsg)
                    End If
                    'END ADDED FOR GROUP 3
                End If
            Else
                ' Within the limit, a locked account blocks every user except supervisors.
                If objUser.Locked Then
                    If Not objUser.Supervisor Then
                        strWarningMsg = "WARNING - User " & objUser.UserName & " is locked out. Please see your supervisor for assistance."
                        DisplayWarningMessage(strWarningMsg)
                    Else
                        ' if supervisor, then still allow to login
                        SetUserToLoggedIn(objUser)
                        blnLoggedin = True
                    End If
                Else
                    ' if user is already logged in then deal with this situation
                    If blnLoggedIn1 Then
                        ' A user already flagged as logged on may log on again only as a
                        ' supervisor, when the configuration disables the login count, or as
                        ' VIEWONLY.
                        If objUser.Supervisor Or gobjGlobalData.CurrentConfiguration.DisableLoginCount Then
                            SetUserToLoggedIn(objUser)
                            blnLoggedin = True
                        Else
                            If UCase(objUser.UserName) = "VIEWONLY" Then
                                SetUserToLoggedIn(objUser)
                                blnLoggedin = True
                            Else
                                strWarningMsg = "This user name is already logged in." & vbNewLine & vbNewLine & "Please see your supervisor for assistance."
                                DisplayWarningMessage(strWarningMsg)
                            End If
                        End If
                    Else
                        SetUserToLoggedIn(objUser)
                        blnLoggedin = True
                    End If
                End If
            End If
        Else

            ' Reached whenever ValidLogin returns False; focus goes back to the user name for
            ' another try.
            strWarningMsg = "Invalid Login, try again!"
            DisplayInformationMessage(strWarningMsg)
            Me.txtUserName.Focus()

        End If

        If System.IO.Directory.Exists("TALMEVIK DEV MSG") Then MsgBox("finish login")

        If blnLoggedin = True Then
            ' Hide, unlike Close, keeps the instance alive and does not raise FormClosed, so
            ' Tidyup does not run on a successful login.
            Me.Hide()
        End If

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.cmdOK_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub frmSignon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F1 Then ShowHelp(Me)
    End Sub

    Private Sub frmSignon_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo ErrorHandler


        Call Initialise()

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.Form_Load"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub frmSignon_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        On Error GoTo ErrorHandler

        ' Runs on a real close, such as Cancel, but not on the Hide after a successful login.
        Call Tidyup()

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.Form_Unload"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub txtPassword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.TextChanged

        On Error GoTo ErrorHandler

        ' Both boxes must be non-empty; the user name handler repeats this test so an edit in
        ' either box updates OK.
        If txtPassword.Text <> "" And txtUserName.Text <> "" Then
            Dirty = True
        Else
            Dirty = False
        End If

        Exit Sub

ErrorHandler:

        With Err

            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.txtPassword_Change"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub txtUsername_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUserName.TextChanged

        On Error GoTo ErrorHandler

        If txtPassword.Text <> "" And txtUserName.Text <> "" Then
            Dirty = True
        Else
            Dirty = False
        End If

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.txtUsername_Change"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub txtPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.Enter

        On Error GoTo ErrorHandler

        SelectText(Me.txtPassword, 0)

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.txtPassword_GotFocus"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub txtUsername_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUserName.Enter

        On Error GoTo ErrorHandler

        SelectText(Me.txtUserName, 0)

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.txtUsername_GotFocus"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub Initialise()

        On Error GoTo ErrorHandler

        Dirty = False
        ' Each load starts with OK disabled and the tick counting running; an interval of 60000 ms
        ' gives one tick per minute.
        tmrLogon.Enabled = True

        tmrLogon.Interval = 60000

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.Initialise"
            End If
            ' Re-raises instead of displaying, so frmSignon_Load's handler shows the error.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ''' <summary>
    ''' Returns True when the typed password matches the stored user, or for the SVR user when the
    ''' text matches a code built from the registration PIN and the clock. The ByRef outputs carry
    ''' the user's logged-on flag, the matched user, and whether registration details are missing.
    ''' </summary>
    Private Function ValidLogin(ByRef rblnLoggedin As Boolean, ByRef rObjUser As CYRITO.clsUser, ByRef rblnNoRegDetails As Boolean) As Boolean

        Dim objCrypt As GalneRen.Generic.clsEncryption

        Dim objUser As CYRITO.clsUser
        Dim blnOK As Boolean
        Dim strUsername As String
        Dim strDetails As String
        Dim objUsers As CYRITO.clsUsers
        Dim lngPK As Integer
        Dim blnValidPassword As Boolean = False

        objUser = New CYRITO.clsUser
        objCrypt = New GalneRen.Generic.clsEncryption

        On Error GoTo ErrorHandler

        blnOK = False
        rblnLoggedin = False
        ' Trimming and upper-casing make the VIEWONLY and SVR comparisons ignore case and
        ' surrounding spaces.
        strUsername = UCase(Trim(Me.txtUserName.Text))
        If gobjGlobalData.RegistrationDetails Is Nothing Then
            ' Without registration details the SVR branch below can never succeed, because it
            ' requires rblnNoRegDetails to be False.
            rblnNoRegDetails = True
            strDetails = "SVR"
        Else
            rblnNoRegDetails = False
            ' The code is the last character of PIN group 1, the first two of PIN group 2, then
            ' the first two and the fourth characters of the time as text. For example, a group 1
            ' ending in 7, a group 2 starting 42, and a time rendered 09:35:12 give 742093.
            strDetails = RightString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup1, 1) & LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup2, 2) & LeftString(TimeOfDay, 2) & Mid(TimeOfDay, 4, 1)
        End If


        lngPK = VALRAVAN.clsUser.GetUserPKByUserName(strUsername)

        objUsers = New CYRITO.clsUsers
        With gobjCYRITO
            ' Only the first user returned is used; if the select fails, blnOK stays False.
            If .TorteTecSelectEntity("User", lngPK, objUsers) Then

                objUser = objUsers(1)
                ' The comparison is driven by the record's stored encryption status, so one call
                ' covers however the stored password is held.
                blnValidPassword = VALRAVAN.clsUser.IsPasswordValidByEncryptionStatus(txtPassword.Text, objUser.Password, objUser.enmPasswordStatus)

                If blnValidPassword Then

                    ' The VIEWONLY path differs only in skipping EncryptPassword.
                    If strUsername = "VIEWONLY" Then
                        rblnLoggedin = objUser.LoggedOn
                        blnOK = True
                        rObjUser = objUser
                    Else

                        rblnLoggedin = objUser.LoggedOn
                        blnOK = True
                        EncryptPassword(objUser, Me.txtPassword.Text)
                        rObjUser = objUser
                    End If

                    ' The typed password is kept in global data. The age check then runs before
                    ' the policy check, and each can open the mandatory change dialog before
                    ' ValidLogin returns.
                    gobjGlobalData.UserPassword = Me.txtPassword.Text
                    DoesPasswordRequireChanging(objUser.PasswordLastChanged, objUser)

                    IsPasswordFollowingPasswordPolicy(Me.txtPassword.Text, objUser)
                End If

                ' The typed text is compared case-insensitively, and this test runs even when the
                ' normal password test failed. In that case rblnLoggedin stays False, so
                ' cmdOK_Click treats the user as not already logged on.
                If (strUsername = UCase("SVR")) And (Not rblnNoRegDetails) And (UCase(Me.txtPassword.Text) = UCase(strDetails)) Then
                    'system generated user, passwords cannot be saved onto DB, generated on the fly
                    rObjUser = objUser
                    blnOK = True
                End If
            End If


        End With

        ' Return sits before the handler label so normal flow does not fall into it.
        Return blnOK

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmSignon.ValidLogin"
            End If
            ' Re-raises so cmdOK_Click's handler displays the error.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Private Sub IsPasswordFollowingPasswordPolicy(ByVal strPassword As String, ByVal objUser As CYRITO.clsUser)

        Try

            ' Both the policy and the minimum length come from the current configuration.
            If Not VALRAVAN.clsUser.IsPasswordFollowingPasswordPolicy(strPassword, _
                                                        CType(gobjGlobalData.CurrentConfiguration.enmPasswordPolicy, GalneRen.Payroll.Enums.PasswordPolicy), _
                                                        gobjGlobalData.CurrentConfiguration.MinimumPasswordLength) Then

                DisplayValidationMessage("Password does not meet password policy." & vbNewLine.ToString() & vbNewLine.ToString() & "You must change your password now.")
                OpenPasswordChangeForm(objUser)
            End If

        Catch ex As Exception
            ' Rethrows unchanged, so the exception reaches ValidLogin's On Error handler.
            Throw
        End Try

    End Sub

    Private Sub DoesPasswordRequireChanging(ByVal dtmPasswordLastChanged As Date, ByVal objUser As CYRITO.clsUser)

        ' A change frequency of Never skips the age check entirely.
        If gobjGlobalData.CurrentConfiguration.enmPasswordChangeFrequency = GalneRen.Payroll.Enums.PasswordChangeFrequency.Never Then

        Else
            Try
                ' The day count in the message comes from the same frequency setting that drives
                ' the check.
                If VALRAVAN.clsUser.DoesPasswordRequireChanging(dtmPasswordLastChanged, _
                                                    CType(gobjGlobalData.CurrentConfiguration.enmPasswordChangeFrequency, GalneRen.Payroll.Enums.PasswordChangeFrequency)) Then

                    '' Display validation message only when user first logs in 
                    DisplayValidationMessage("Password is over " & GalneRen.Payroll.EnumConversion.clsEnumConversion.GetPasswordChangeFrequencyInDaysFromEnum(CType(gobjGlobalData.CurrentConfiguration.enmPasswordChangeFrequency, GalneRen.Payroll.Enums.PasswordChangeFrequency)) & " days old." & vbNewLine.ToString() & vbNewLine.ToString() & " You must change your password now.")
                    OpenPasswordChangeForm(objUser)
                End If

            Catch ex As Exception
                Throw
            End Try

        End If

    End Sub

    Private Sub OpenPasswordChangeForm(ByVal objUser As CYRITO.clsUser)

        Dim frmPwChange As frmPasswordChange

        Try
            ' The global current user is set to this user before the dialog opens and stays set
            ' afterwards.
            gobjGlobalData.CurrentUser = objUser
            frmPwChange = New frmPasswordChange
            With frmPwChange
                ' Marks the change as mandatory for the dialog.
                .MandatoryChange = True
                .ShowDialog()
                ' ShowDialog does not dispose the form when it closes, so it is disposed
                ' explicitly here.
                .Dispose()
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
