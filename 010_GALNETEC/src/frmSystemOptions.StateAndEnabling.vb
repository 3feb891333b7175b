Imports GALNETEC.modEnums
Imports CYRITO.clsQTACBL
Imports CYRITO.clsConfiguration
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports GalneRen

Partial Friend Class frmSystemOptions
    Inherits System.Windows.Forms.Form

    ' Variables

    ' Business Service layer object

    Private Property Configuration() As CYRITO.clsConfiguration
        Get
            Configuration = mobjConfiguration
        End Get
        Set(ByVal Value As CYRITO.clsConfiguration)
            mobjConfiguration = Value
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

    Public Property ModificationMode() As qgModificationModeEnum
        Get
            ModificationMode = mlngModificationMode
        End Get
        Set(ByVal Value As qgModificationModeEnum)
            mlngModificationMode = Value
        End Set
    End Property

	Public Property Dirty() As Boolean
		Get
			Dirty = mblnDirty
		End Get
		Set(ByVal Value As Boolean)
			' Purpose : Sets the dirty flag and controls the modificationmode

            Dim lngForm As qgFormStateEnum

			' Errors raised under the bare "GALNETEC" source get this property's name, then are
			' raised again to the caller. A source already set by a deeper procedure is kept.
			On Error GoTo Dirty_ProcError

			' Changes made while the form is still being loaded are ignored. This stops
			' PopulateForm from marking the record as modified.
			If Populated Then
                If Not mblnDirty Then
					If Value Then
                    End If
                End If
				' True enables Save. False disables Save and returns the mode to update, so a
				' cleared flag always means there is nothing left to save.
				If Value Then
					' The record has been modified or is being added
                    lngForm = qgFormStateEnum.qgFormStateModification
                Else
                    lngForm = qgFormStateEnum.qgFormStateDefault
                    ModificationMode = qgModificationModeEnum.qgModificationModeUpdate
                End If
                mblnDirty = Value
                ' The button and option states are rebuilt on every change, in both directions.
                EnableControls(lngForm)
                ' The tabs are refreshed for the current tab, so switching the dirty state never
                ' moves the selection.
                EnableTabs(tabSystemOptions.SelectedIndex)
            End If

Dirty_ProcExit:
			Exit Property

Dirty_ProcError:
            If UCase((Err.Source)) = "GALNETEC" Then Err.Source = "frmSystemOptions.Dirty (Property Let)"
			Err.Raise(Err.Number, Err.Source, Err.Description)
		End Set
	End Property

	Public Property DirtyP45() As Boolean
		Get
			DirtyP45 = mblnDirtyP45
		End Get
		Set(ByVal Value As Boolean)
			' Purpose : This property flags if change have been made 
			'           to the employees details for the temporary
			'           leavers report.

			On Error GoTo DirtyP45_ProcError

			' Like Dirty, this is ignored until the form has been populated.
			If Populated Then
                mblnDirtyP45 = Value
            End If

DirtyP45_ProcExit:
			Exit Property

DirtyP45_ProcError:
            If UCase((Err.Source)) = "GALNETEC" Then Err.Source = "frmSystemOptions.DirtyP45 (Property Let)"
			Err.Raise(Err.Number, Err.Source, Err.Description)
		End Set
    End Property

    Private Function Initialise() As Boolean

        On Error GoTo Initialise_ProcError

        ' Populated stays False until PopulateForm has filled every control. Control events raised
        ' while loading therefore cannot set the dirty flags.
        Populated = False

        Call GetDatabaseFileSpec(mstrDatabaseFileSpec)
        Call SelectVersionResponerUserInfo(gobjGlobalData.CurrentUser)
        ' The configuration must be loaded before it is passed on below and before PopulateForm
        ' reads it.
        Call gobjCYRITO.TorteTecSelectConfiguration(Configuration)

        Call SelectVersionResponerConfigInfo(Configuration)
        Call DisplayFormIcon(Me)

        ' Set the tab to the first tab
        tabSystemOptions.SelectTab(0)

        ' Populate the form
        Call PopulateForm()

        ' This is set before Dirty and DirtyP45 are cleared. Their setters do nothing while
        ' Populated is False, so Save would never be disabled and the mode never set if the order
        ' were reversed.
        Populated = True
        Dirty = False
        DirtyP45 = False

