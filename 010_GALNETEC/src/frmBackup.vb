Option Strict Off
Option Explicit On
Imports CYRITO
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Imports System.IO
''' <summary>
''' Dialog for archiving and restoring the database. Archive runs a separate backup component,
''' restore starts an external utility, and closing can be blocked until a backup is taken.
''' </summary>
Friend Class frmBackup	
	Inherits System.Windows.Forms.Form

	'Constants
	Private Const mstr_MODULE_NAME As String = "frmBackup"
	
	''' <summary>
	''' With the s suffix, &amp;H8000s is a Short, so its value is -32768 (sign bit only), not
	''' 32768.
	''' </summary>
	Private Const mlng_ATTR_ENCRYPT As Short = &H8000s
	
	'pre program events
	Private Const mlng_MV_FORMAT As Short = 1
	''' <summary>
	''' Each MV flag is a distinct power of two so several can be combined with Or.
	''' </summary>
	Private Const mlng_MV_LOWDENSE As Short = 2
	Private Const mlng_MV_WIPE As Short = 256
	Private Const mlng_MV_SUBDIR As Short = 512
	Private Const mlng_MV_SYSHIDE As Short = 1024
	Private Const mlng_MV_CDFIRST As Short = 4096
	''' <summary>
	''' Same bit as mlng_ATTR_ENCRYPT, so -32768 as a Short.
	''' </summary>
	Private Const mlng_MV_USEMULTI As Short = &H8000s
	
	'ZIP OPTIONS
	Private Const mlng_ZSO_RELATIVEPATHFLAG As Short = 1
	''' <summary>
	''' Each ZSO option is a distinct power of two (1 to 1024) so options can be combined with Or.
	''' </summary>
	Private Const mlng_ZSO_MINORCANCEL As Short = 2
	Private Const mlng_ZSO_EXTERNALPROG As Short = 4
	Private Const mlng_ZSO_EXTPROGCANCEL As Short = 8
	Private Const mlng_ZSO_IGNORELONGNAMES As Short = 16
	Private Const mlng_ZSO_MANGLELONGNAMES As Short = 32
	Private Const mlng_ZSO_SKIPLOCKEDFILES As Short = 64
	Private Const mlng_ZSO_FORCEREMOVEABLE As Short = 128
	Private Const mlng_ZSO_LOGZIPRESULTS As Short = 256
	Private Const mlng_ZSO_JUST_ARCHIVED As Short = 512
	Private Const mlng_ZSO_RESET_ARCHIVED As Short = 1024
	
	'UNZIP OPTIONS
	Private Const mlng_USO_OVERWRITE_RO As Short = 1
	''' <summary>
	''' USO options are also single bits; 64 is not among them.
	''' </summary>
	Private Const mlng_USO_MINORCANCEL As Short = 2
	Private Const mlng_USO_EXTERNALPROG As Short = 4
	Private Const mlng_USO_EXTPROGCANCEL As Short = 8
	Private Const mlng_USO_IGNORELONGNAMES As Short = 16
	Private Const mlng_USO_MANGLELONGNAMES As Short = 32
	Private Const mlng_USO_FORCEREMOVEABLE As Short = 128
	Private Const mlng_USO_LOGZIPRESULTS As Short = 256
	
	Private Const mlng_MSGID_DISK As Short = 0
	Private Const mlng_MSGID_DISKOFDISK As Short = 1
	Private Const mlng_MSGID_ZOPEN As Short = 2
	Private Const mlng_MSGID_ZREAD As Short = 3
	Private Const mlng_MSGID_ZWRITE As Short = 4
	Private Const mlng_MSGID_NOREMOVE As Short = 5
	Private Const mlng_MSGID_SAMEVOL As Short = 6
	Private Const mlng_MSGID_ZFORMAT As Short = 7
	Private Const mlng_MSGID_OVERWRT As Short = 8
	Private Const mlng_MSGID_CODEERR As Short = 9
	Private Const mlng_MSGID_MVBADFIRSTDISK As Short = 10
	Private Const mlng_MSGID_ERROR As Short = 11
	Private Const mlng_MSGID_WARN As Short = 12
	Private Const mlng_MSGID_CHANGE As Short = 13
	
	Private Const mlng_NO_ACTION As Short = 0
	Private Const mlng_UNZIP_COUNTALLZIPMEMBERS As Short = 1
	Private Const mlng_UNZIP_GETNEXTZIPINFO As Short = 2
	Private Const mlng_UNZIP_COUNTNAMEDZIPMEMBERS As Short = 3
	Private Const mlng_UNZIP_GETNEXTNAMEDZIPINFO As Short = 4
	Private Const mlng_UNZIP_GETCOMMENTSIZE As Short = 5
	Private Const mlng_UNZIP_GETCOMMENT As Short = 6
	Private Const mlng_UNZIP_GETINDEXEDZIPINFO As Short = 7
	Private Const mlng_UNZIP_EXTRACT As Short = 8
	Private Const mlng_UNZIP_FILETOMEM As Short = 9
	
	' Return codes from UnzipFiles function
	Private Const mlng_UE_OK As Short = 0
	Private Const mlng_UE_EOF As Short = 2
	Private Const mlng_UE_STRUCT As Short = 3
	Private Const mlng_UE_MEM1 As Short = 4
	Private Const mlng_UE_MEM2 As Short = 5
	Private Const mlng_UE_NOFILE As Short = 9
	Private Const mlng_UE_BORED As Short = 11
	Private Const mlng_UE_SAMEVOL As Short = 12
	Private Const mlng_UE_INDEX As Short = 25
	Private Const mlng_UE_OUTPUT As Short = 28
	Private Const mlng_UE_OPEN As Short = 29
	Private Const mlng_UE_BADCRC As Short = 39
	Private Const mlng_UE_ABORT As Short = 40
	Private Const mlng_UE_ENCRYPT As Short = 41
	Private Const mlng_UE_UNKNOWN As Short = 42
	Private Const mlng_UE_BADKEY As Short = 44
	Private Const mlng_UE_BUSY As Short = 45
	Private Const mlng_UE_NOVOL As Short = 46
	Private Const mlng_UE_CMDERR As Short = 47
	Private Const mlng_UE_CANCEL As Short = 48
	Private Const mlng_UE_SKIP As Short = 49
	Private Const mlng_UE_DISKFULL As Short = 50
	
	' Values of InFiles$ when calling ZipFiles function
	Private Const mlng_ZIP_FRESHEN As Short = 1
	Private Const mlng_ZIP_DELETE As Short = 2
	Private Const mlng_ZIP_UPDATE As Short = 3
	Private Const mlng_ZIP_ADD As Short = 4
	Private Const mlng_ZIP_MEMTOFILE As Short = 5
	
	' Return code from ZipFiles function
	Private Const mlng_ZE_MISS As Short = -1
	Private Const mlng_ZE_OK As Short = 0
	Private Const mlng_ZE_EOF As Short = 2
	Private Const mlng_ZE_FORM As Short = 3
	Private Const mlng_ZE_MEM As Short = 4
	Private Const mlng_ZE_LOGIC As Short = 5
	Private Const mlng_ZE_BIG As Short = 6
	Private Const mlng_ZE_NOTE As Short = 7
	Private Const mlng_ZE_TEST As Short = 8
	Private Const mlng_ZE_ABORT As Short = 9
	Private Const mlng_ZE_TEMP As Short = 10
	Private Const mlng_ZE_READ As Short = 11
	Private Const mlng_ZE_NONE As Short = 12
	Private Const mlng_ZE_NAME As Short = 13
	Private Const mlng_ZE_WRITE As Short = 14
	Private Const mlng_ZE_CREAT As Short = 15
	Private Const mlng_ZE_PARMS As Short = 16
	Private Const mlng_ZE_INCOMPLETE As Short = 17
	Private Const mlng_ZE_OPEN As Short = 18
	Private Const mlng_ZE_MEDIA As Short = 19
	Private Const mlng_ZE_MVPARMS As Short = 20
	Private Const mlng_ZE_MVUSAGE As Short = 21
	
	''' <summary>
	''' Without a suffix, &amp;H8000 is an Integer with value 32768. It has the same low 16 bits as
	''' the Short flags above, which hold -32768.
	''' </summary>
	Private Const mlng_MULTI_MEDIA_YES As Integer = &H8000
	Private Const mlng_MULTI_MEDIA_NO As Short = 0
	
	'Variables
	Private mblnCancel As Boolean
	Private mblnWorking As Boolean
	Private mstrEncryptCode As String
	Private mblnMultipleMedia As Boolean
	Private mblnEndOfApp As Boolean
	Private mblnOtherUsersLoggedOn As Boolean
	
	' Objects
	Private mcolUsers As CYRITO.clsUsers
	Private mcolUserLockValues As Collection
	
	' Backup attributes
	Private mblnDatabaseArchived As Boolean
	Private mdtmArchiveDateTime As Date
	Private mstrArchiveFileName As String
	Private mstrRestoreFileName As String
	
	'FORCE BACKUP
	Private mblnForceBackup As Boolean
	''' <summary>
	''' Set by cmdArchive_Click and checked by frmBackup_FormClosing when ForceBackup is on.
	''' </summary>
	Private mblnBackupTaken As Boolean
	
	Public Property BackupTaken() As Boolean
		Get
			BackupTaken = mblnBackupTaken
		End Get
		Set(ByVal Value As Boolean)
			mblnBackupTaken = Value
		End Set
	End Property
	Public Property ForceBackup() As Boolean
		Get
			ForceBackup = mblnForceBackup
		End Get
		Set(ByVal Value As Boolean)
			mblnForceBackup = Value
		End Set
	End Property
	
	
	Public Property Cancel() As Boolean
		Get
			
			Cancel = mblnCancel
			
		End Get
		Set(ByVal Value As Boolean)
			On Error GoTo L0
			
			mblnCancel = Value
			
			Exit Property
			
' Errors still tagged with the bare project name get this member's name as their source before
' being re-raised. Errors from other components keep their own source.
L0: 
			With Err
				If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.Cancel (Property Let)"
				.Raise(.Number, .Source, .Description)
			End With
			
		End Set
	End Property
	Public Property Working() As Boolean
		Get
			
			Working = mblnWorking
			
		End Get
		Set(ByVal Value As Boolean)
			On Error GoTo L0
			
			mblnWorking = Value
			
			Exit Property
			
L0: 
			With Err
				If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.Working (Property Let)"
				.Raise(.Number, .Source, .Description)
			End With
			
		End Set
	End Property
	Public Property EncryptCode() As String
		Get
			EncryptCode = mstrEncryptCode
		End Get
		Set(ByVal Value As String)
			mstrEncryptCode = Value
		End Set
	End Property
	Public Property MultipleMedia() As Boolean
		Get
			MultipleMedia = mblnMultipleMedia
		End Get
		Set(ByVal Value As Boolean)
			mblnMultipleMedia = Value
		End Set
	End Property
	
	Public Property EndOfApp() As Boolean
		Get
			EndOfApp = mblnEndOfApp
		End Get
		Set(ByVal Value As Boolean)
			mblnEndOfApp = Value
		End Set
	End Property
	Public Property OtherUsersLoggedOn() As Boolean
		Get
			OtherUsersLoggedOn = mblnOtherUsersLoggedOn
		End Get
		Set(ByVal Value As Boolean)
			mblnOtherUsersLoggedOn = Value
		End Set
	End Property	
	''' <summary>
	''' Loads every user into mcolUsers, which LockOtherUsers and UnlockOtherUsers later walk. Only
	''' supervisors may restore.
	''' </summary>
	Private Function Initialise() As Boolean
		
		'Purpose : Method to initialise the form
		
		'Date    : 12/09/2001
		On Error GoTo LocalErr
		
		DisplayFormIcon(Me)
		Me.Text = "Archive and Restore"
		
		Me.KeyPreview = True
		
		DisplayFormIcon(Me)
		
		' Instantiate the collection variables
		mcolUsers = New CYRITO.clsUsers
		
		' Get collection of TALMEVIK users
		gobjCYRITO.TorteTecSelectEntities("User", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolUsers, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)
		
		If Not (gobjGlobalData.CurrentUser.Supervisor) Then
			cmdRestore.Enabled = False
		End If
		
		
Finished: 
		
		Exit Function
		
LocalErr: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.Initialise"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Function
	Private Sub cmdArchive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArchive.Click
		
		'Purpose : Archive button click handler
		
		'Date    : 15/02/2002
		
		Dim BackupAndRestore As BackupAndRestore.clsBackupAndRestore
		
		Dim dtmArchiveDateTime As Date
		Dim strArchivePath As String
		Dim strFullArchiveFileName As String = ""
		Dim strArchiveFileName As String
		
		strArchivePath = ""
		
		BackupAndRestore = New BackupAndRestore.clsBackupAndRestore
		On Error GoTo LocalErr
		
		' Today has no time part, so the archive date is stored as midnight of the current day.
		dtmArchiveDateTime = System.DateTime.Today
		
		' Mode "B" selects a backup. The component does its work inside Initialise, and the
		' reference is released straight after.
		BackupAndRestore.Mode = "B"
		BackupAndRestore.Initialise()
		BackupAndRestore = Nothing
		Call GetBackupPath(strArchivePath)
		' With no backup path configured, the default path, last archive date and archived flag
		' are left unchanged.
		If Trim(strArchivePath) = "" Then
		Else
			gobjGlobalData.CurrentUser.DefaultArchivePath = strArchivePath
			gobjGlobalData.CurrentConfiguration.DateLastArchived = dtmArchiveDateTime
			mdtmArchiveDateTime = dtmArchiveDateTime
			mstrArchiveFileName = strArchivePath
			mblnDatabaseArchived = True
		End If
		
		' Set even when no backup path was found, so the forced-backup check passes once Archive
		' has been clicked.
		BackupTaken = True

		' BackupTaken must be set before this Close, or frmBackup_FormClosing would cancel it
		' while ForceBackup is on.
		If EndOfApp Then
			Me.Close()
		End If
Finished:
		
		Exit Sub
		
LocalErr:
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.cmdArchive_Click"
			' After the message and Tidyup, End terminates the whole application, not just this
			' dialog.
			Call DisplayErrorMessage(Err)
			Call Tidyup()
			End
		End With
		
		Resume Finished
		
	End Sub
	
	Public Sub ClearMinorStatus()
		
		'Purpose : Clears the minor status lebel and clears the progress bar
		
		'Date    : 12/09/2001
		On Error GoTo LocalErr
		
Finished: 
		
		Exit Sub
		
LocalErr: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.ClearMinorStatus"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Sub
	
	Public Sub InitialiseArchiveProperties()
		
		'Purpose : Intistilises the archive properties required to perform an archive
		
		'Date    : 12/09/2001
		On Error GoTo LocalErr
		
Finished: 
		
		Exit Sub
		
LocalErr: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.InitialiseArchiveProperties"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Sub
	
	Public Sub InitialiseRestoreProperties()
		
		'Purpose : Intistilises the archive properties required to perform an archive
		
		'Date    : 12/09/2001
		On Error GoTo LocalErr
		
Finished: 
		
		Exit Sub
		
LocalErr: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.InitialiseRestoreProperties"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Sub
	
	Public Function ArchiveFiles() As Boolean
		
		'Purpose : Perform the archiving of files
		
		'Date    : 12/09/2001
		On Error GoTo LocalErr
		
Finished: 
		
		ArchiveFiles = ArchiveFiles
		
		Exit Function
		
LocalErr: 
		Select Case Err.Number
			Case 32755
				ArchiveFiles = False
				Resume Finished
		End Select
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.ArchiveFiles"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Function
	
	Public Function RestoreFiles() As Boolean
		
		'Purpose : Perform the restoring ooof files
		
		'Date    : 12/09/2001
		On Error GoTo LocalErr
		
Finished: 
		
		RestoreFiles = RestoreFiles
		
		Exit Function
		
LocalErr: 
		Select Case Err.Number
			Case 32755
				RestoreFiles = False
				Resume Finished
		End Select
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.RestoreFiles"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Function
	
	Private Sub cmdCancel_Click()
		
		On Error GoTo LocalErr
		
		Cancel = True
		
Finished: 
		
		Exit Sub
		
LocalErr: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.cmdCancel_Click"
			Call DisplayErrorMessage(Err)
			Call Tidyup()
			End
		End With
		
		Resume Finished
		
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		
		'Purpose : close button click handler
		
		'Date    : 15/02/2002
		
		On Error GoTo LocalErr
		
		Me.Close()
		
Finished: 
		
		Exit Sub
		
LocalErr: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.cmdClose_Click"
			Call DisplayErrorMessage(Err)
			Call Tidyup()
			End
		End With
		
		Resume Finished
		
	End Sub
	
	Private Sub cmdRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRestore.Click
		
		'Purpose : Restore button click handler
		
		'Date    : 15/02/2002
		
		Dim BackupAndRestore As BackupAndRestore.clsBackupAndRestore
		BackupAndRestore = New BackupAndRestore.clsBackupAndRestore
		
		Dim objResponse As Process
		Dim strCommand, strNewPath As String
		Dim strRestorePath As String = ""
		objResponse = New Process
		On Error GoTo LocalErr

		strNewPath = My.Application.Info.DirectoryPath
		strCommand = strNewPath & "\" & "BackupAndRestore1819.exe"
		strRestorePath = "To restore the database from a backup all users must be logged out of TALMEVIK." & vbNewLine & vbNewLine & "Do you wish to continue performing a Restore ?"		
		
		' On No the dialog stays open. On Yes the whole application ends below, whether or not the
		' utility started.
		If MsgBox(strRestorePath, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Restore Database") = MsgBoxResult.Yes Then
			' User agrees to restore the database
			
			If File.Exists(My.Application.Info.DirectoryPath & "\BackupAndRestore1819EXE.exe") Then
				' The BackupAndRestore1819EXE.exe file exists
				objResponse = Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "BackupAndRestore1819EXE.exe"))
				' HasExited is read straight after Process.Start, so it only reflects the
				' process's state at that moment (Mono's Responding is always False).
				If objResponse.HasExited Then
					' Output error message about failing to run the Backup And Restore Utility
					strRestorePath = "BackupAndRestore" & gobjGlobalData.TaxYear & "EXE.exe could not be run"
					Call DisplayWarningMessage(strRestorePath)
				End If
			Else
				' The BackupAndRestore1819EXE.exe->B&R cannot be evoked
				strRestorePath = "BackupAndRestore" & gobjGlobalData.TaxYear & "EXE.exe"
				' Output error message about file being unavailable
				Call DisplayWarningMessage(strRestorePath)
				
			End If
			
			End
		End If

		
Finished: 
		
		Exit Sub
		
LocalErr: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.cmdRestore_Click"
			Call DisplayErrorMessage(Err)
			Call Tidyup()
			End
		End With
		
		Resume Finished
		
	End Sub

	Private Sub frmBackup_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		On Error GoTo LocalErr

Finished:

		Exit Sub

LocalErr:

		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.Form_Activate"
			Call DisplayErrorMessage(Err)
			Call Tidyup()
			End
		End With

		Resume Finished

	End Sub
	
	''' <summary>
	''' KeyPreview is on, so the form sees keys before its buttons. Escape (27) requests a cancel
	''' only while Working is set.
	''' </summary>
	Private Sub frmBackup_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		On Error GoTo LocalErr

		If KeyAscii = 27 And Working Then
			Cancel = True
		End If

Finished:

		GoTo EventExitSub
		
LocalErr: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.Form_KeyPress"
			Call DisplayErrorMessage(Err)
			Call Tidyup()
			End
		End With
		
		Resume Finished
		
EventExitSub: 
		' Writes the code back to the event. A code of 0 would swallow the key; nothing here sets
		' it to 0, so keys pass through.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub frmBackup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		'Purpose : Form load handler
		
		'Date    : 15/02/2002
		
		On Error GoTo LocalErr
		
		Call Initialise()
		
Finished: 
		
		Exit Sub
		
LocalErr: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.Form_Load"
			Call DisplayErrorMessage(Err)
			Call Tidyup()
			End
		End With
		
		Resume Finished
		
	End Sub

	Private Sub frmBackup_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		'Purpose : Model closed handler.
		
		'Date    : 15/02/2002
		
		' Required Validation - System MUST be shutdown and relogged in
		' This is because the DB is only linked onto on start-up
		
		' 08.07.03 M0196 Routine modified to alter the tidy-up routine for restore
		'                 files (as below).
		
		On Error GoTo LocalErr
		
		' Lock changes and audit records are written only when ConnectToDatabase is true.
		If ConnectToDatabase Then
			' Without a restore, users locked by LockOtherUsers are unlocked again. After a
			' restore, only the restore is audited and lock values are left as they are.
			If Not (gobjGlobalData.DatabaseRestored) Then
				Call UnlockOtherUsers()
			Else
				' 26.09.03 M0234 Audit Archive/Restore file created in Audit table.
				If (mstrRestoreFileName <> "") Then
					Call WriteAuditArchiveOrRestore(mstrRestoreFileName, "RESTORE")
				End If
			End If

			' An archive is audited only when it was made in this session and a file name is
			' known.
			If (mblnDatabaseArchived) Then
				If (mstrArchiveFileName <> "") Then
					' e.g mstrArchiveFileName = "D:\Payroll\Backups\", the folder the backup went to
					Call WriteAuditArchiveOrRestore(mstrArchiveFileName, "ARCHIVE")
				End If
			End If
		End If

		' Tidy up object variable/s
		mcolUsers = Nothing
		mcolUserLockValues = Nothing
		
Finished: 
		
		Exit Sub
		
LocalErr: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.Form_Unload"
			Call DisplayErrorMessage(Err)
			Call Tidyup()
			End
		End With
		
		Resume Finished
		
	End Sub
	
	''' <summary>
	''' Option Strict is off, so the Boolean is converted to the Integer Cancel: True becomes -1 and
	''' False becomes 0.
	''' </summary>
	Private Sub ctlRestore_UnZipMinorStatus(ByRef ItemName As String, ByRef Percent As Integer, ByRef Cancel As Integer)

		On Error GoTo LocalErr

		Cancel = mblnCancel

Finished:

		Exit Sub

LocalErr:

		With Err
			If (UCase(.Source) = "GALNETEC") Then
				.Source = "frmBackup.ctlRestore_UnZipMinorStatus"
			End If
			.Raise(.Number, .Source, .Description)
		End With

		Resume Finished

	End Sub
	
	Private Sub ctlArchive_ZipMinorStatus(ByRef ItemName As String, ByRef Percent As Integer, ByRef Cancel As Integer)

		On Error GoTo LocalErr

		Cancel = mblnCancel

Finished:

		Exit Sub

LocalErr:

		With Err
			If (UCase(.Source) = "GALNETEC") Then
				.Source = "frmBackup.ctlArchive_ZipMinorStatus"
			End If
			.Raise(.Number, .Source, .Description)
		End With

		Resume Finished

	End Sub
	
	''' <summary>
	''' Records every user's lock value before locking anyone, so UnlockOtherUsers can restore only
	''' those that were unlocked. Returns True with nothing changed when there is at most one user.
	''' </summary>
	Private Function LockOtherUsers() As Boolean
		
		'Purpose : To lock all of the other TALMEVIK users.
		
		'   : Scroll through users if more than one (not interested in
		'   : the current user ). Save the current lock values for the
		'   : users so that they can be reset once the restore is complete
		'	: Lock the users
		
		'   25.04.01    For Patch 101, modified section in the
		'               if statement to check for multiple users. For now
		'               test system is expected to return only one user back.
		
		'Date    : 17/01/2002
		
		On Error GoTo LocalErr
		
		Dim intCount As Integer
		Dim strCurrentUser, strUser, strErrorMessage As String
		Dim objUser, objTempUser As CYRITO.clsUser
		Dim varUserLockValue As Object
		Dim blnLockValue, blnUpdateSuccess As Boolean

		'Get all users other than the current user
		If mcolUsers.Count > 1 Then
			If Not gobjGlobalData.CurrentUser Is Nothing Then
				strCurrentUser = UCase(gobjGlobalData.CurrentUser.UserName)
			Else
				strCurrentUser = ""
			End If
			strErrorMessage = ""
			' Replaces any earlier snapshot, so repeated calls keep only the latest lock values.
			mcolUserLockValues = New Collection
			' Cycle round the collection and toggle to only lock those that are currently unlocked
			For Each objUser In mcolUsers.CollectionObj
				With objUser
					' Have to assign to variables else fails - unknown problem in using .
					objTempUser = objUser
					' Store the current lock value
					mcolUserLockValues.Add(objTempUser.Locked, UCase(objTempUser.UserName))
					' When the current user is unknown, nobody is locked, but every lock value is
					' still recorded.
					If (objTempUser.Locked = False) And (UCase(objTempUser.UserName) <> strCurrentUser) And (strCurrentUser <> "") Then
						' User is not locked so lock them
						objTempUser.Locked = True
						' Update the user
						If Not gobjCYRITO.TorteTecUpdateEntity("User", objUser) Then
							' Failed to lock the user so keep a note of the users who failed to lock
							strErrorMessage = strErrorMessage & "*  " & objTempUser.UserName & vbNewLine
						End If
					End If
				End With
			Next objUser
			' Users locked before a failure stay locked. Their earlier values remain in
			' mcolUserLockValues, so UnlockOtherUsers can still reset them.
			If strErrorMessage <> "" Then
				' At least one of the other active users could not be locked so inform and exit
				strErrorMessage = "The following Users could not be locked:" & vbNewLine & vbNewLine & strErrorMessage & vbNewLine & "Archive or Restore can therefore not be performed."
				MsgBox(strErrorMessage, MsgBoxStyle.Exclamation, gobjGlobalData.CurrentVariant.ApplicationTitle)
				LockOtherUsers = False
				Exit Function
			End If
		Else
			' No other users so nothing to do
		End If
		LockOtherUsers = True
		
		
Finished: 
		
		Exit Function
		
LocalErr: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.LockOtherUsers"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Function
	
	''' <summary>
	''' Unlocks only the users who were unlocked when LockOtherUsers ran. Users who were already
	''' locked stay locked, and the current user is never touched.
	''' </summary>
	Private Function UnlockOtherUsers() As Boolean
		
		'Purpose : To unlock the other users
		'   : Scroll through mcolUserLockValues and open all of the users that needed
		'   : to be unlocked
		
		'Date : 17/01/02
		
		On Error GoTo LocalErr
		
		Dim intCount As Integer
		Dim strUser, strErrorMessage, strCurrentUser As String
		Dim blnLockValue, blnUpdateSuccess As Boolean
		Dim objUser, objTempUser As CYRITO.clsUser
		
		'Get all users other than the current user
		If mcolUsers.Count > 1 Then
			If Not gobjGlobalData.CurrentUser Is Nothing Then
				strCurrentUser = UCase(gobjGlobalData.CurrentUser.UserName)
			Else
				strCurrentUser = ""
			End If
			
			strErrorMessage = ""
			' Unlock the users that WERE locked before the restore
			For Each objUser In mcolUsers.CollectionObj
				With objUser
					' Have to assign to variables else fails - unknown problem in using .
					objTempUser = objUser
					' Only interested in those users who were unlocked before the restore
					If Not mcolUserLockValues Is Nothing Then
						' Looked up with the name as stored. Collection keys ignore case, so this
						' matches the upper-cased key. A user missing from the snapshot raises an
						' error here.
						blnLockValue = mcolUserLockValues.Item(objTempUser.UserName)
						If blnLockValue = False Then
							If (UCase(objTempUser.UserName) <> strCurrentUser) And (strCurrentUser <> "") Then
								' Unlock the user
								objTempUser.Locked = False
								' Update the user
								If Not gobjCYRITO.TorteTecUpdateEntity("User", objUser) Then
									' Keep a note of which users failed to get unlocked
									strErrorMessage = strErrorMessage & "*  " & objTempUser.UserName & vbNewLine
								End If
							End If
						Else
							' Do nothing, user was locked before
						End If
					End If
				End With
			Next objUser
			
			If strErrorMessage <> "" Then
				' At least one of the other active users could not be unlocked so inform and exit
				strErrorMessage = "The following Users could not be unlocked:" & vbNewLine & vbNewLine & strErrorMessage
				MsgBox(strErrorMessage, MsgBoxStyle.Exclamation, gobjGlobalData.CurrentVariant.ApplicationTitle)
				UnlockOtherUsers = False
				Exit Function
			End If
			
		Else
			' No other users so nothing to do
		End If
		UnlockOtherUsers = True
	
Finished: 
		
		Exit Function
		
LocalErr: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.UnlockOtherUsers"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Function
	
	''' <summary>
	''' Re-reads the configuration inside a transaction so that only DateLastArchived is written,
	''' with the value captured by cmdArchive_Click.
	''' </summary>
	Private Function UpdateArchiveDate() As Boolean
		
		'Purpose : Method to update the date last archives in the configuration table
		
		'Date    : 14/01/2002
		
		On Error GoTo LocalErr
		
		Dim strTableName As String
		Dim lngUpdateCount As Integer
		Dim blnTransactionStarted As Boolean
		Dim strErrMessage As String
		
		lngUpdateCount = 0
		
		strTableName = "Configuration"
		strErrMessage = ""
		
		' If no transaction can be opened, the result stays False and "Failed to open transaction"
		' is shown.
		blnTransactionStarted = gobjCYRITO.TorteTecBeginTransaction
		
		If blnTransactionStarted Then
			'Have got a transaction
			
			Call gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)
			gobjGlobalData.CurrentConfiguration.DateLastArchived = mdtmArchiveDateTime
			
			UpdateArchiveDate = gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, CYRITO.clsQTACBL.enmConfigurationUpdateFields.DateLastArchived, lngUpdateCount)
			
			If UpdateArchiveDate Then
				
				If Not gobjCYRITO.TorteTecCommitTransaction Then
					strErrMessage = "Failed to commit transaction"
					UpdateArchiveDate = False
				End If
				
			Else
				
				' A failed update followed by a successful rollback returns False with no message,
				' because strErrMessage stays empty.
				If Not gobjCYRITO.TorteTecRollbackTransaction Then
					strErrMessage = "Failed to rollback the transaction"
					UpdateArchiveDate = False
				End If
				
			End If
			
		Else
			
			strErrMessage = "Failed to open transaction"
			
		End If
		
		' A message is shown only for transaction failures, never for a plain update failure.
		If Not UpdateArchiveDate And strErrMessage <> "" Then
			DisplayInformationMessage(strErrMessage)
		End If
		
Finished: 
		
		Exit Function
		
LocalErr: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmBackup.UpdateArchiveDate"
			.Raise(.Number, .Source, .Description)
		End With
		
		Resume Finished
		
	End Function
	
	''' <summary>
	''' Returns False with an empty path when the INI key is missing. The path always ends in a
	''' backslash, e.g. "D:\Backups" becomes "D:\Backups\".
	''' </summary>
	Public Function GetBackupPath(ByRef rstrBackupPath As String) As Boolean
		
		On Error GoTo LocalErr
		
		'Check configuration table, get backup path
		
		Dim strResult As String = ""
		
		GetBackupPath = False
		rstrBackupPath = ""
		
		If (GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "BackupPath", strResult)) Then
			If (RightString(strResult, 1) <> "\") Then
				strResult = strResult & "\"
			End If
			rstrBackupPath = strResult
			GetBackupPath = True
		End If
		Exit Function
		
LocalErr: 
		With Err
			.Raise(.Number, .Source, .Description)
		End With
	End Function
	
	Public Function GetRestoredFile(ByRef rstrRestoredFile As String) As Boolean
		
		On Error GoTo LocalErr
		
		Dim strResult As String = ""
		
		GetRestoredFile = False
		rstrRestoredFile = ""
		
		' Reads payroll.ini in the application folder itself, not the datafiles subfolder used by
		' GetBackupPath.
		If (GetINIFileString(My.Application.Info.DirectoryPath & "\payroll.ini", "Database", "RestoredFile", strResult)) Then
			rstrRestoredFile = strResult
			GetRestoredFile = True
		End If
		Exit Function
		
LocalErr: 
		With Err
			.Raise(.Number, .Source, .Description)
		End With
	End Function


	''' <summary>
	''' Blocks every way of closing, including Close, Alt+F4 and EndOfApp, until a backup has been
	''' taken when ForceBackup is on.
	''' </summary>
	Private Sub frmBackup_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		If ForceBackup = True And BackupTaken = False Then
			e.Cancel = True
			DisplayWarningMessage("You must take a backup.")
		End If

	End Sub

	Private Sub frmBackup_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		If (e.KeyCode = Keys.F1) Then
			Call ShowHelp(Me)
		End If

	End Sub
End Class
