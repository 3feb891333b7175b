' Lets the user pick prepared XML return files from the application's XML folder, schedule each
' one for a date and time, and then send the due ones either on a timer or all at once. Saving a
' schedule stores a Submission record through gobjCYRITO and renames the file with a "Scheduled "
' prefix, which takes it out of the file picker's patterns. The list view is rebuilt from the
' stored records and strips that prefix for display. When an entry is sent, RunSubmission shows a
' send form modally for it, and DeleteSubmission then drops the record and the scheduled file,
' keeping a "Pending " copy under the conditions it checks. Populated must be False while code
' fills fields, so that their change events do not mark the form dirty.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports MSXML2
Imports CYRITO
Imports System.IO
Imports System.Xml

Imports GovGateway
Imports System.Security
Imports System.Web

Friend Class frmSubmission
    Inherits System.Windows.Forms.Form

    Private Const mstr_MODULE_NAME As String = "frmSubmission"
    ''' <summary>
    ''' Format passed to FormatString when a date text and an hh:mm time text are joined into one
    ''' value for CDate; SaveSubmission and UpdateSubmission both use it.
    ''' </summary>
    Private Const mstr_DATE_TIME_FORMAT As String = "dd/mm/yyyy hh:mm"

    ''' <summary>
    ''' Form states understood by EnableControls: the default state disables cmdUpdate and the
    ''' modification state enables it, while any other value leaves cmdUpdate as it is.
    ''' </summary>
    Private Enum qgFormStateEnum
        qgFormStateDefault
        qgFormStateModification
    End Enum

    ''' <summary>
    ''' Written only through the Dirty property, which ignores writes while Populated is False.
    ''' </summary>
    Private mblnDirty As Boolean
    ''' <summary>
    ''' False while Initialise or PopulateCurrentSubmission fill controls, so the TextChanged
    ''' handlers that assign Dirty have no effect during loads driven by code.
    ''' </summary>
    Private mblnPopulated As Boolean
    ''' <summary>
    ''' Passed to EnableControls whenever controls are re-evaluated; within this form only the Dirty
    ''' setter changes it.
    ''' </summary>
    Private mlngModificationMode As qgModificationModeEnum

    Private mcolSections As clsSections

    ''' <summary>
    ''' Company key parsed from the last XML file name examined; it is -1 when the name ends in no
    ''' numeric suffix.
    ''' </summary>
    Private mlngPKCompany As Integer
    ''' <summary>
    ''' RTI log key taken from an RTI file name in RunSubmission and handed to the send form before
    ''' it is shown.
    ''' </summary>
    Private mlngPKTRILog As Integer
    ''' <summary>
    ''' Company that was current when the form initialised; cmdCancel puts it back into the global
    ''' data.
    ''' </summary>
    Private mobjCurrentCompany As clsCompany
    ''' <summary>
    ''' Held as Object, so count, CollectionObj and Item are resolved late under Option Strict Off;
    ''' PopulatelvwSubmissions refills it from the database, and the timer and submit-now loops walk
    ''' it.
    ''' </summary>
    Private mcolSubmissions As Object = New clsSubmissions
    Private WithEvents mobjProcessor As clsSubmissionProcessor

    ''' <summary>
    ''' Set by RunSubmission for file names containing RTI and copied onto the send form.
    ''' </summary>
    Public Property PKTRILog As Integer
        Get
            Return mlngPKTRILog
        End Get
        Set(value As Integer)
            mlngPKTRILog = value
        End Set
    End Property

    Public Property ModificationMode() As qgModificationModeEnum
        Get
            ModificationMode = mlngModificationMode
        End Get
        Set(ByVal value As qgModificationModeEnum)
            mlngModificationMode = value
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

    Public Property Dirty() As Boolean
        Get
            Dirty = mblnDirty
        End Get

        Set(ByVal Value As Boolean)

            On Error GoTo ErrLabel

            ' Ignored while controls are filled by code, so TextChanged events raised during loads
            ' leave the flag and the mode untouched.
            If Populated Then

                ' True switches to insert mode and False to update mode before the flag is stored
                ' and EnableControls reads the new mode.
                If Value Then
                    ModificationMode = qgModificationModeEnum.qgModificationModeInsert
                Else
                    ModificationMode = qgModificationModeEnum.qgModificationModeUpdate
                End If

                mblnDirty = Value
                EnableControls(ModificationMode)

            End If

            Exit Property

ErrLabel:
            With Err
                .Source = "frmSubmission.Dirty (Property Let)"
                .Description = .Description & ", Line: " & CStr(Err.Erl)
                DisplayErrorMessage(Err)
            End With

        End Set
    End Property

    Private Sub cmdActivate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActivate.Click

        On Error GoTo ErrLabel


        ' Starts the schedule timer for the entries currently in the list.
        ActivateSchedule()

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdActivate_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Dim frm As frmMain

        On Error GoTo ErrLabel

        ' Stops the schedule timer and disposes any open send form before the form closes.
        DeactivateTimer()
        ' Puts back the company captured in Initialise, so the main form's tree is rebuilt for
        ' that company.
        gobjGlobalData.CurrentCompany = mobjCurrentCompany

        'populate RTI nodes if configuration allows RTI and company is set up for RTI
        If gobjGlobalData.CurrentConfiguration.RTIEnabled Then
            Dim FormCollection As FormCollection = Application.OpenForms() ' Obtain Form Collection
            ' Looks up the open main form by name in the application's open forms and rebuilds its
            ' tree view for the restored company's name.
            frm = FormCollection("frmMain")
            frm.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
        End If

        Me.Close()
        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdCancel_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdDeactivate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeactivate.Click

        On Error GoTo ErrLabel

        ' Same teardown as cancel but without closing: the timer is turned off, Activate is
        ' re-enabled and any open send form is disposed.
        DeactivateTimer()

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdDeactivate_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        On Error GoTo ErrLabel

        DeleteSubmissionRecord()

        ' The edit fields and Activate are enabled only while at least one scheduled entry remains
        ' after the delete.
        If lvwSubmissions.Items.Count > 0 Then
            mecEditDate.Enabled = True
            mecEditTime.Enabled = True
            cmdActivate.Enabled = True
        Else
            mecEditDate.Enabled = False
            mecEditTime.Enabled = False
            cmdActivate.Enabled = False
        End If

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdDelete_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdInverseSelection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInverseSelection.Click

        Dim intCount As Integer

        On Error GoTo ErrLabel

        ' Save starts disabled and is enabled only if the inversion leaves at least one entry
        ' newly selected; e.g. with three files of which one is selected, the other two become
        ' selected and Save is enabled, but with all three selected, all are cleared and Save
        ' stays off.
        cmdSave.Enabled = False

        For intCount = 0 To filSelection.Items.Count - 1

            If filSelection.GetSelected(intCount) = False Then
                filSelection.SetSelected(intCount, True)
                cmdSave.Enabled = True
            Else
                filSelection.SetSelected(intCount, False)
            End If
        Next

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdInverseSelection_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

        On Error GoTo ErrLabel

        SaveSubmission()

        ' After saving, the edit fields, Activate and Submit Now follow whether any scheduled
        ' entries exist.
        If lvwSubmissions.Items.Count > 0 Then
            mecEditDate.Enabled = True
            mecEditTime.Enabled = True
            cmdActivate.Enabled = True
            btnSubmitNow.Enabled = True
        Else
            mecEditDate.Enabled = False
            mecEditTime.Enabled = False
            cmdActivate.Enabled = False
            btnSubmitNow.Enabled = False
        End If

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdSave_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click

        Dim intCount As Integer

        On Error GoTo ErrLabel

        For intCount = 0 To filSelection.Items.Count - 1
            filSelection.SetSelected(intCount, True)
        Next

        ' Same rule as EnableControls: Save needs at least one selected file and a scheduled time
        ' of five characters, such as 09:30; otherwise the activate message label is shown.
        If filSelection.SelectedItems.Count > 0 And mecScheduledTime.Text.Length = 5 Then
            cmdSave.Enabled = True
            lblActivateMsg.Visible = False
        Else
            cmdSave.Enabled = False
            lblActivateMsg.Visible = True
        End If

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdSelectAll_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdTPVS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTPVS.Click
        On Error GoTo ErrLabel

        ' Marks the run as a test and points it at a test endpoint before starting the schedule;
        ' EnableControls shows this button only when its developer folder exists.
        gobjGlobalData.FBITest = True
        gobjGlobalData.TestWebsite = "https://www.tpvs.hmrc.gov.uk/EOY/post.slt"

        ActivateSchedule()

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdTPVS_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click

        On Error GoTo ErrLabel

        UpdateSubmission()

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdUpdate_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdVSIPS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVSIPS.Click

        On Error GoTo ErrLabel

        ' Same as the other test button, but with a different test endpoint.
        gobjGlobalData.FBITest = True
        gobjGlobalData.TestWebsite = "https://test-transaction-engine.tax.service.gov.uk/submission"

        ActivateSchedule()

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.cmdVSIPS_Click"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub filSelection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles filSelection.SelectedIndexChanged

        Dim strFileName As String

        On Error GoTo ErrLabel

        With filSelection
            ' The company key is parsed only when a file is selected; otherwise the previous key
            ' stays and the controls are just re-evaluated.
            If .SelectedItems.Count > 0 Then
                strFileName = .Items(filSelection.SelectedIndex)
                mlngPKCompany = ReturnPKCompanyFromXML(strFileName)
            End If
        End With

        EnableControls(ModificationMode)

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.Form_Load"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub filSelection_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles filSelection.DoubleClick

        Dim strFileName As String

        On Error GoTo ErrLabel

        With filSelection
            ' Opens the selected XML file with the shell's default handler for its type.
            strFileName = .Items(filSelection.SelectedIndex)
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\XML\" & strFileName)
        End With

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.filSelection_DblClick"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Function Initialise() As Boolean

        On Error GoTo ErrLabel

        ' Cleared first, so TextChanged events raised while the defaults and lists are filled do
        ' not mark the form dirty.
        Populated = False
        DisplayFormIcon(Me)

        ' SetDefaults must run before EnableControls, which reads the file selection and the
        ' scheduled time text; the list view needs its columns before it is filled, and
        ' PopulateCurrentSubmission reads the list's focused row.
        SetDefaults()
        EnableControls(ModificationMode)
        cmdDeactivate.Enabled = False
        SetUplvwSubmissions()
        PopulatelvwSubmissions()
        PopulateCurrentSubmission()
        ' Save and Activate start disabled whatever EnableControls decided just before.
        cmdSave.Enabled = False
        cmdActivate.Enabled = False

        'used to restore the current company after the update
        mobjCurrentCompany = gobjGlobalData.CurrentCompany

        ' Reached only on success; if an earlier step fails, Populated stays False and writes to
        ' Dirty remain ignored.
        Populated = True

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.Initialise"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function

    ''' <summary>
    ''' Points the file list at the XML folder with the return-type name patterns, selects the first
    ''' file, fills the current and scheduled date fields and the current time, and sets the
    ''' no-delay box from configuration; it always returns False.
    ''' </summary>
    Function SetDefaults()
        'This function sets the default dates/times when the screen loads

        On Error GoTo ErrLabel

        Dim dteDate As Date
        Dim dteTime As Date

        dteDate = Today
        dteTime = TimeOfDay
        SetDefaults = False

        ' Only files matching these prefixes appear, so a file renamed with the "Scheduled "
        ' prefix after saving drops out of the list.
        filSelection.Path = My.Application.Info.DirectoryPath & "\XML\"
        filSelection.Pattern = "EOY*.xml;P45*.xml;P46*.xml;WNU*.xml;CIS*.xml;P14*.xml;P35*.xml;RTI*.xml"

        ' Selecting the first file lets the selection handler parse its company key.
        If filSelection.Items.Count > 0 Then

            filSelection.SelectedIndex = 0

        End If

        mecCurrentDate.Text = FormatString(dteDate, "dd/mm/yyyy")
        mecCurrentTime.Text = FormatString(dteTime, "hh:mm")
        ' Only the scheduled date is pre-filled; the scheduled time is left empty, so Save stays
        ' disabled until five characters are entered.
        mecScheduledDate.Text = FormatString(dteDate, "dd/mm/yyyy")

        lblInfo.Text = "Submisson Schedule Active"

        prgSubmission.Visible = False

        If gobjGlobalData.CurrentConfiguration.FBINoDelay Then
            chkNoDelay.Checked = True
        Else
            chkNoDelay.Checked = False
        End If

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.SetDefaults"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function

    Private Sub frmSubmission_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F1 opens help for this form.
        If (e.KeyCode = Windows.Forms.Keys.F1) Then

            ShowHelp(Me)

        End If
    End Sub
    Private Sub frmSubmission_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo ErrLabel

        Initialise()
        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.Form_Load"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub lvwSubmissions_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwSubmissions.ColumnClick

        With lvwSubmissions
            ' Shows the clicked column's width after passing it through TwipsPerPixelXNET.
            MsgBox(TwipsPerPixelXNET((.Columns.Item(eventArgs.Column)).Width))
        End With
    End Sub

    Private Sub lvwSubmissions_ItemClick(ByVal item As System.Windows.Forms.ListViewItem)
        PopulateCurrentSubmission()
    End Sub

    Private Sub mecEditDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecEditDate.TextChanged
        ' Every edit to the selected entry's date or time goes through Dirty, which acts only once
        ' the form is populated.
        Dirty = True
    End Sub

    Private Sub mecEditDate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecEditDate.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' The control name is passed explicitly, so ValidateControl does not fall back to the
        ' form's ActiveControl.
        If Not ValidateControl("mecEditDate") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub mecEditTime_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecEditTime.TextChanged
        Dirty = True
    End Sub

    Private Sub mecEditTime_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecEditTime.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecEditTime") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub mecScheduledDate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecScheduledDate.Enter
        ' Selects the masked text from its start when the field is entered.
        SelectMaskedEditText(mecScheduledDate, 0)
    End Sub

    Private Sub mecScheduledDate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecScheduledDate.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecScheduledDate") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub mecScheduledTime_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mecScheduledTime.KeyUp
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000
        Dim dteTime As Date

        dteTime = TimeOfDay

        Select Case KeyCode
            ' F2 fills in the time one minute from now, e.g. 14:07 when the clock reads 14:06.
            Case System.Windows.Forms.Keys.F2
                mecScheduledTime.Text = FormatString(dteTime.AddMinutes(1), "hh:mm")

        End Select

    End Sub

    Private Sub mecScheduledTime_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecScheduledTime.TextChanged
        SelectMaskedEditText(mecScheduledTime, 0)
    End Sub

    Private Sub mecScheduledTime_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecScheduledTime.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecScheduledTime") Then
            Cancel = True
        End If
        ' Re-evaluating controls here lets Save become enabled as soon as a complete time has been
        ' validated.
        EnableControls(ModificationMode)
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' On each tick, walks the stored submissions: entries whose scheduled file is gone are
    ''' dropped, and due entries are sent with RunSubmission and then removed with DeleteSubmission.
    ''' In no-delay mode every due entry is sent in one pass; otherwise one entry at most is sent
    ''' per tick, and only while SendNextSubmission is True.
    ''' </summary>
    Private Sub tmrSchedule_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrSchedule.Tick
        Dim dteSystemDate As Date
        Dim objSubmission As clsSubmission
        Dim lngPK As Integer
        Dim strUniqueID As String = ""
        Dim blnRestartTimer As Boolean

        On Error GoTo ErrLabel

        dteSystemDate = Today

        If mcolSubmissions.count > 0 Then

            For Each objSubmission In mcolSubmissions.CollectionObj

                ' A record whose "Scheduled " file has vanished from the XML folder cannot be
                ' sent, so the record is deleted and both lists are rebuilt.
                If File.Exists(My.Application.Info.DirectoryPath & "\XML\" & objSubmission.EOYFileName) = False Then
                    DeleteSubmission(objSubmission.PKSubmission)
                    filSelection.Refresh()
                    PopulatelvwSubmissions()
                    PopulateCurrentSubmission()
                Else
                    ' For RTI entries the unique ID is cut from the name by skipping "Scheduled
                    ' RTI" plus three more characters and keeping everything up to and including
                    ' the first closing brace; e.g. "Scheduled RTIFPS {ABC} Demo 42.xml" leaves "
                    ' {ABC} Demo 42.xml", the brace is at index 5, and the trimmed ID is "{ABC}".
                    If objSubmission.EOYFileName.Substring(0, 13) = "Scheduled RTI" And gobjGlobalData.SendNextSubmission = True Then

                        strUniqueID = objSubmission.EOYFileName.Substring("Scheduled RTI".Length + 3)
                        lngPK = strUniqueID.IndexOf("}")
                        ' Without a closing brace the global UniqueID keeps its previous value.
                        If lngPK >= 0 Then

                            strUniqueID = strUniqueID.Substring(0, lngPK + 1)
                            gobjGlobalData.UniqueID = strUniqueID.Trim

                        End If

                    End If

                    If chkNoDelay.Checked = True Then
                        ' The current date and hour:minute are joined as text and converted by
                        ' late binding for the comparison, so seconds are ignored and an entry
                        ' becomes due within the minute it is scheduled for.
                        If objSubmission.FBIScheduleDateTime <= dteSystemDate & " " & Hour(Now) & ":" & Minute(Now) Then
                            ' No-delay mode stops the timer before the first due item and sends
                            ' every due item in this pass back to back. The timer is turned back
                            ' on after the pass while the schedule is still active.
                            tmrSchedule.Enabled = False
                            blnRestartTimer = True
                            RunSubmission(objSubmission.EOYFileName)
                            DeleteSubmission(objSubmission.PKSubmission)
                        End If
                    Else
                        ' Delayed mode clears SendNextSubmission before sending one due entry, so
                        ' later ticks send nothing until the flag is True again; within this form
                        ' only ActivateSchedule sets it True.
                        If objSubmission.FBIScheduleDateTime <= dteSystemDate & " " & Hour(Now) & ":" & Minute(Now) And gobjGlobalData.SendNextSubmission Then
                            gobjGlobalData.SendNextSubmission = False
                            RunSubmission(objSubmission.EOYFileName)
                            DeleteSubmission(objSubmission.PKSubmission)
                            Exit For
                        End If
                    End If

                End If
            Next
        End If

        ' cmdDeactivate.Enabled serves as the schedule-active flag here: ActivateSchedule sets it
        ' True and DeactivateTimer sets it False.
        If blnRestartTimer And cmdDeactivate.Enabled Then
            tmrSchedule.Enabled = True
        End If

        ' Once every entry has been sent or dropped, the schedule switches itself off.
        If lvwSubmissions.Items.Count = 0 Then
            DeactivateTimer()
        End If

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.tmrSchedule_Timer"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            ' Unlike the other handlers, this one raises the error again with the line appended
            ' instead of showing it.
            .Raise(.Number, .Source, .Description)
        End With
    End Sub

    Private Sub tmrTime_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrTime.Tick
        Dim dteTime As Date
        Dim dteSystemDate As Date

        Dim objSubmission As clsSubmission
        Dim dblTimeInMilliseconds As Double

        On Error GoTo ErrLabel

        dteSystemDate = Today
        dteTime = TimeOfDay

        ' Refreshes the current date and time display on every tick.
        mecCurrentDate.Text = FormatString(dteSystemDate, "dd/mm/yyyy")
        mecCurrentTime.Text = FormatString(dteTime, "hh:mm")

        ' The progress bar tracks the seconds of the current minute, 0 to 59, against the maximum
        ' of 60 that ActivateSchedule sets.
        Me.prgSubmission.Value = CSng(FormatString(dteTime, "ss"))

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.tmrTime_Timer"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' Recomputes enabled and visible states from the file selection, the scheduled list and the
    ''' time text; the load, selection, validation and Dirty paths all call it.
    ''' </summary>
    Private Sub EnableControls(ByVal vlngState As qgFormStateEnum)
        On Error GoTo ErrLabel

        '' placed modification mode in here
        Select Case vlngState
            Case qgFormStateEnum.qgFormStateDefault
                cmdUpdate.Enabled = False

            Case qgFormStateEnum.qgFormStateModification
                cmdUpdate.Enabled = True
        End Select

        ShowControlColourControl(mecCurrentDate, qgControlTypeEnum.qgControlTypedisplay)
        ShowControlColourControl(mecCurrentTime, qgControlTypeEnum.qgControlTypedisplay)


        ' Save needs a selected file and a scheduled time of exactly five characters; the message
        ' label shows whenever either is missing.
        If filSelection.SelectedItems.Count > 0 And mecScheduledTime.Text.Length = 5 Then
            lblActivateMsg.Visible = False
            cmdSave.Enabled = True
        Else
            lblActivateMsg.Visible = True
            cmdSave.Enabled = False
        End If

        If lvwSubmissions.SelectedItems.Count > 0 Then
            cmdDelete.Enabled = True
        Else
            cmdDelete.Enabled = False
        End If

        If lvwSubmissions.Items.Count > 0 Then
            btnSubmitNow.Enabled = True
        Else
            btnSubmitNow.Enabled = False
        End If

        If filSelection.SelectedItems.Count > 0 Then
            cmdDeleteSelection.Enabled = True
        Else
            cmdDeleteSelection.Enabled = False
        End If

        ' When this developer folder exists on the machine, FBITest is switched on and both test
        ' buttons are shown on each re-evaluation.
        If System.IO.Directory.Exists("C:\TALMEVIK Developer") Then
            gobjGlobalData.FBITest = True
            cmdTPVS.Visible = True
            cmdVSIPS.Visible = True
        Else
            cmdTPVS.Visible = False
            cmdVSIPS.Visible = False
        End If

        If lvwSubmissions.Items.Count > 0 Then
            mecEditDate.Enabled = True
            mecEditTime.Enabled = True
            cmdActivate.Enabled = True
        Else
            mecEditDate.Enabled = False
            mecEditTime.Enabled = False
            cmdActivate.Enabled = False
        End If

        ' lblInfo is hidden on every call, so the label that ActivateSchedule shows is hidden
        ' again the next time controls are re-evaluated.
        lblInfo.Visible = False

        ' Submit Now is visible only when the global SubmitNow setting is on; its enabled state,
        ' set above, depends on the list having entries.
        If gobjGlobalData.SubmitNow Then
            btnSubmitNow.Visible = True
        Else
            btnSubmitNow.Visible = False
        End If

        Exit Sub

ErrLabel:
        With Err
            .Source = "frmSubmission.EnableControls"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Sub
    ''' <summary>
    ''' Checks one named field, or the active control when no name is given, showing a message and
    ''' reselecting text on failure; it returns True unless a check fails.
    ''' </summary>
    Private Function ValidateControl(Optional ByVal vstrControlName As String = "") As Boolean

        On Error GoTo ErrLabel

        Dim dteSystemDate As Date
        Dim ctlSender As Control

        dteSystemDate = Today

        ValidateControl = True

        ctlSender = Me.ActiveControl

        Dim strValidationControl As String

        If vstrControlName <> "" Then
            strValidationControl = vstrControlName
        Else
            strValidationControl = ctlSender.Name
        End If

        Select Case strValidationControl
            Case "mecScheduledDate"
                ' The date text is rebuilt as day, month and year joined by the system date
                ' separator before IsDate, so the check follows local date settings.
                If mecScheduledDate.Text <> DateEmpty() Then
                    Dim strDate As String
                    strDate = mecScheduledDate.Text
                    strDate = LeftString(strDate, 2) & DateSeparator() & Mid(strDate, 4, 2) & DateSeparator() & RightString(strDate, 4)
                    If IsDate(strDate) = False Then
                        Call DisplayValidationMessage("Invalid Date")
                        SelectMaskedEditText(mecScheduledDate, 0)
                        ValidateControl = False
                    Else
                        ' The allowed range is today through today plus three days, compared as
                        ' Julian day numbers; with today the 10th, the 13th passes and the 14th is
                        ' rejected.
                        If CDate2Julian(CDate(FormatString(strDate, "dd/MM/yyyy"))) > CDate2Julian(CDate(FormatString(DateAdd(DateInterval.Day, 3, dteSystemDate), "dd/MM/yyyy"))) Then
                            Call DisplayValidationMessage("Date can not be more than 2 days in the future.")
                            SelectMaskedEditText(mecScheduledDate, 0)
                            ValidateControl = False
                        ElseIf CDate2Julian(CDate(FormatString(strDate, "dd/MM/yyyy"))) < CDate2Julian(CDate(FormatString(dteSystemDate, "dd/MM/yyyy"))) Then
                            Call DisplayValidationMessage("Date  can not be in the past.")
                            SelectMaskedEditText(mecScheduledDate, 0)
                            ValidateControl = False
                        End If
                    End If
                End If
            Case "mecEditDate"
                If mecEditDate.Text <> DateEmpty() Then
                    Dim strDate As String
                    strDate = mecEditDate.Text
                    ' Unlike the scheduled date, the edit date is reassembled year first:
                    ' dd/mm/yyyy text becomes yyyy, mm and dd joined by the separator.
                    strDate = RightString(strDate, 4) & DateSeparator() & Mid(strDate, 4, 2) & DateSeparator() & LeftString(strDate, 2)
                    If IsDate(strDate) = False Then
                        Call DisplayValidationMessage("Invalid Date")
                        SelectMaskedEditText(mecEditDate, 0)
                        ValidateControl = False
                    Else
                        If CDate2Julian(CDate(FormatString(strDate, "dd/MM/yyyy"))) > CDate2Julian(CDate(FormatString(DateAdd(DateInterval.Day, 3, dteSystemDate), "dd/MM/yyyy"))) Then
                            Call DisplayValidationMessage("Date can not be more than 2 days in the future.")
                            SelectMaskedEditText(mecEditDate, 0)
                            ValidateControl = False
                        ElseIf CDate2Julian(CDate(FormatString(strDate, "dd/MM/yyyy"))) < CDate2Julian(CDate(FormatString(dteSystemDate, "dd/MM/yyyy"))) Then
                            Call DisplayValidationMessage("Date  can not be in the past.")
                            SelectMaskedEditText(mecEditDate, 0)
                            ValidateControl = False
                        End If
                    End If
                End If

            Case "mecScheduledTime"
                ' A time shorter than two characters after trimming counts as empty and passes; a
                ' four-character entry is padded, so 12:3 becomes 12:30.
                If mecScheduledTime.Text <> DateEmpty() And Len(Trim(mecScheduledTime.Text)) > 1 Then
                    If mecScheduledTime.Text.Length = 4 Then
                        mecScheduledTime.Text = mecScheduledTime.Text & "0"
                    End If
                    If mecScheduledTime.Text.Length < 5 Then
                        Call DisplayValidationMessage("Invalid Time")
                        SelectMaskedEditText(mecScheduledTime, 0)
                        ValidateControl = False
                    ElseIf mecScheduledTime.Text.Substring(0, 2) > 23 Then
                        Call DisplayValidationMessage("Invalid Time")
                        SelectMaskedEditText(mecEditDate, 0)
                        ValidateControl = False
                    ElseIf mecScheduledTime.Text.Substring(mecScheduledTime.Text.Length - 2, 2) > 59 Then
                        Call DisplayValidationMessage("Invalid Time")
                        SelectMaskedEditText(mecEditDate, 0)
                        ValidateControl = False
                    ElseIf CDate2Julian(CDate(FormatString(mecScheduledDate.Text, "dd/MM/yyyy"))) = CDate2Julian(CDate(FormatString(Now, "dd/MM/yyyy"))) Then
                        If FormatString(mecScheduledTime.Text, "hh:mm") < FormatString(Now(), "hh:mm") Then
                            Call DisplayValidationMessage("Time must be in the future")
                            SelectMaskedEditText(mecScheduledTime, 0)
                            ValidateControl = False
                        End If
                    End If
                End If

            Case "mecEditTime"
                If mecEditTime.Text <> DateEmpty() Then
                    ' Same hour and minute limits as the scheduled time, but a four-character
                    ' entry is not padded.
                    If mecEditTime.Text.Substring(0, 2) > 23 Then
                        Call DisplayValidationMessage("Invalid Time")
                        SelectMaskedEditText(mecEditDate, 0)
                        ValidateControl = False
                    ElseIf mecEditTime.Text.Substring(mecEditTime.Text.Length - 2, 2) > 59 Then
                        Call DisplayValidationMessage("Invalid Time")
                        SelectMaskedEditText(mecEditDate, 0)
                        ValidateControl = False
                    ElseIf CDate2Julian(CDate(FormatString(mecEditDate.Text, "dd/MM/yyyy"))) = CDate2Julian(CDate(FormatString(Now, "dd/MM/yyyy"))) Then
                        If FormatString(mecEditTime.Text, "hh:mm") < FormatString(Now(), "hh:mm") Then
                            Call DisplayValidationMessage("Time must be in the future")
                            SelectMaskedEditText(mecEditTime, 0)
                            ValidateControl = False
                        End If
                    End If

                End If

        End Select

        ctlSender = Nothing

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.ValidateControl"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function
    ''' <summary>
    ''' Turns each selected file into a stored Submission record for the entered date and time, and
    ''' renames the file so that the picker no longer lists it.
    ''' </summary>
    Private Function SaveSubmission() As Boolean

        Const cstrRTIFilename As String = "Scheduled"

        Dim intCount As Integer
        Dim objTempSubmission As clsSubmission = New clsSubmission
        Dim strFileName As String
        Dim strArchiveFileName As String

        On Error GoTo ErrLabel

        SaveSubmission = True

        'errors conditions
        'file already used
        'no date
        'no time
        'time invalid
        'scheduled time too soon / before now

        If filSelection.SelectedIndex = -1 Then
            ' With nothing selected, the function shows a message and returns True, because the
            ' result was set before this check.
            DisplayValidationMessage("There is no Xml file selected.")
            Exit Function
        End If


        ' The date must parse, and the time must be exactly five characters, meaning both digit
        ' pairs are entered. The combined value must also be later than now.
        If IsDate(mecScheduledDate.Text) Then
            If Len(mecScheduledTime.Text) = 5 Then
                If CDate(FormatString(mecScheduledDate.Text & " " & mecScheduledTime.Text, mstr_DATE_TIME_FORMAT)) > Now() Then
                    ' Hours under 24 and minutes under 60 are checked last, after the combined
                    ' value has already parsed.
                    If LeftString(mecScheduledTime.Text, 2) < 24 And CDbl(RightString(mecScheduledTime.Text, 2)) < 60 Then

                        objTempSubmission = New clsSubmission

                        ' Every selected file receives mlngPKCompany, which is parsed again from
                        ' each selected file's own name.
                        For intCount = 0 To filSelection.Items.Count - 1

                            If filSelection.GetSelected(intCount) Then
                                strFileName = filSelection.Items(intCount)
                                mlngPKCompany = ReturnPKCompanyFromXML(strFileName)

                                ' Duplicates are detected against the list view text, which is the
                                ' stored name with its prefix removed, so a file whose name is
                                ' already scheduled is refused.
                                If FileExistsInList(strFileName) Then
                                    Call DisplayValidationMessage("File is already scheduled to be sent.")
                                    SaveSubmission = False
                                Else

                                    ' -1 means ReturnPKCompanyFromXML found no numeric company key
                                    ' at the end of the name.
                                    If mlngPKCompany = -1 Then

                                        Call DisplayValidationMessage("Company Id in XMl filename is not valid.")

                                        SaveSubmission = False

                                    Else

                                        ' The same object is filled for every selected file; its
                                        ' stored name carries the "Scheduled " prefix that
                                        ' PopulatelvwSubmissions and DeleteSubmissionRecord later
                                        ' strip.
                                        With objTempSubmission
                                            .FKCompany = mlngPKCompany
                                            .EOYFileName = "Scheduled " & strFileName

                                            .FBIScheduleDateTime = CDate(FormatString(mecScheduledDate.Text & " " & mecScheduledTime.Text, mstr_DATE_TIME_FORMAT))
                                        End With

                                        If gobjCYRITO.TorteTecInsertEntity("Submission", objTempSubmission, -1) Then

                                            '' Insertion was successful, now that the record has been inserted in the database
                                            '' rename the source file in the XML folder so that it does not cause problems for later submissions
                                            strArchiveFileName = "Scheduled " & strFileName
                                            ' The copy and delete run only if the source file is
                                            ' still present, and they overwrite any file already
                                            ' carrying the prefixed name; if the insert fails, the
                                            ' file keeps its name and stays in the picker.
                                            If File.Exists(My.Application.Info.DirectoryPath & "/XML/" & strFileName) Then

                                                File.Copy(My.Application.Info.DirectoryPath & "/XML/" & strFileName, My.Application.Info.DirectoryPath & "/XML/" & strArchiveFileName, True)
                                                File.Delete(My.Application.Info.DirectoryPath & "/XML/" & strFileName)

                                            End If

                                            ' The return value reflects the last selected file
                                            ' processed: a later success sets it back to True
                                            ' after an earlier failure.
                                            SaveSubmission = True

                                        End If

                                    End If

                                End If

                            End If

                        Next

                        ' The list is rebuilt from the database after all inserts, and its first
                        ' row is focused so later reads of FocusedItem have a row.
                        PopulatelvwSubmissions()
                        filSelection.Refresh()
                        If lvwSubmissions.Items.Count > 0 Then
                            lvwSubmissions.FocusedItem = lvwSubmissions.Items.Item(0)
                        End If

                    Else
                        Call DisplayValidationMessage("Invalid Date Time")
                        SelectMaskedEditText(mecScheduledTime, 0)
                        SaveSubmission = False
                    End If
                Else
                    Call DisplayValidationMessage("You must choose a time in the future.")
                    SelectMaskedEditText(mecScheduledTime, 0)
                    SaveSubmission = False
                End If
            Else
                Call DisplayValidationMessage("Invalid Time")
                SelectMaskedEditText(mecScheduledTime, 0)
                SaveSubmission = False
            End If
        Else
            Call DisplayValidationMessage("Invalid Date")
            SelectMaskedEditText(mecScheduledDate, 0)
            SaveSubmission = False
        End If

        If objTempSubmission Is Nothing = False Then
            objTempSubmission = Nothing
        End If


        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.SaveSubmission"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function
    ''' <summary>
    ''' Drops the last four characters of the name, then scans it from the right; at each space it
    ''' tests whether the text after that space is numeric, and the first suffix that passes becomes
    ''' the company key, otherwise -1 is returned. E.g. "P46 Demo 42.xml" becomes "P46 Demo 42", the
    ''' last space is followed by "42", and if IsNumericNet accepts it the key is 42. When the last
    ''' suffix fails, earlier spaces are tried with longer suffixes.
    ''' </summary>
    Private Function ReturnPKCompanyFromXML(ByVal vstrFileName As String) As Integer
        On Error GoTo ErrLabel

        Dim intCount As Integer

        Const mstrDELIMITER As String = " "

        ReturnPKCompanyFromXML = -1

        vstrFileName = LeftString(vstrFileName, Len(vstrFileName) - 4)

        For intCount = Len(vstrFileName) To 1 Step -1
            If Mid(vstrFileName, intCount, 1) = mstrDELIMITER Then
                If IsNumericNet(RightString(vstrFileName, Len(vstrFileName) - intCount)) Then
                    ReturnPKCompanyFromXML = RightString(vstrFileName, Len(vstrFileName) - intCount)
                    Exit For
                End If
            End If
        Next

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.ReturnPKCompanyFromXML"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function
    ''' <summary>
    ''' Builds three detail columns without headers, for the file name, scheduled date and scheduled
    ''' time as PopulatelvwSubmissions fills them, with widths passed through TwipsPerPixelXNET; it
    ''' must run before the list is filled.
    ''' </summary>
    Private Function SetUplvwSubmissions() As Boolean

        On Error GoTo ErrLabel

        Dim objListItem As ListViewItem
        Dim objListSubItem As ListViewItem.ListViewSubItem
        Dim objColumnHeader As ColumnHeader

        With lvwSubmissions
            .View = System.Windows.Forms.View.Details
            .GridLines = True
            .HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
            objColumnHeader = .Columns.Add("")
            objColumnHeader.Width = TwipsPerPixelXNET(2250)
            objColumnHeader = .Columns.Add("")
            objColumnHeader.Width = TwipsPerPixelXNET(1060)
            objColumnHeader = .Columns.Add("")
            objColumnHeader.Width = TwipsPerPixelXNET(700)
        End With

        objListItem = Nothing
        objListSubItem = Nothing
        objColumnHeader = Nothing

        SetUplvwSubmissions = True

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.SetUplvwSubmissions"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function
    ''' <summary>
    ''' Reloads every Submission record into mcolSubmissions in ascending order and rebuilds the
    ''' list: each row's text is the stored name without "Scheduled ", its Tag holds the key as
    ''' text, and its date and time follow as subitems.
    ''' </summary>
    Private Function PopulatelvwSubmissions() As Boolean
        On Error GoTo ErrLabel

        Dim objSubmission As Object
        Dim dteDate As Date = Today
        Dim objListItem As ListViewItem
        Dim objListSubItem As ListViewItem.ListViewSubItem
        Dim intCount As Integer
        Dim objPreviousCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim strHour As String
        Dim strMinutes As String

        PopulatelvwSubmissions = False
        ' The list is cleared even when the select fails, which leaves it empty; the function
        ' still returns True in that case.
        lvwSubmissions.Items.Clear()

        If gobjCYRITO.TorteTecSelectEntities("Submission", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolSubmissions, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending) Then

            objPreviousCursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            With lvwSubmissions

                .Visible = False
                .FullRowSelect = True

                ' The collection is indexed from 1, unlike the list view.
                For intCount = 1 To mcolSubmissions.Count

                    ' Each stored name is expected to start with the ten-character "Scheduled "
                    ' prefix that SaveSubmission adds.
                    objListItem = New ListViewItem(Trim(mcolSubmissions.Item(intCount).EOYFileName.Substring("Scheduled ".Length)))
                    objListItem.Tag = CStr(mcolSubmissions.Item(intCount).PKSubmission)

                    objListSubItem = objListItem.SubItems.Add("")
                    If IsDate(DatePart(DateInterval.Day, mcolSubmissions.Item(intCount).FBIScheduleDateTime) & "/" & Month(mcolSubmissions.Item(intCount).FBIScheduleDateTime) & "/" & Year(mcolSubmissions.Item(intCount).FBIScheduleDateTime)) Then
                        ' A date earlier than today's is shown as today's date.
                        If CDate(mcolSubmissions.Item(intCount).FBIScheduleDateTime).Date < dteDate Then
                            ' Day and month are zero-padded to two digits, giving dd/MM/yyyy text
                            ' that PopulateCurrentSubmission reads back.
                            objListSubItem.Text = FormatString(DatePart(DateInterval.Day, dteDate), "00") & "/" & FormatString(Month(dteDate), "00") & "/" & Year(dteDate)
                        Else
                            objListSubItem.Text = FormatString(DatePart(DateInterval.Day, mcolSubmissions.Item(intCount).FBIScheduleDateTime), "00") & "/" & FormatString(Month(mcolSubmissions.Item(intCount).FBIScheduleDateTime), "00") & "/" & Year(mcolSubmissions.Item(intCount).FBIScheduleDateTime)
                        End If

                    End If

                    objListSubItem = objListItem.SubItems.Add("")

                    strHour = CStr(DatePart(DateInterval.Hour, mcolSubmissions.Item(intCount).FBIScheduleDateTime))
                    strMinutes = CStr(DatePart(DateInterval.Minute, mcolSubmissions.Item(intCount).FBIScheduleDateTime))

                    ' Hour and minute are padded by hand, so 9 and 5 become 09:05.
                    If Len(strHour) = 1 Then
                        strHour = "0" & strHour
                    End If
                    If Len(strMinutes) = 1 Then
                        strMinutes = "0" & strMinutes
                    End If

                    objListSubItem.Text = strHour & ":" & strMinutes

                    .Items.Add(objListItem)

                Next

                .Visible = True
                If .Items.Count > 0 Then
                    ' Focusing the first row gives PopulateCurrentSubmission and UpdateSubmission
                    ' a FocusedItem to read.
                    .FocusedItem = .Items.Item(0)
                End If
            End With

        End If

        System.Windows.Forms.Cursor.Current = objPreviousCursor

        objSubmission = Nothing
        objListItem = Nothing
        objListSubItem = Nothing

        PopulatelvwSubmissions = True

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.PopulatelvwSubmissions"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Function
    ''' <summary>
    ''' Copies the focused row's date and time into the edit fields, or clears both fields when the
    ''' list is empty.
    ''' </summary>
    Private Function PopulateCurrentSubmission() As Boolean

        On Error GoTo ErrLabel

        Dim blnPopulated As Boolean

        ' Populated is saved and forced False while the edit fields are filled, so their
        ' TextChanged events cannot set Dirty; the saved value is restored at the end.
        blnPopulated = Populated
        Populated = False

        Dim objListItem As ListViewItem
        Dim objListSubItem As ListViewItem.ListViewSubItem
        Dim strHour As String
        Dim strMinutes As String

        With lvwSubmissions
            If .Items.Count > 0 Then
                objListSubItem = .FocusedItem.SubItems.Item(1)
                If objListSubItem.Text = "" Then
                    ' Removing the mask before clearing the text and then reapplying it leaves the
                    ' masked field empty.
                    mecEditDate.Mask = ""
                    mecEditDate.Text = ""
                    mecEditDate.Mask = DateMask()
                Else
                    mecEditDate.Text = FormatString(objListSubItem.Text, DateFormat())
                End If

                objListSubItem = .FocusedItem.SubItems.Item(2)
                If objListSubItem.Text = "" Then
                    mecEditTime.Mask = ""
                    mecEditTime.Text = ""
                    mecEditTime.Mask = DateMask()
                Else

                    ' The time text is parsed and padded again, so a row showing 09:05 loads back
                    ' as 09:05.
                    strHour = DatePart(DateInterval.Hour, CDate(objListSubItem.Text))
                    strMinutes = DatePart(DateInterval.Minute, CDate(objListSubItem.Text))


                    If Len(strHour) = 1 Then
                        strHour = "0" & strHour
                    End If
                    If Len(strMinutes) = 1 Then
                        strMinutes = "0" & strMinutes
                    End If

                    mecEditTime.Text = strHour & ":" & strMinutes

                End If
            Else
                mecEditDate.Mask = ""
                mecEditDate.Text = ""
                mecEditDate.Mask = DateMask()
                mecEditTime.Mask = ""
                mecEditTime.Text = ""
                ' With an empty list the time field gets a fixed ##:## mask, whereas the row
                ' branches reapply DateMask to it.
                mecEditTime.Mask = "##:##"
            End If
        End With

        objListItem = Nothing
        objListSubItem = Nothing

        EnableControls(ModificationMode)

        Populated = blnPopulated

        PopulateCurrentSubmission = True

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.PopulateCurrentSubmission"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function
    ''' <summary>
    ''' For each selected row, loads the record by the key in its Tag, deletes it and renames its
    ''' "Scheduled " file back to the plain name, so the picker lists that file again.
    ''' </summary>
    Private Function DeleteSubmissionRecord() As Boolean

        On Error GoTo ErrLabel

        Dim objSubmissions As clsSubmissions
        Dim lngDeleteCount As Integer
        Dim lngCount As Integer
        Dim lngPK As Integer
        Dim strArchiveFileName As String
        Dim strRTIArchiveFileName As String

        If lvwSubmissions.SelectedItems.Count > 0 Then

            For lngCount = 0 To lvwSubmissions.SelectedItems.Count - 1

                lngPK = lvwSubmissions.SelectedItems.Item(lngCount).Tag
                ' The result is reset for each row, so it reflects only the last selected row.
                DeleteSubmissionRecord = False

                objSubmissions = New clsSubmissions
                If gobjCYRITO.TorteTecSelectEntity("Submission", lngPK, objSubmissions) Then

                    DeleteSubmissionRecord = gobjCYRITO.TorteTecDeleteEntity("Submission", objSubmissions.Item(1))

                    'remove Scheduled text
                    strArchiveFileName = objSubmissions.Item(1).EOYFileName
                    ' E.g. "Scheduled P46 Demo 42.xml" is restored as "P46 Demo 42.xml",
                    ' overwriting any file already there.
                    strRTIArchiveFileName = RightString(strArchiveFileName, Len(strArchiveFileName) - Len("Scheduled "))
                    If File.Exists(My.Application.Info.DirectoryPath & "/XML/" & strArchiveFileName) Then

                        File.Copy(My.Application.Info.DirectoryPath & "/XML/" & strArchiveFileName, My.Application.Info.DirectoryPath & "/XML/" & strRTIArchiveFileName, True)
                        File.Delete(My.Application.Info.DirectoryPath & "/XML/" & strArchiveFileName)

                    End If

                    ''file archived 
                    DeleteSubmissionRecord = True

                End If
                lngDeleteCount = lngDeleteCount + 1
            Next
        End If

        ' Both lists and the edit fields are refreshed even when no row was selected.
        PopulatelvwSubmissions()
        PopulateCurrentSubmission()
        filSelection.Refresh()

        objSubmissions = Nothing

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.DeleteSubmissionRecord"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Function
    ''' <summary>
    ''' Stops scheduled sending: the buttons are toggled back, the schedule timer is disabled, the
    ''' status label and progress bar are hidden, and any open form named frmFBIMain, compared
    ''' without case, is disposed.
    ''' </summary>
    Private Function DeactivateTimer() As Boolean

        On Error GoTo ErrLabel

        Dim frm As Form

        cmdDeactivate.Enabled = False
        cmdActivate.Enabled = True
        tmrSchedule.Enabled = False
        lblInfo.Visible = False
        prgSubmission.Visible = False

        For Each frm In Application.OpenForms
            If frm.Name.ToLower = "frmfbimain" Then
                frm.Dispose()
            End If
        Next

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.DeactivateTimer"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Function
    ''' <summary>
    ''' Marks the schedule active by enabling Deactivate, shows the progress bar on a 60-step scale,
    ''' sets the tick interval and allows the first send.
    ''' </summary>
    Private Function ActivateSchedule() As Boolean

        On Error GoTo ErrLabel

        cmdDeactivate.Enabled = True
        cmdActivate.Enabled = False
        lblInfo.Visible = True
        prgSubmission.Maximum = 60
        prgSubmission.Visible = True


        ' No-delay mode ticks every second; otherwise the interval is RTISubDelay seconds, e.g. 30
        ' gives 30000 ms, or one second when the delay is zero or less.
        If chkNoDelay.Checked = True Then
            tmrSchedule.Interval = 1000
            gobjGlobalData.SendNextSubmission = True
        Else
            If gobjGlobalData.RTISubDelay > 0 Then
                tmrSchedule.Interval = gobjGlobalData.RTISubDelay * 1000
            Else
                tmrSchedule.Interval = 1000
            End If

            ' Both branches set SendNextSubmission, so the first due entry can go out on the next
            ' tick.
            gobjGlobalData.SendNextSubmission = True
        End If

        tmrSchedule.Enabled = True

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.ActivateSchedule"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function
    ''' <summary>
    ''' Reloads the focused row's record by the key in its Tag, sets its schedule from the edit date
    ''' and time fields and saves it; the lists are rebuilt only after a successful update, and
    ''' False is returned if the record is missing or the update fails.
    ''' </summary>
    Private Function UpdateSubmission() As Boolean

        Dim objSubmissions As clsSubmissions = New clsSubmissions

        On Error GoTo ErrLabel

        Dim lngPK As Integer
        Dim objSubmission As clsSubmission

        lngPK = lvwSubmissions.FocusedItem.Tag
        UpdateSubmission = False

        objSubmissions = New clsSubmissions
        If gobjCYRITO.TorteTecSelectEntity("Submission", lngPK, objSubmissions) Then

            objSubmissions.Item(1).FBIScheduleDateTime = CDate(FormatString(mecEditDate.Text & " " & mecEditTime.Text, mstr_DATE_TIME_FORMAT))
            If gobjCYRITO.TorteTecUpdateEntity("Submission", objSubmissions.Item(1)) Then
                PopulatelvwSubmissions()
                PopulateCurrentSubmission()
                UpdateSubmission = True
            End If
        End If

        objSubmissions = Nothing

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.UpdateSubmission"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function
    ''' <summary>
    ''' Sends one scheduled file: it works out the return type and employee list from the name,
    ''' builds header data from the first registration record and the company key in the name, loads
    ''' the XML and runs a send form modally. On an exception the related files are renamed as
    ''' failed, and a message is added to the error list when that list exists.
    ''' </summary>
    Private Function RunSubmission(ByVal vstrXMLFileName As String) As Boolean

        Dim frmMain As frmFBIMain
        Dim frmBlank As frmFBIMain
        Dim objGovTalkMessage As clsGovTalkMessage
        Dim objGovTalkData As clsGovTalkData
        Dim objCompany As clsCompanys
        Dim objRegistration As clsFBIRegistrations
        Dim intCompanyId As Integer
        Dim shtCount As Short
        Dim strCompanyName As String
        Dim strInvalidChars As String
        Dim blnReturn As Boolean

        Dim xdocGovTalk As MSXML2.DOMDocument30 = Nothing
        Dim objGovTalkDetails As clsGovTalkData = Nothing
        Dim objEmpXElement As MSXML2.IXMLDOMElement = Nothing
        Dim strFBIHeader As String
        Dim strFBIFooter As String

        frmMain = New frmFBIMain
        frmBlank = New frmFBIMain

        strFBIHeader = ""
        strFBIFooter = ""

        Try

            ' Select Case True takes the first test that matches, so the order of these cases
            ' decides the type; a name matching none is treated as full and complete.
            Select Case True

                Case InStr(vstrXMLFileName, "P45(1)") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBIP451
                    gobjGlobalData.EmployeeList = ReturnUniqueIDFromFileName(vstrXMLFileName, "P45(1) ")

                    ' The unique ID list is wrapped in commas, so a list X becomes ,X,; the first
                    ' five types all get the same wrapping.
                    gobjGlobalData.EmployeeList = "," & gobjGlobalData.EmployeeList & ","

                Case InStr(vstrXMLFileName, "P45(3)") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBIP453
                    gobjGlobalData.EmployeeList = ReturnUniqueIDFromFileName(vstrXMLFileName, "P45(3) ")

                    gobjGlobalData.EmployeeList = "," & gobjGlobalData.EmployeeList & ","

                Case InStr(vstrXMLFileName, "P46") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBIP46
                    gobjGlobalData.EmployeeList = ReturnUniqueIDFromFileName(vstrXMLFileName, "P46 ")

                    gobjGlobalData.EmployeeList = "," & gobjGlobalData.EmployeeList & ","

                Case InStr(vstrXMLFileName, "WNU") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBIWNU
                    gobjGlobalData.EmployeeList = ReturnUniqueIDFromFileName(vstrXMLFileName, "WNU ")

                    gobjGlobalData.EmployeeList = "," & gobjGlobalData.EmployeeList & ","

                Case InStr(vstrXMLFileName, "Verification") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBICISVerification
                    gobjGlobalData.EmployeeList = ReturnUniqueIDFromFileName(vstrXMLFileName, "CIS Verification ")

                    gobjGlobalData.EmployeeList = "," & gobjGlobalData.EmployeeList & ","

                Case InStr(vstrXMLFileName, "Monthly Return") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBICISMonthly

                Case InStr(vstrXMLFileName, "P35 ") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBIP35Part

                Case InStr(vstrXMLFileName, "P14 ") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBIP14Part

                Case InStr(vstrXMLFileName, "RTIFPS ") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBI_RTI_FPS

                Case InStr(vstrXMLFileName, "RTIEPS ") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBI_RTI_EPS

                Case InStr(vstrXMLFileName, "RTINVR ") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBI_RTI_NVR

                Case InStr(vstrXMLFileName, "RTIEYU ") <> 0

                    gobjGlobalData.FBIType = qgFBIType.qgFBI_RTI_EYU

                Case Else
                    gobjGlobalData.FBIType = qgFBIType.qgFBIFullandComplete

            End Select

            ' Any name containing RTI, not only the RTI types above, gets its log key from the
            ' name.
            If vstrXMLFileName.Contains("RTI") Then PKTRILog = GetPKRTILogFromFilename(vstrXMLFileName)

            objRegistration = New clsFBIRegistrations

            ' Only the first registration record is used; if none can be selected, the send is
            ' skipped and the function still returns True.
            If gobjCYRITO.TorteTecSelectEntities("FBIRegistration", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objRegistration, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending) Then

                objGovTalkData = New clsGovTalkData

                intCompanyId = ReturnPKCompanyFromXML(vstrXMLFileName)

                PrepHeader(objGovTalkData, objRegistration.Item(1), gobjGlobalData.FBIType, intCompanyId)

                objGovTalkMessage = New clsGovTalkMessage
                objGovTalkMessage.Initialise(objGovTalkData, objEmpXElement, xdocGovTalk)

                xdocGovTalk = New MSXML2.DOMDocument30Class
                xdocGovTalk.load(My.Application.Info.DirectoryPath & "\XML\" & vstrXMLFileName)

                objCompany = New clsCompanys
                blnReturn = gobjCYRITO.TorteTecSelectEntity("Company", intCompanyId, objCompany)

                ' A company key that matches no company stops the send with a warning, and Finally
                ' still disposes both forms.
                If objCompany.Count = 0 Then
                    DisplayWarningMessage("Company does not exist for this XMl file.")
                    RunSubmission = False
                    Exit Function
                End If

                strCompanyName = objCompany.Item(1).CompanyName

                ' Characters not allowed in Windows file names are removed from the company name,
                ' e.g. A/B:C becomes ABC.
                strInvalidChars = "?\/:*<>|"

                For shtCount = 1 To Len(strInvalidChars)
                    If InStr(1, strCompanyName, Mid(strInvalidChars, shtCount, 1), CompareMethod.Binary) > 0 Then strCompanyName = Replace(strCompanyName, Mid(strInvalidChars, shtCount, 1), "")
                Next

                ' The send form receives the loaded XML, the header data, the company and the
                ' schedule flag, and its own run timer is enabled before it is shown.
                With frmMain
                    .xdocGovTalk = xdocGovTalk
                    If chkNoDelay.Checked = True Then
                        .NoDelay = True
                    Else
                        .NoDelay = False
                    End If
                    .GovTalkData = objGovTalkData
                    .PKCompany = intCompanyId
                    .CompanyName_Renamed = strCompanyName
                    .Schedule = True

                    ' Set the reg mod log ID for RTI decs
                    .PKTRILog = PKTRILog

                    .tmrRunSubmission.Enabled = True
                    .Visible = False

                    ' this must be a .ShowDialog or the module gets unloaded
                    ' and we get pure weirdness with false PINRejected errs
                    .ShowDialog()

                End With
                objCompany = Nothing
            End If

            If objRegistration Is Nothing Then
            Else
                objRegistration = Nothing
            End If

            RunSubmission = True

        Catch objException As Exception

            ' Each failure becomes a message titled with the company key; the renames move the
            ' plain, pending and scheduled files to the failed type, and the last rename's result
            ' becomes the message location.
            Dim objError As GalneRen.Generic.clsMessage
            Dim strNewFileName As String

            objError = New GalneRen.Generic.clsMessage
            objError.MessageTitle = intCompanyId
            objError.MessageDescription = Err.Description


            strNewFileName = frmMain.RenameXMLFile(qgXMLFileType.qgXMLFile, qgXMLFileType.qgXMLFailed, strCompanyName)
            strNewFileName = frmMain.RenameXMLFile(qgXMLFileType.qgXMLPending, qgXMLFileType.qgXMLFailed, strCompanyName)
            strNewFileName = frmMain.RenameXMLFile(qgXMLFileType.qgXMLScheduled, qgXMLFileType.qgXMLFailed, strCompanyName)

            objError.MessageLocation = strNewFileName

            ' Failures are collected only when the global error list has been created, as
            ' ExecuteSubmitNow does.
            If glsMessageScheduledSubmissionErrors IsNot Nothing Then
                glsMessageScheduledSubmissionErrors.Add(objError)
            End If


            ' The error is cleared and False is returned; the timer and submit-now loops still
            ' call DeleteSubmission for the entry afterwards.
            Err.Clear()

            RunSubmission = False

        Finally

            ' Both forms are released on every path: after the send, on an early exit and after
            ' a failure.
            If frmMain Is Nothing = False Then
                frmMain.Dispose()
            End If

            If frmBlank Is Nothing = False Then
                frmBlank.Dispose()
            End If

        End Try

    End Function
    ''' <summary>
    ''' Removes a sent or orphaned entry: it keeps a "Pending " copy of the scheduled file unless a
    ''' "Sent " copy exists or the registration PIN group matches either listed value, deletes the
    ''' scheduled file, deletes the record whatever happened to the file, and rebuilds the lists.
    ''' </summary>
    Private Function DeleteSubmission(ByVal vlngPKSubmission As Integer) As Boolean
        On Error GoTo ErrLabel

        Dim objSubmissions As clsSubmissions
        Dim strArchiveFilename As String, strRTIFilename As String

        objSubmissions = New clsSubmissions
        If gobjCYRITO.TorteTecSelectEntity("Submission", vlngPKSubmission, objSubmissions) Then

            'remove scheduled
            strRTIFilename = objSubmissions.Item(1).EOYFileName
            ' The stored name minus its "Scheduled " prefix gives the base name used for the Sent
            ' and Pending file names.
            strArchiveFilename = RightString(strRTIFilename, Len(strRTIFilename) - Len("Scheduled "))
            If File.Exists(My.Application.Info.DirectoryPath & "/XML/" & strRTIFilename) Then
                If File.Exists(My.Application.Info.DirectoryPath & "/XML/Sent " & strArchiveFilename) = False Then

                    ' When PIN group three equals either of these two values, no Pending copy is
                    ' made.
                    If gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = CStr(9666) Or gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = CStr(9966) Then
                    Else
                        File.Copy(My.Application.Info.DirectoryPath & "/XML/" & strRTIFilename, My.Application.Info.DirectoryPath & "/XML/Pending " & strArchiveFilename, True)
                    End If

                End If

                File.Delete(My.Application.Info.DirectoryPath & "/XML/" & strRTIFilename)

            End If

            '' Moved the delete dtatement outside the Block so that this way it is going to be deleted,
            '' if the file with that pkisubmission does not exist
            DeleteSubmission = gobjCYRITO.TorteTecDeleteEntity("Submission", objSubmissions.Item(1))


            ' If the record cannot be selected, nothing is deleted or refreshed and False is
            ' returned.
            filSelection.Refresh()
            PopulatelvwSubmissions()
            PopulateCurrentSubmission()
        End If

        objSubmissions = Nothing
        Exit Function
ErrLabel:
        With Err
            .Source = "frmSubmission.DeleteSubmission"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Function
    ''' <summary>
    ''' Exact, case-sensitive match against the list view's text, which has the "Scheduled " prefix
    ''' removed; e.g. "P46 Demo 42.xml" matches a row for the record stored as "Scheduled P46 Demo
    ''' 42.xml".
    ''' </summary>
    Private Function FileExistsInList(ByVal vstrFileName As String) As Boolean

        On Error GoTo ErrLabel

        Dim intCount As Integer

        FileExistsInList = False

        For intCount = 0 To lvwSubmissions.Items.Count - 1
            If lvwSubmissions.Items(intCount).Text = vstrFileName Then
                FileExistsInList = True
                Exit Function
            End If
        Next

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.FileExistsInList"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function
    ''' <summary>
    ''' Clears every file selection and disables Save, since nothing is left selected.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeselectAll.Click
        On Error GoTo ErrLabel
        cmdSave.Enabled = False
        For intCount As Integer = 0 To filSelection.Items.Count - 1
            filSelection.SetSelected(intCount, False)
        Next

        Exit Sub
ErrLabel:
        With Err
            .Source = "frmSubmission."
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Sub
    Private Sub lvwSubmissions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSubmissions.SelectedIndexChanged
        ' Delete is available only while at least one scheduled row is selected.
        If lvwSubmissions.SelectedItems.Count > 0 Then
            cmdDelete.Enabled = True
        Else
            cmdDelete.Enabled = False
        End If
    End Sub
    Private Sub lvwSubmissions_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles lvwSubmissions.Validating
        On Error GoTo ErrLabel

        Exit Sub
ErrLabel:
        With Err
            .Source = "frmSubmission.lvwSubmissions_Validating"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Sub
    Private Sub cmdDeleteSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteSelection.Click
        DeleteSelection()
    End Sub

    ''' <summary>
    ''' Deletes the selected XML files and their companion employee-list text files from disk,
    ''' without touching any stored submission.
    ''' </summary>
    Private Function DeleteSelection() As Boolean

        On Error GoTo ErrLabel

        Dim lngDeleteCount As Long
        Dim lngPK As Long
        Dim Filename As String

        If filSelection.SelectedItems.Count > 0 Then
            For lngDeleteCount = 0 To filSelection.SelectedItems.Count - 1
                Filename = filSelection.SelectedItems(lngDeleteCount)

                If File.Exists(My.Application.Info.DirectoryPath & "/XML/" & Filename) Then
                    File.Delete(My.Application.Info.DirectoryPath & "/XML/" & Filename)
                End If
                ' The companion name replaces ".xml" with a suffix, so "P46 Demo 42.xml" becomes
                ' "P46 Demo 42Emp List XML .txt"; the replacement is case-sensitive, so ".XML" is
                ' left unchanged.
                Filename = Filename.Replace(".xml", "Emp List XML .txt")
                If File.Exists(My.Application.Info.DirectoryPath & "/XML/" & Filename) Then
                    File.Delete(My.Application.Info.DirectoryPath & "/XML/" & Filename)
                End If

            Next
        End If

        filSelection.Refresh()
        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.DeleteSubmission"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function

    Private Sub mecScheduledTime_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles mecScheduledTime.MaskInputRejected

    End Sub

    ''' <summary>
    ''' Any exception from the submit-now run is shown through the shared error display.
    ''' </summary>
    Private Sub btnSubmitNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmitNow.Click
        Try
            ExecuteSubmitNow()
        Catch ex As Exception
            DisplayErrorMessage(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Runs one pass like the schedule timer, but sends every entry whose file exists regardless of
    ''' its scheduled time, deletes each one afterwards, and pumps window messages between entries
    ''' so the form keeps responding.
    ''' </summary>
    Private Function SubmitNow()
        Dim dteSystemDate As Date
        Dim objSubmission As clsSubmission
        Dim lngPK As Integer
        Dim strUniqueID As String = ""
        Dim strRecentFailureId As String = ""
        Dim strLastFailureFilename As String = ""

        On Error GoTo ErrLabel

        dteSystemDate = Today

        If mcolSubmissions.count > 0 Then

            For Each objSubmission In mcolSubmissions.CollectionObj

                If File.Exists(My.Application.Info.DirectoryPath & "\XML\" & objSubmission.EOYFileName) = False Then
                    DeleteSubmission(objSubmission.PKSubmission)
                    filSelection.Refresh()
                    PopulatelvwSubmissions()
                    PopulateCurrentSubmission()
                Else
                    ' The RTI unique ID is extracted exactly as in tmrSchedule_Tick.
                    If objSubmission.EOYFileName.Substring(0, 13) = "Scheduled RTI" And gobjGlobalData.SendNextSubmission = True Then

                        strUniqueID = objSubmission.EOYFileName.Substring("Scheduled RTI".Length + 3)
                        lngPK = strUniqueID.IndexOf("}")
                        If lngPK >= 0 Then

                            strUniqueID = strUniqueID.Substring(0, lngPK + 1)
                            gobjGlobalData.UniqueID = strUniqueID.Trim

                        End If

                    End If

                    RunSubmission(objSubmission.EOYFileName)
                    DeleteSubmission(objSubmission.PKSubmission)
                End If
                System.Windows.Forms.Application.DoEvents()
            Next
        End If
        System.Windows.Forms.Application.DoEvents()

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.SubmitNow"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            ' Errors are cleared without a message, so a failed pass simply ends and
            ' ExecuteSubmitNow decides whether to run another.
            .Clear()
        End With

    End Function

    ''' <summary>
    ''' Writes an HTML page that lists each collected failure as a link to its renamed file followed
    ''' by its description; the headings show today's date and the failure count.
    ''' </summary>
    Private Function WriteFailedSubmissionsFile(ByVal vstrFailedSubmissionsFile As String) As Boolean

        Dim lsFileWriter As New System.IO.StreamWriter(vstrFailedSubmissionsFile)

        WriteFailedSubmissionsFile = True

        On Error GoTo ErrLabel

        lsFileWriter.WriteLine("<!DOCTYPE html>")
        lsFileWriter.WriteLine("<html>")
        lsFileWriter.WriteLine("<head>")
        lsFileWriter.WriteLine("<title>Failed RTI submissions</title>")
        lsFileWriter.WriteLine("</head>")
        lsFileWriter.WriteLine("<h1>Failed RTI submissions sent on " & Format$(Today(), "dd/MM/yyyy") & "</h1>")
        lsFileWriter.WriteLine("<h2>Total number of failed submissions: " & glsMessageScheduledSubmissionErrors.Count() & "</h1>")
        lsFileWriter.WriteLine("<body>")
        lsFileWriter.WriteLine("<ol>")

        For Each lsMessage As GalneRen.Generic.clsMessage In glsMessageScheduledSubmissionErrors
            lsFileWriter.WriteLine("<p>")
            lsFileWriter.WriteLine("<li>")

            lsFileWriter.WriteLine("<a href=""" & lsMessage.MessageLocation & """>" & lsMessage.MessageLocation & "</a>")
            lsFileWriter.WriteLine("<br>")
            lsFileWriter.WriteLine(lsMessage.MessageDescription)
            lsFileWriter.WriteLine("</li>")
            lsFileWriter.WriteLine("</p>")
        Next
        lsFileWriter.WriteLine("</ol>")
        lsFileWriter.WriteLine("</body>")
        lsFileWriter.WriteLine("</html>")

        lsFileWriter.Close()

        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.WriteFailedSubmissionsFile"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function

    Private Function DisplayFailedSubmissionsFile() As Boolean

        Dim lsResponse As String
        On Error GoTo ErrLabel

        ' Writes and offers the report only when the error list has entries; the file goes in the
        ' XML folder with today's date in yyyy_MM_dd form in its name, so a second run on the same
        ' day overwrites it.
        DisplayFailedSubmissionsFile = True

        'Log errors to file during the process
        Dim lsFailedFilesFile As String

        ' If there are no errors then there is nothing to report
        If glsMessageScheduledSubmissionErrors.Count > 0 Then

            ' Otherwise we need to report errors

            lsFailedFilesFile = My.Application.Info.DirectoryPath & "\XML\_List of failed submissions on " & Format(Today, "yyyy_MM_dd") & ".html"

            WriteFailedSubmissionsFile(lsFailedFilesFile)

            lsResponse = ""
            lsResponse = "There are RTI submission errors. Do you wish to view them?"
            If MsgBox(lsResponse, vbYesNo + vbQuestion, "Failed submissions") = vbYes Then
                If File.Exists(lsFailedFilesFile) Then
                    System.Diagnostics.Process.Start(lsFailedFilesFile)
                Else
                    Call DisplayWarningMessage(lsFailedFilesFile & " does not exist")
                End If

            End If

        End If
        Exit Function

ErrLabel:
        With Err
            .Source = "frmSubmission.DisplayFailedSubmissionsFile"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With
    End Function
    ''' <summary>
    ''' Stops both timers, starts a fresh error list and calls SubmitNow until the list view is
    ''' empty, then offers the failure report; neither timer is turned back on here.
    ''' </summary>
    Private Function ExecuteSubmitNow() As Boolean

        On Error GoTo ErrLabel

        tmrSchedule.Enabled = False
        tmrTime.Enabled = False

        glsMessageScheduledSubmissionErrors = New List(Of GalneRen.Generic.clsMessage)

        ' The loop ends only once DeleteSubmission has removed every record and the list has been
        ' rebuilt empty.
        While lvwSubmissions.Items.Count > 0
            SubmitNow()
        End While

        DisplayFailedSubmissionsFile()

        Return True

ErrLabel:
        With Err
            .Source = "frmSubmission.ExecuteSubmitNow"
            .Description = .Description & ", Line: " & CStr(Err.Erl)
            DisplayErrorMessage(Err)
        End With

    End Function

End Class