Initialise_ProcExit:
        Exit Function

Initialise_ProcError:
        If UCase((Err.Source)) = "GALNETEC" Then Err.Source = "frmSystemOptions.Initialise"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    Private Sub EnableControls(ByVal vlngState As qgFormStateEnum)
        ' Parameters: vlngState - the state to which the form 
        '                         should be set
        ' Purpose : Controls the status of the controls on the form
        '           according to the state

        On Error GoTo EnableControls_ProcError
        ' Activate the controls according to the module state
        Select Case vlngState
            ' Any other state leaves both buttons as they were.
            Case qgFormStateEnum.qgFormStateDefault
                cmdSave.Enabled = False
                cmdClose.Enabled = True

            Case qgFormStateEnum.qgFormStateModification
                cmdSave.Enabled = True
                cmdClose.Enabled = True
        End Select

        ' Funding allocation, statutory funding adjustment and hourly net calculation are open
        ' only to the Specialist licence. They are re-evaluated on every call, not only at load.
        If gobjGlobalData.Specialist Then
            chkAutoAllocateFunding.Enabled = True
            chkAutoAdjustForStatutoryFunding.Enabled = True
            chkHourlyNetCalc.Enabled = True
        Else
            chkAutoAllocateFunding.Enabled = False
            chkAutoAdjustForStatutoryFunding.Enabled = False
            chkHourlyNetCalc.Enabled = False
        End If
        ' Parallel run, do-not-adjust and comp ref are open to the Bureau or Specialist licence.
        If gobjGlobalData.Bureau Or gobjGlobalData.Specialist Then
            chkNoParallelRun.Enabled = True
            chkDoNotAdjust.Enabled = True
            chkCompRef.Enabled = True
        Else
            chkNoParallelRun.Enabled = False
            chkDoNotAdjust.Enabled = False
            chkCompRef.Enabled = False
        End If
        ' Only a supervisor may change the password policy.
        If gobjGlobalData.CurrentUser.Supervisor Then
            chkEnforcePasswordPolicy.Enabled = True
        Else
            chkEnforcePasswordPolicy.Enabled = False
        End If

        ' This runs after the password policy checkbox is set, so its enabled state is current
        ' when the minimum length control is handled.
        EnableMinimumPasswordLength()

EnableControls_ProcExit:
        Exit Sub

EnableControls_ProcError:
        If UCase((Err.Source)) = "GALNETEC" Then Err.Source = "frmSystemOptions.EnableControls"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    Private Sub TidyForm()
        On Error GoTo TidyForm_ProcError

TidyForm_ProcExit:
        Exit Sub

TidyForm_ProcError:
        If UCase((Err.Source)) = "GALNETEC" Then Err.Source = "frmSystemOptions.TidyForm"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    Private Function LockUnlockUser(ByVal vlngPKUser As Object, ByVal vlngAction As TorteTecRecLockEnum, ByRef rstrUserName As String, ByRef rdtmLockDate As Date) As Boolean
        ' Parameters: vlngPKUser - pk of the user to be locked/unlocked
        '             vlngAction - lock/unlock
        ' Returns   : True if successful, else false
        ' Purpose   : Lock or unlock the specified user

        Dim blnOK As Boolean

        On Error GoTo LockUnlockUser_ProcError

        ' vlngPKUser must convert to Integer. A value that does not convert raises an error, which
        ' the handler below raises again with this function's name.
        blnOK = gobjCYRITO.TorteTecLockUnlockUser(CInt(vlngPKUser), vlngAction)

LockUnlockUser_ProcExit:
        ' This is reached only on success. On error the handler raises, so False is never returned
        ' for a failure that raised.
        LockUnlockUser = blnOK
        Exit Function

LockUnlockUser_ProcError:
        If UCase((Err.Source)) = "GALNETEC" Then Err.Source = "frmSystemOptions.LockUnlockUser"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

End Class
