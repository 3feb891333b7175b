' Starts the year-end migration utility and supplies the shared helpers it uses to move payroll
' data from the source tax-year database to the next one. Main creates the form, the global data
' object and both business-layer objects. It then calls Initialise, which reads payroll.ini to
' derive names, folders and connection settings and opens the log file, and finally shows the
' form. All of these helpers share state through gobjGlobalData: folders, file names, the two text
' streams and the problem counter. The comments file is created only when the first failure passes
' through WriteToFile. Each error trap tags Err.Source with the method name and re-raises, so
' failures reach Main, which displays them and calls Tidyup.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.IO

Module modMain

	Private Const mstr_MODULE_NAME As String = "modMain"

	''' <summary>
	''' Entry point. The form, the global data object and both business-layer objects must exist
	''' before Initialise runs, because Initialise and the log helpers write straight into
	''' gobjGlobalData and the business objects.
	''' </summary>
	Public Sub Main()

		'* Declare error handling
		On Error GoTo ERROR_TRAP

		gfrmMainObject = New frmMain

		gobjGlobalData = New clsGlobalData
		gobjQTACBLSource = New QTAC1718BLEOY.clsQTACBL
		gobjQTACBLTarget = New CYRITO.clsQTACBL

		Dim lstrAppName As String
		Dim lstrTargetMigrationPath As String

		' A failed Initialise raises rather than returning False, so control jumps to ERROR_TRAP
		' and the form is never shown.
		With gobjGlobalData

			'* Do in initialisation routines
			If Initialise() Then

				'* Set form captions
				lstrAppName = "Year End Migration Utility"
				gfrmMainObject.Text = lstrAppName & " from " & .SourceAppName & " to " & .TargetAppName
				gobjGlobalData.ApplicationTitle = lstrAppName

				' The path starts empty so that a failed target connection, or one that yields no
				' migration path, falls through to the folder Initialise already found.
				lstrTargetMigrationPath = ""
				If OpenTargetConnection() Then

					ReturnTargetMigrationPath(lstrTargetMigrationPath)

				End If

				' A migration path reported by the target connection takes priority and replaces
				' SourceFolder. This changes where CheckFiles and the log header look for the
				' source database.
				If lstrTargetMigrationPath.Length > 0 Then

					gfrmMainObject.txtSourceFolder.Text = lstrTargetMigrationPath
					.SourceFolder = lstrTargetMigrationPath

				Else

					gfrmMainObject.txtSourceFolder.Text = .SourceFolder

				End If

				'* All system is set so display form
				gfrmMainObject.ShowDialog()

			End If

		End With

TidyUpAndExit:

		Exit Sub

ERROR_TRAP:

		' Errors re-raised by the helpers arrive here already tagged with their method name. Only
		' an error still carrying the application title as its source is relabelled as coming from
		' Main.
		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.Main"
		End If
		DisplayErrorMessage(Err)
		' Tidyup closes the log and, if any problems were counted, the comments file, before End
		' stops the process.
		Tidyup()
		End

	End Sub

	''' <summary>
	''' Fills gobjGlobalData with everything the migration needs: the application variant, source
	''' and target names, folders, database files, connection settings from payroll.ini, tax code
	''' groups and counters. It ends by opening the log file. It returns True when it completes, and
	''' any error is re-raised to Main.
	''' </summary>
	Private Function Initialise() As Boolean

		'* Declare variables
		Dim intCount As Integer
		Dim intPosition As Integer
		Dim vlngPath As Long
		Dim lngFileNamePosition As Long
		Dim lngDotPosition As Long
		Dim lngTemp1 As Long
		Dim lngTemp2 As Long
		Dim lngTemp3 As Long
		Dim blnOK As Boolean
		Dim strFileName As String
		Dim colStrings As New List(Of String)
		Dim objPayex As QPAYE1819.PAYEX
		Dim lstrAppName As String = ""
		Dim strDatabaseName As String = ""
		Dim lstrDataSource As String = ""
		Dim lstrConnectstring As String = ""
		Dim lstrUserID As String = ""
		Dim lstrCDrive As String = "C"
		Dim lstrAuthentication As String = ""

		'* Declare error handling
		On Error GoTo ERR_TRAP

		With gobjGlobalData

			'* Set SQL Authentication True
			.UseSQLServerAuthentication = True

			' The migration type is fixed here as a create, and SQL Server authentication is
			' assumed until payroll.ini says otherwise.
			.MigrationType = qgMigrationTypeEnum.qgMigrationCreate

			'* Populate Source & Target System definitions
			blnOK = GetDatabaseName(strDatabaseName)
			' The variant prefix ends where the first digit 0 or 1 appears. For "ABC1019", "1" is
			' at index 3 and "0" is at index 4, so both are greater than 0, the smaller index 3 is
			' taken, and the variant is "ABC".
			lngTemp1 = strDatabaseName.IndexOf("0")
			lngTemp2 = strDatabaseName.IndexOf("1")
			If lngTemp1 > 0 And lngTemp2 > 0 Then
				If lngTemp1 < lngTemp2 Then
					lngTemp3 = lngTemp1
				Else
					lngTemp3 = lngTemp2
				End If
			Else
				' At least one digit is missing, or sits at index 0, so the larger index is used.
				' For "PAYX1819", IndexOf("0") is -1 and IndexOf("1") is 4, giving the variant
				' "PAYX". If neither digit is present the index is -1 and Substring raises.
				If lngTemp1 > lngTemp2 Then
					lngTemp3 = lngTemp1
				Else
					lngTemp3 = lngTemp2
				End If
			End If
			.AppVariant = strDatabaseName.Substring(0, lngTemp3).ToString.ToUpper

			' Source names are built from the variant and a fixed year suffix. Variant "ABC" gives
			' application "ABC1718", database "ABC1718.mdf" and log "ABC1718_log.ldf".
			.SourceAppName = .AppVariant & "1718"
			.SourceAppTaxYear = qgTaxYearEnum.qgTaxYear1718
			.SourceDBFile = .SourceAppName & ".mdf"
			.SourceDBLockingFile = .SourceAppName & "_log.ldf"

			' The first pass probes drive C. If no install folder is found there, the drive letter
			' switches to the one the program started from and the four locations are probed
			' again.
			For intCount = 1 To 2

				If Directory.Exists(lstrCDrive & ":\Program Files (x86)\TALMEVIK\" & .SourceAppName) Then
					.SourceFolder = lstrCDrive & ":\Program Files (x86)\TALMEVIK\" & .SourceAppName & "\Datafiles\"
				Else
					If Directory.Exists(lstrCDrive & ":\Program Files\TALMEVIK\" & .SourceAppName) Then
						.SourceFolder = lstrCDrive & ":\Program Files\TALMEVIK\" & .SourceAppName & "\Datafiles\"
					Else
						If Directory.Exists(lstrCDrive & ":\Program Files (x86)\" & .SourceAppName) Then
							.SourceFolder = lstrCDrive & ":\Program Files (x86)\" & .SourceAppName & "\Datafiles\"
						Else
							If Directory.Exists(lstrCDrive & ":\Program Files\" & .SourceAppName) Then
								.SourceFolder = lstrCDrive & ":\Program Files\" & .SourceAppName & "\Datafiles\"
							End If
						End If
					End If
				End If
				' This test depends on SourceFolder starting as Nothing. The first existing
				' location stops the search, and a miss on both passes leaves the path to be built
				' below.
				If .SourceFolder Is Nothing Then
					lstrCDrive = Application.StartupPath.Substring(0, 1)
				Else
					Exit For
				End If
			Next

			' When no folder is found, a TALMEVIK path is built without checking that it exists;
			' CheckFiles reports the missing database later.
			If .SourceFolder Is Nothing Then
				If Directory.Exists(lstrCDrive & ":\Program Files (x86)") Then

					.SourceFolder = lstrCDrive & ":\Program Files (x86)\TALMEVIK\" & .SourceAppName & "\Datafiles\"

				Else

					.SourceFolder = lstrCDrive & ":\Program Files\TALMEVIK\" & .SourceAppName & "\Datafiles\"

				End If
			End If

			' DataSource and ConnectString are read only while the previous read succeeded. All
			' three values come from payroll.ini in the source install's Datafiles folder.
			If blnOK Then blnOK = GetDataSource(lstrDataSource, "payroll.ini", .SourceFolder)
			If blnOK Then blnOK = GetConnectString(lstrConnectstring, "payroll.ini", .SourceFolder)
			' GetUserID always runs and overwrites blnOK, so the authentication read below depends
			' only on whether a user ID was found.
			blnOK = GetUserID(lstrUserID, "payroll.ini", .SourceFolder)
			.SourceUserID = lstrUserID

			If blnOK Then
				' No folder is passed, so Authentication is read from payroll.ini in this
				' program's own Datafiles folder, not the source install. Any value containing
				' "WINDOWS", in any case, turns SQL Server authentication off.
				blnOK = GetAuthentication(lstrAuthentication, "payroll.ini")
				If lstrAuthentication.ToUpper.Contains("WINDOWS") Then .UseSQLServerAuthentication = False
			End If

			.SourceDBPassword = "<DATABASE_PASSWORD>"
			.SourceDataSource = lstrDataSource
			.SourceConnectionString = lstrConnectstring
			.SourceDBProvider = "Microsoft.Jet.OLEDB.4.0"
			.SourceFiles = .SourceAppName
			' The source file names are each library table-name constant with ".MDB" appended. The
			' INI file name is taken as it stands.
			.SourceFileCo = QTAC1718BLEOY.ModuleConstants.cgstrCO_TABLE_NAME & ".MDB"
			.SourceFileEmp = QTAC1718BLEOY.ModuleConstants.cgstrEMP_TABLE_NAME & ".MDB"
			.SourceFilePay = QTAC1718BLEOY.ModuleConstants.cgstrPAY_TABLE_NAME & ".MDB"
			.SourceFileUsr = QTAC1718BLEOY.ModuleConstants.cgstrUSR_TABLE_NAME & ".MDB"
			.SourceFilePD = QTAC1718BLEOY.ModuleConstants.cgstrPD_TABLE_NAME & ".MDB"
			.SourceFilePF = QTAC1718BLEOY.ModuleConstants.cgstrPF_TABLE_NAME & ".MDB"
			.SourceFileGL = QTAC1718BLEOY.ModuleConstants.cgstrGL_TABLE_NAME & ".MDB"
			.SourceFileINI = QTAC1718BLEOY.ModuleConstants.cgstrINI_FILE_NAME

			' Minus one marks the department, division and location quantities as not yet counted.
			.SourceDepartmentQty = -1
			.SourceDivisionQty = -1
			.SourceLocationQty = -1

			'* Target System
			.TargetAppName = .AppVariant & "1819"
			.TargetAppTaxYear = qgTaxYearEnum.qgTaxYear1819
			' The target file name is the database name up to its first dot, or the whole name if
			' it has none. "PAYX1819.mdf" gives "PAYX1819.mdf" and "PAYX1819_log.ldf".
			lngTemp1 = strDatabaseName.IndexOf(".")
			If lngTemp1 < 0 Then
				strFileName = strDatabaseName
			Else
				strFileName = strDatabaseName.Substring(0, lngTemp1)
			End If
			.TargetDBFile = strFileName & ".mdf"
			.TargetDBLockingFile = strFileName & "_log.ldf"

			' Target settings come from this program's own payroll.ini. DataSource and UserID are
			' read from its Datafiles folder. GetConnectString is called without a folder, so it
			' reads the INI in the program folder itself.
			blnOK = GetDataSource(lstrDataSource, "payroll.ini", My.Application.Info.DirectoryPath & "\Datafiles\")
			blnOK = GetConnectString(lstrConnectstring)
			' DatabasePath returns with a trailing backslash, or as an empty string when absent.
			' In that case a default install path is built below, using the drive letter chosen
			' during the source search.
			blnOK = GetDatabasePath(lstrAppName, My.Application.Info.DirectoryPath & "\Datafiles\")
			.TargetFolder = lstrAppName
			If .TargetFolder Is Nothing Or .TargetFolder = "" Then
				If Directory.Exists(lstrCDrive & ":\Program Files (x86)") Then

					.TargetFolder = lstrCDrive & ":\Program Files (x86)\TALMEVIK\" & .TargetAppName & "\Datafiles\"

				Else

					.TargetFolder = lstrCDrive & ":\Program Files\TALMEVIK\" & .TargetAppName & "\Datafiles\"

				End If
			End If
			blnOK = GetUserID(lstrUserID, "payroll.ini", My.Application.Info.DirectoryPath & "\Datafiles\")
			.TargetUserID = lstrUserID
			.TargetDBPassword = "<DATABASE_PASSWORD>"
			.TargetDataSource = lstrDataSource
			.TargetConnectionString = lstrConnectstring
			.TargetDBProvider = "Microsoft.Jet.OLEDB.4.0"
			.TargetFiles = .TargetAppName

			'* Get valid Tax Code Groups
			colStrings = New List(Of String)
			' The tax code group list is filled by the PAYE object and stored for later
			' validation. The local reference is then released.
			objPayex = New QPAYE1819.PAYEX
			objPayex.BuildTaxCodeGroupList(colStrings)
			.TaxCodeGroups = colStrings
			colStrings = Nothing

			'* Initialise the File System Object
			.FileSystem_Renamed = New Scripting.FileSystemObjectClass

			'* Initialise problem counter to 0
			.ProblemCount = 0

			'* Initialise counters
			.CompanyCount = 0
			.EmployeeCount = 0
			.PayPeriodCount = 0

			'* Open logfile
			CreateLogFile()

		End With

		' Both business-layer objects are switched to the same database type value before any
		' entity is selected.
		gobjQTACBLSource.TorteTecDatabaseType = 1 '= TORTETEC_VB_DATABASE
		gobjQTACBLTarget.TorteTecDatabaseType = 1 '= TORTETEC_VB_DATABASE

		Initialise = True

TidyUpAndExit:

		Exit Function

ERR_TRAP:

		' Same tagging as in Main. The error is re-raised so that Main's trap reports it and
		' tidies up.
		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.Initialise"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Confirms that the source and target database files exist. Each path is built by simply
	''' joining folder and file name, so both folders must already end with a backslash. Returns
	''' False when either file is missing, with every missing file described in
	''' rstrFilesNotFoundMsg.
	''' </summary>
	Public Function CheckFiles(ByRef rstrFilesNotFoundMsg As String) As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		Dim lblnDBNotFound As Boolean
		Dim lstrFilesNotFoundMsg As String
		Dim lfso As Scripting.FileSystemObject
		Dim lfso2 As Scripting.FileSystemObject

		lfso = New Scripting.FileSystemObjectClass
		lfso2 = New Scripting.FileSystemObjectClass
		' A folder named SKIPCHECKFILES beside the executable bypasses every check and reports
		' success with the message left untouched.
		If CBool(lfso2.FolderExists(My.Application.Info.DirectoryPath & "\SKIPCHECKFILES")) = True Then
			Return True
		End If

		'* Declare variables
		Dim lstrChecksToDo As String
		Dim lstrCloseSessions As String
		Dim lblnMsg2 As Boolean

		lstrChecksToDo = "*  Check that you have specified the correct Source and Target Folders."
		lstrCloseSessions = "*  Close all current " & gobjGlobalData.SourceAppName & " and " & gobjGlobalData.TargetAppName & " sessions."
		lstrFilesNotFoundMsg = ""
		lblnDBNotFound = False
		lblnMsg2 = False

		With gobjGlobalData

			' A YEARENDMSG folder beside the executable turns on diagnostic message boxes showing
			' each path being checked.
			If CBool(lfso2.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG")) = True Then
				MsgBox("Check for Source file - " & .SourceFolder & .SourceDBFile, MsgBoxStyle.Information, "In CheckFiles")
			End If
			If CBool(lfso.FileExists(.SourceFolder & .SourceDBFile)) = False Then
				lblnDBNotFound = True
				' Messages accumulate, so when both databases are missing the caller receives two
				' paragraphs separated by blank lines.
				lstrFilesNotFoundMsg = "Can't find the Source Database (" & .SourceDBFile & ") in the Source Folder - " & .SourceFolder & vbNewLine & vbNewLine
			End If

			If CBool(lfso2.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG")) = True Then
				MsgBox("Check if Target database exists - " & .TargetFolder & .TargetDBFile, MsgBoxStyle.Information, "In CheckFiles")
			End If
			If CBool(lfso.FileExists(.TargetFolder & .TargetDBFile)) = False Then
				lblnDBNotFound = True
				lstrFilesNotFoundMsg = lstrFilesNotFoundMsg & "Can't find the Target Database (" & .TargetDBFile & ") in the Target Folder - " & .TargetFolder & vbNewLine & vbNewLine
			End If

		End With

		lfso = Nothing

		If CBool(lfso2.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG")) = True Then
			MsgBox("blnDBNotFound = " & lblnDBNotFound, MsgBoxStyle.Information, "In CheckFiles")
		End If

		rstrFilesNotFoundMsg = lstrFilesNotFoundMsg

		If lblnDBNotFound = True Then

			Return False

		Else

			Return True

		End If

TidyUpAndExit:

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.CheckFiles"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Joins a tax year and its successor with a hyphen. Addition binds tighter than concatenation,
	''' so 17 gives "17-18".
	''' </summary>
	Public Function MakeTaxYearString(vlngTaxYear As Integer) As String

		'* Declare error handling
		On Error GoTo ERR_TRAP

		MakeTaxYearString = vlngTaxYear & "-" & vlngTaxYear + 1

TidyUpAndExit:

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.MakeTaxYearString"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Converts a tax year, a tax month (1 = April) and a day into a calendar date. Months 1 to 9
	''' map to April to December of the same year. Months 10 to 12 map to January to March of the
	''' following year.
	''' </summary>
	Public Function MakeDateFromTaxPeriods(vlngTaxYear As Integer, vlngTaxMonth As Integer, vlngDate As Integer) As Date

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim intMonth As Integer
		Dim intYear As Integer
		Dim dtmDate As Date

		If vlngTaxMonth < 10 Then
			intMonth = vlngTaxMonth + 3
			intYear = vlngTaxYear
		Else
			intMonth = vlngTaxMonth - 9
			intYear = vlngTaxYear + 1
		End If

		' DateSerial rolls an oversized day into the next month. Tax month 11 with day 31 asks for
		' 31 February, which lands in March. The loop then steps the day back until the month
		' matches, ending on 28 or 29 February. This assumes a day from 1 to 31.
		dtmDate = DateSerial(intYear, intMonth, vlngDate)
		'* This to deal with months with 28/9 days.
		Do While Month(dtmDate) <> intMonth
			vlngDate = vlngDate - 1
			dtmDate = DateSerial(intYear, intMonth, vlngDate)
		Loop

TidyUpAndExit:

		Return dtmDate

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.MakeDateFromTaxPeriods"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Builds a timestamped log file name such as "TalmevikMigrationLog On yyyymmdd At hhmmss.txt"
	''' and records it in LogFileName as well as returning it.
	''' </summary>
	Public Function MakeLogFileName() As String

		'* Declare error handling
		On Error GoTo ERR_TRAP

		Dim lstrLogFileName As String

		lstrLogFileName = "TalmevikMigrationLog " & MakeStringFromDateTime() & ".txt"

		gobjGlobalData.LogFileName = lstrLogFileName

		Return lstrLogFileName

TidyUpAndExit:

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.MakeLogFileName"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Builds the comments file name with the same timestamp pattern. It also stores the name in
	''' LogFileName, so the last name created is the one kept there.
	''' </summary>
	Public Function MakeCommentsFileName() As String

		'* Declare error handling
		On Error GoTo ERR_TRAP

		Dim lstrLogFileName As String

		lstrLogFileName = "TalmevikMigrationComments " & MakeStringFromDateTime() & ".txt"

		gobjGlobalData.LogFileName = lstrLogFileName

		Return lstrLogFileName

TidyUpAndExit:

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.MakeCommentsFileName"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Builds a readable identifier for a source employee: company name, staff number, surname and
	''' forename initials, each part separated by " - ".
	''' </summary>
	Public Function MakeSourceEmployeeIdentification(vobjEmployee As QTAC1718BLEOY.clsEmployee) As String

		'* Declare error handling
		On Error GoTo ERR_TRAP

		Dim lintPosn As Integer
		Dim strTemp As String
		Dim lstrCompanyNumber As String
		Dim lstrClientNumber As String
		Dim lstrStaffNumber As String
		Dim lstrForenamesInitial As String
		Dim lstrSurname As String
		Dim lstrForenames As String

		lstrStaffNumber = ""
		lstrCompanyNumber = ""

		With vobjEmployee
			lstrSurname = Trim(.Surname)
			lstrForenames = Trim(.Forenames)
			If Len(Trim(.StaffNo)) > 0 Then lstrStaffNumber = Trim(.StaffNo) & " - "
			If Len(gobjGlobalData.CompanyName) > 0 Then lstrCompanyNumber = gobjGlobalData.CompanyName & " - "
			' With no forenames the trimmed surname alone is returned, with no company or staff
			' prefix.
			If lstrForenames = "" Then
				lstrForenamesInitial = ""
			Else
				'* Construct initials string to avoid the inclusion of double quotes
				lstrForenamesInitial = Left(lstrForenames, 1) & " "
				' Each space contributes the character after it, so forenames "Xxx Yyy" become "X
				' Y ". With company "C1", staff "42" and surname "Zed" the result is "C1 - 42 -
				' Zed, X Y".
				For lintPosn = 1 To Len(lstrForenames)
					If Mid(lstrForenames, lintPosn, 1) = " " Then
						lstrForenamesInitial = lstrForenamesInitial & Mid(lstrForenames, lintPosn + 1, 1) & " "
					End If
				Next
				lstrSurname = Trim(lstrCompanyNumber & lstrStaffNumber & lstrSurname & ", " & lstrForenamesInitial)
			End If
		End With

TidyUpAndExit:

		Return lstrSurname

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.MakeSourceEmployeeIdentification"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Target counterpart of the source identifier. It has the same initials logic but no company
	''' or staff number prefix, so "Zed" with "Xxx Yyy" gives "Zed, X Y".
	''' </summary>
	Public Function MakeTargetEmployeeIdentification(vobjEmployee As CYRITO.clsEmployee) As String

		'* Declare error handling
		On Error GoTo ERR_TRAP

		Dim lintPosn As Integer
#Disable Warning BC42015 ' String assigned to variable, but value is never used
		Dim strTemp As String
#Enable Warning BC42015 ' String assigned to variable, but value is never used
#Disable Warning BC42015 ' String assigned to variable, but value is never used
		Dim lstrEmployeeIdentifier As String
#Enable Warning BC42015 ' String assigned to variable, but value is never used
		Dim lstrForenamesInitial As String
		Dim lstrSurname As String
		Dim lstrForenames As String

		With vobjEmployee
			lstrSurname = Trim(.Surname)
			lstrForenames = Trim(.Forenames)
			If lstrForenames = "" Then
				lstrForenamesInitial = ""
			Else
				'* Construct initials string to avoid the inclusion of double quotes
				lstrForenamesInitial = Left(lstrForenames, 1) & " "
				For lintPosn = 1 To Len(lstrForenames)
					If Mid(lstrForenames, lintPosn, 1) = " " Then
						lstrForenamesInitial = lstrForenamesInitial & Mid(lstrForenames, lintPosn + 1, 1) & " "
					End If
				Next
				lstrSurname = Trim(lstrSurname & ", " & lstrForenamesInitial)
			End If
		End With

		Return lstrSurname

TidyUpAndExit:

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.MakeTargetEmployeeIdentification"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Stamps the current local date and time as "On yyyymmdd At hhmmss". Hour gives 0 to 23, so
	''' the stamp sorts correctly and two runs collide only within the same second.
	''' </summary>
	Public Function MakeStringFromDateTime() As String

		'* Declare error handling
		On Error GoTo ERR_TRAP

		Dim lstrLogFileTime As String

		lstrLogFileTime = "On " & VB6.Format(Year(Today()), "0000") & VB6.Format(Month(Today()), "00") & VB6.Format(Microsoft.VisualBasic.DateAndTime.Day(Today()), "00") & _
		" At " & VB6.Format(Hour(TimeOfDay), "00") & VB6.Format(Minute(TimeOfDay), "00") & VB6.Format(Second(TimeOfDay), "00")

TidyUpAndExit:

		Return lstrLogFileTime

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.MakeStringFromDateTime"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Refills a list box with the companies from vcolCompanys that belong to the chosen section.
	''' Each entry is labelled using the first configuration record. Returns True once the list is
	''' built and raises on any error.
	''' </summary>
	Public Function PopulateCompanyListBox(ByRef robjListBox As System.Windows.Forms.ListBox, vcolCompanys As QTAC1718BLEOY.clsCompanys, vblnListAll As Boolean, vlngSection As Long) As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lintCount As Long
		Dim lobjConfiguration As New QTAC1718BLEOY.clsConfigurations
		Dim lobjConfig As QTAC1718BLEOY.clsConfiguration
		Dim lblnOK As Boolean
		Dim lobjCompany As QTAC1718BLEOY.clsCompany
		Dim lstrClientNameNumber As String

		With gobjQTACBLSource
			' All configuration entities are selected. Only Item(1), counted from one, is used, so
			' the configuration must contain at least one record.
			lblnOK = .TorteTecSelectEntities("Configuration", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldSelectAll,
										  lobjConfiguration, Nothing, 0)
		End With

		lobjConfig = lobjConfiguration.Item(1)
		'* Configuration.ClientCodeSet field tells whether a company
		With robjListBox
			.Items.Clear()
			If vcolCompanys.Count > 0 Then
				For lintCount = 1 To vcolCompanys.Count
					' A section value of 999999 matches every company regardless of its section.
					If vcolCompanys.Item(lintCount).FKSection = vlngSection Or vlngSection = 999999 Then
						lobjCompany = vcolCompanys.Item(lintCount)
						If Len(lobjCompany.ClientNumber) > 0 Then
							' When ClientCodeSet is on, a company with a client number is shown by
							' that number alone. Otherwise the number and name are joined.
							' Companies without a client number always show their name.
							If lobjConfig.ClientCodeSet Then
								lstrClientNameNumber = lobjCompany.ClientNumber
							Else
								lstrClientNameNumber = lobjCompany.ClientNumber & " - " & lobjCompany.CompanyName
							End If
						Else
							lstrClientNameNumber = lobjCompany.CompanyName
						End If
						' A company whose label equals this placeholder string is skipped
						' entirely.
						If lstrClientNameNumber = "XXXXXXXXXXXXXXXXXXXX" Then GoTo SKIP_THIS_COMPANY
						If vblnListAll Then
							' In list-all mode, migrated companies are annotated. "ALL" or an
							' empty PayFreqMigrated marks full migration, and any other value
							' names the pay frequencies already moved. Otherwise only companies
							' with MigrationToNextTaxYear = 0 are listed.
							If lobjCompany.MigrationToNextTaxYear = 2 Or lobjCompany.PayFreqMigrated.Length > 0 Then
								If UCase(lobjCompany.PayFreqMigrated) = "ALL" Or lobjCompany.PayFreqMigrated = "" Then
									lstrClientNameNumber = lstrClientNameNumber & " (Migrated)"
								Else
									lstrClientNameNumber = lstrClientNameNumber & " (" & lobjCompany.PayFreqMigrated & " pay frequencies Migrated)"
								End If
							End If
							.Items.Add(lstrClientNameNumber)
						Else
							If lobjCompany.MigrationToNextTaxYear = 0 Then
								.Items.Add(lstrClientNameNumber)
							End If
						End If
					End If
SKIP_THIS_COMPANY:
				Next
				' The first entry is preselected when anything was added. An empty result, whether
				' from filtering or from an empty collection, tells the user instead.
				If robjListBox.Items.Count > 0 Then
					.SelectedIndex = 0
				Else
					MsgBox("There are no companies in the selected section.")
				End If
			Else
				MsgBox("There are no companies in the selected section.")
			End If
		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.PopulateCompanyListBox"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Simpler listing with no section filter and no configuration lookup. It uses the client
	''' number or the name, and adds a two-space " (Migrated)" suffix when MigrationToNextTaxYear is
	''' 2.
	''' </summary>
	Public Function PopulateCompanyListBoxOld(ByRef robjListBox As System.Windows.Forms.ListBox, vcolCompanys As QTAC1718BLEOY.clsCompanys, vblnListAll As Boolean) As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lintCount As Integer
		Dim lobjCompany As QTAC1718BLEOY.clsCompany
		Dim lstrClientNameNumber As String

		With robjListBox
			.Items.Clear()
			If vcolCompanys.Count > 0 Then
				For lintCount = 1 To vcolCompanys.Count
					lobjCompany = vcolCompanys.Item(lintCount)
					If Len(lobjCompany.ClientNumber) > 0 Then
						lstrClientNameNumber = lobjCompany.ClientNumber
					Else
						lstrClientNameNumber = lobjCompany.CompanyName
					End If
					If lstrClientNameNumber = "XXXXXXXXXXXXXXXXXXXX" Then GoTo SKIP_THIS_COMPANY
					If vblnListAll Then
						If lobjCompany.MigrationToNextTaxYear = 2 Then lstrClientNameNumber = lstrClientNameNumber & "  (Migrated)"
						.Items.Add(lstrClientNameNumber)
					Else
						If lobjCompany.MigrationToNextTaxYear = 0 Then .Items.Add(lstrClientNameNumber)
					End If
SKIP_THIS_COMPANY:
				Next
				If .Items.Count > 0 Then .SelectedIndex = 0
			Else
			End If
		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.PopulateCompanyListBoxOld"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Opens the log text stream in the program's Datafiles folder under a new timestamped name,
	''' overwriting any file of that name as ASCII. The stream is stored in LogFileTextStream for
	''' every later log write.
	''' </summary>
	Public Function CreateLogFile() As Boolean

		'* Declare variables
		Dim intResponse As Long
		Dim leacDriveInfo As System.IO.DriveInfo
		Dim lstrFileName As String
		Dim lstrLogFilePath As String
		Dim lstrTemp As String = ""

		'* Declare error handling
		On Error GoTo ERR_TRAP

		With gobjGlobalData

			lstrLogFilePath = TerminatePath(My.Application.Info.DirectoryPath) & "Datafiles\"
			lstrFileName = lstrLogFilePath & MakeLogFileName()

			' When C:\ is missing, each ready fixed drive with free space is offered in turn. The
			' first one accepted replaces the root of the path. If every offer is declined, the
			' original path is used.
			If Directory.Exists("C:\") Then
				.LogFileTextStream = CType(.FileSystem_Renamed, Scripting.IFileSystem3).CreateTextFile(lstrFileName, -1 <> 0, False)
			Else
				For Each leacDriveInfo In System.IO.DriveInfo.GetDrives
					If leacDriveInfo.DriveType = System.IO.DriveType.Fixed And leacDriveInfo.Name <> "C:\" Then
						If leacDriveInfo.IsReady And leacDriveInfo.TotalFreeSpace > 0 Then
							intResponse = MsgBox("There is no C:\ drive on this machine. Do you want to use " & leacDriveInfo.Name & " instead?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, gobjGlobalData.ApplicationTitle)
							If intResponse = vbYes Then
								lstrTemp = lstrFileName
								' Only the root is swapped. For example, "C:\App\Datafiles\x.txt"
								' becomes "D:\App\Datafiles\x.txt" on drive "D:\".
								lstrTemp = leacDriveInfo.Name & lstrTemp.Substring(Path.GetPathRoot(lstrTemp).Length)
								lstrFileName = lstrTemp
								Exit For
							End If
						End If
					End If
				Next
				.LogFileTextStream = CType(.FileSystem_Renamed, Scripting.IFileSystem3).CreateTextFile(lstrFileName, -1 <> 0, False)
			End If

		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.CreateLogFile"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Writes the log's heading block. The company totals and selection counts are read from labels
	''' on the main form, so it must run after the form has filled them in.
	''' </summary>
	Public Function WriteLogFileHeader() As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lstrLineOfText As String
		Dim strDividerLine As String

		With gobjGlobalData

			strDividerLine = StrDup(79, "-")

			.LogFileTextStream.WriteLine(strDividerLine)
			lstrLineOfText = gobjGlobalData.ApplicationTitle
			.LogFileTextStream.WriteLine(lstrLineOfText)
			.LogFileTextStream.WriteBlankLines(1)
			lstrLineOfText = "Date/time    : " & VB6.Format(Today, "dd MMM yyyy") & ", " & VB6.Format(TimeOfDay(), "hh:mm")
			.LogFileTextStream.WriteLine(lstrLineOfText)
			.LogFileTextStream.WriteBlankLines(1)
			lstrLineOfText = "Data source  : " & .SourceAppName & " in " & .SourceFolder
			.LogFileTextStream.WriteLine(lstrLineOfText)
			lstrLineOfText = "             : " & gfrmMainObject.lblCompanyTotalQty.Text & " Company Records"
			.LogFileTextStream.WriteLine(lstrLineOfText)
			lstrLineOfText = "             : " & gfrmMainObject.lblCompanySelectionQty.Text & " Companies Selected"
			.LogFileTextStream.WriteLine(lstrLineOfText)
			.LogFileTextStream.WriteBlankLines(1)
			lstrLineOfText = "Data target  : " & .TargetAppName & " in " & .TargetFolder
			.LogFileTextStream.WriteLine(lstrLineOfText)
			.LogFileTextStream.WriteBlankLines(1)
			strDividerLine = StrDup(79, "-")
			.LogFileTextStream.WriteLine(strDividerLine)
			' Column headings line up with WriteToLogFile. The time takes 8 characters plus 4
			' spaces, and the action is padded to 36, so the result starts at character 49.
			lstrLineOfText = "Time        Action                              Result"
			.LogFileTextStream.WriteLine(lstrLineOfText)
			strDividerLine = StrDup(79, "-")
			.LogFileTextStream.WriteLine(strDividerLine)

		End With

		'*   Record successful start
		WriteToFile("Start Application", True, "")

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.WriteLogFileHeader"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	Public Function WriteLogFileFooter() As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lstrLineOfText As String

		With gobjGlobalData
			.LogFileTextStream.WriteBlankLines(1)
			lstrLineOfText = "End of log file"
			.LogFileTextStream.WriteLine(lstrLineOfText)
		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.WriteLogFileFooter"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Central logging call: every action goes to the log. A failure also goes to the comments
	''' file, which is created with its header only when ProblemCount is still zero. ProblemCount
	''' then records how many failures were copied.
	''' </summary>
	Public Function WriteToFile(vstrAction As String,
								Optional vblnSuccess As Boolean = True,
								Optional vstrDetails As String = "") As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		Dim lfso As Scripting.FileSystemObject
		lfso = New Scripting.FileSystemObjectClass

		' For the leaver action only, a YEARENDMSG folder under Datafiles, rather than beside the
		' executable, shows progress boxes at each step.
		If vstrAction = "Employee is a Leaver" Then
			If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\Datafiles\YEARENDMSG")) = True Then
				MsgBox("Before WriteToLogFile", MsgBoxStyle.Information, "In WriteToFile")
			End If
		End If

		WriteToLogFile(vstrAction, vblnSuccess, vstrDetails)
		If vstrAction = "Employee is a Leaver" Then
			If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\Datafiles\YEARENDMSG")) = True Then
				MsgBox("After WriteToLogFile", MsgBoxStyle.Information, "In WriteToFile")
			End If
		End If

		If vblnSuccess = False Then

			If vstrAction = "Employee is a Leaver" Then
				If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\Datafiles\YEARENDMSG")) = True Then
					MsgBox("vblnSuccess = False", MsgBoxStyle.Information, "In WriteToFile")
				End If
			End If
			' Lazy creation means a run with no failures never produces a comments file. Tidyup
			' relies on ProblemCount to know whether there is one to close.
			If gobjGlobalData.ProblemCount = 0 Then
				If vstrAction = "Employee is a Leaver" Then
					If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\Datafiles\YEARENDMSG")) = True Then
						MsgBox("gobjGlobalData.ProblemCount = 0", MsgBoxStyle.Information, "In WriteToFile")
					End If
				End If
				If vstrAction = "Employee is a Leaver" Then
					If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\Datafiles\YEARENDMSG")) = True Then
						MsgBox("CreateCommentsFile", MsgBoxStyle.Information, "In WriteToFile")
					End If
				End If
				CreateCommentsFile()
				If vstrAction = "Employee is a Leaver" Then
					If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\Datafiles\YEARENDMSG")) = True Then
						MsgBox("WriteCommentsFileHeader", MsgBoxStyle.Information, "In WriteToFile")
					End If
				End If
				WriteCommentsFileHeader()
			End If
			gobjGlobalData.ProblemCount = gobjGlobalData.ProblemCount + 1
			If vstrAction = "Employee is a Leaver" Then
				If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\Datafiles\YEARENDMSG")) = True Then
					MsgBox("WriteToCommentsFile", MsgBoxStyle.Information, "In WriteToFile")
				End If
			End If
			WriteToCommentsFile(vstrAction, vblnSuccess, vstrDetails)

		End If

		If vstrAction = "Employee is a Leaver" Then
			If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\Datafiles\YEARENDMSG")) = True Then
				MsgBox("End of WriteToFile", MsgBoxStyle.Information, "In WriteToFile")
			End If
		End If

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.WriteToFile"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Writes one timestamped line. The success flag defaults to False here, unlike WriteToFile, so
	''' a bare call is marked as a note.
	''' </summary>
	Public Function WriteToLogFile(vstrAction As String,
								   Optional vblnSuccess As Boolean = False,
								   Optional vstrDetails As String = "") As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lstrAction As String
		Dim lstrLineOfText As String
		Dim lstrTimeString As String

		With gobjGlobalData

			' An empty action writes a blank line instead of a timestamped entry.
			If vstrAction = "" Then
				' Leave a blank like after Write to File
				.LogFileTextStream.WriteBlankLines(1)
			Else
				lstrTimeString = VB6.Format(Now, "hh:mm:ss") & "    "
				' "!" followed by 36 "@" placeholders fills the action from the left, padding it
				' with spaces to 36 characters so the results form a column.
				lstrAction = VB6.Format(vstrAction, "!" & StrDup(36, "@"))
				' Failures are prefixed "*** NOTE *** " and successes "OK ", ahead of any details.
				Select Case vblnSuccess
				Case False
					vstrDetails = "*** NOTE *** " & vstrDetails
				Case True
					vstrDetails = "OK " & vstrDetails
				End Select
				lstrLineOfText = lstrTimeString & lstrAction & vstrDetails
				.LogFileTextStream.WriteLine(lstrLineOfText)
			End If


		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.WriteToLogFile"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Closes the log stream. It raises if the stream was never opened, but Tidyup calls it under
	''' Resume Next.
	''' </summary>
	Public Function CloseLogFile() As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		With gobjGlobalData
			.LogFileTextStream.Close()
		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.CloseLogFile"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Creates the comments file in the program's Datafiles folder and stores its stream in
	''' ProblemsFileTextStream. The main form label then shows the full file name.
	''' </summary>
	Public Function CreateCommentsFile() As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lfso As Scripting.FileSystemObject
		Dim lstrFileName As String
		Dim lstrPath As String

		lfso = New Scripting.FileSystemObjectClass

		If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG")) = True Then
			MsgBox("Start of CreateCommentsFile", MsgBoxStyle.Information, "In CreateCommentsFile")
		End If

		With gobjGlobalData
			If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG")) = True Then
				MsgBox("strPath = TerminatePath(.TargetFolder)", MsgBoxStyle.Information, "In CreateCommentsFile")
			End If
			lstrPath = TerminatePath(.TargetFolder)
			' The target folder value computed just above is replaced, so the comments file always
			' goes beside the executable.
			lstrPath = My.Application.Info.DirectoryPath & "\"
			If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG")) = True Then
				MsgBox("strFileName = strPath & MakeCommentsFileName", MsgBoxStyle.Information, "In CreateCommentsFile")
			End If
			lstrFileName = lstrPath & "Datafiles\" & MakeCommentsFileName

			If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG")) = True Then
				MsgBox("Set .ProblemsFileTextStream = .FileSystem.CreateTextFile(strFileName)", MsgBoxStyle.Information, "In CreateCommentsFile")
				MsgBox("strFileName = " & lstrFileName, MsgBoxStyle.Information, "In CreateCommentsFile")
			End If
			.ProblemsFileTextStream = CType(.FileSystem_Renamed, Scripting.IFileSystem3).CreateTextFile(lstrFileName, -1 <> 0, False)
		End With

		With gfrmMainObject.lblCommentsFile
			.ForeColor = Drawing.Color.Black
			.BackColor = ColorTranslator.FromOle(&HC000)
			.Text = lstrFileName
		End With

		If CBool(lfso.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG")) = True Then
			MsgBox("End of CreateCommentsFile", MsgBoxStyle.Information, "In CreateCommentsFile")
		End If

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.CreateCommentsFile"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Writes the same heading block as the log header, including the form label counts, to the
	''' comments file, followed by an extra blank line. It expects CreateCommentsFile to have run
	''' first.
	''' </summary>
	Public Function WriteCommentsFileHeader() As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lstrLineOfText As String
		Dim strDividerLine As String
		Dim ltxtProblemsFile As Scripting.TextStream

		With gobjGlobalData

			ltxtProblemsFile = .ProblemsFileTextStream

			strDividerLine = StrDup(79, "-")

			ltxtProblemsFile.WriteLine(strDividerLine)
			lstrLineOfText = gobjGlobalData.ApplicationTitle
			ltxtProblemsFile.WriteLine(lstrLineOfText)
			ltxtProblemsFile.WriteBlankLines(1)
			lstrLineOfText = "Date/time    : " & VB6.Format(Today, "dd MMM yyyy") & ", " & VB6.Format(TimeOfDay(), "hh:mm")
			ltxtProblemsFile.WriteLine(lstrLineOfText)
			ltxtProblemsFile.WriteBlankLines(1)
			lstrLineOfText = "Data source  : " & .SourceAppName & " in " & .SourceFolder
			ltxtProblemsFile.WriteLine(lstrLineOfText)
			lstrLineOfText = "             : " & gfrmMainObject.lblCompanyTotalQty.Text & " Company Records"
			ltxtProblemsFile.WriteLine(lstrLineOfText)
			lstrLineOfText = "             : " & gfrmMainObject.lblCompanySelectionQty.Text & " Companies Selected"
			ltxtProblemsFile.WriteLine(lstrLineOfText)
			ltxtProblemsFile.WriteBlankLines(1)
			lstrLineOfText = "Data target  : " & .TargetAppName & " in " & .TargetFolder
			ltxtProblemsFile.WriteLine(lstrLineOfText)
			ltxtProblemsFile.WriteBlankLines(1)

			strDividerLine = StrDup(79, "-")
			ltxtProblemsFile.WriteLine(strDividerLine)
			lstrLineOfText = "Time        Action                              Result"
			ltxtProblemsFile.WriteLine(lstrLineOfText)
			strDividerLine = StrDup(79, "-")
			ltxtProblemsFile.WriteLine(strDividerLine)
			ltxtProblemsFile.WriteBlankLines(1)

		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.WriteCommentsFileHeader"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Appends the closing line to the comments file. It expects the comments stream to exist,
	''' which happens only after a failure has been recorded.
	''' </summary>
	Public Function WriteCommentsFileFooter() As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lstrLineOfText As String
		Dim lTextStream As Scripting.TextStream

		With gobjGlobalData
			lTextStream = .ProblemsFileTextStream
			lTextStream.WriteBlankLines(1)
			lstrLineOfText = "End of comments file"
			lTextStream.WriteLine(lstrLineOfText)
		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.WriteCommentsFileFooter"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Formats a line exactly as WriteToLogFile does, with the same column widths and prefixes, but
	''' writes it to the comments stream.
	''' </summary>
	Public Function WriteToCommentsFile(vstrAction As String,
										Optional vblnSuccess As Boolean = False,
										Optional vstrDetails As String = "") As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lstrAction As String
		Dim lstrLineOfText As String
		Dim lstrTimeString As String

		With gobjGlobalData

			If vstrAction = "" Then
				' Leave a blank like after Write to File
				.ProblemsFileTextStream.WriteBlankLines(1)
			Else
				lstrTimeString = VB6.Format(Now, "hh:mm:ss") & "    "
				lstrAction = VB6.Format(vstrAction, "!" & StrDup(36, "@"))
				Select Case vblnSuccess
				Case False
					vstrDetails = "*** NOTE *** " & vstrDetails
				Case True
					vstrDetails = "OK " & vstrDetails
				End Select
				lstrLineOfText = lstrTimeString & lstrAction & vstrDetails
				.ProblemsFileTextStream.WriteLine(lstrLineOfText)
			End If

		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.WriteToCommentsFile"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Closes the comments stream. Tidyup calls it only when ProblemCount shows the file was
	''' created.
	''' </summary>
	Public Function CloseCommentsFile() As Boolean

		'* Declare error handling
		On Error GoTo ERR_TRAP

		With gobjGlobalData
			.ProblemsFileTextStream.Close()
		End With

TidyUpAndExit:

		Return True

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.CloseCommentsFile"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Releases everything at shutdown. Resume Next lets each step run even if an earlier one
	''' fails, such as closing a log that was never opened.
	''' </summary>
	Public Sub Tidyup()

		'* Reset error handling
		On Error Resume Next

		gfrmMainObject = Nothing

		CloseLogFile()
		If Not gobjGlobalData Is Nothing Then
			With gobjGlobalData
				If .ProblemCount > 0 Then
					CloseCommentsFile()
				End If
				.TempEntityNames = Nothing
				.AppEntityNames = Nothing
				.TaxYears = Nothing
				.LogFile = Nothing
				.LogFileTextStream = Nothing
				.FileSystem_Renamed = Nothing
			End With
			gobjGlobalData = Nothing
		End If
		' The source business object is not released here.
		If Not gobjQTACBLTarget Is Nothing Then gobjQTACBLTarget = Nothing

	End Sub

	''' <summary>
	''' Splits elapsed seconds into hours, minutes and seconds. Each Integer assignment rounds
	''' rather than truncates. For 3725 seconds: minutes = 62, seconds = 5, hours = 1, minutes = 2,
	''' giving 1:02:05. For 90 seconds, minutes round to 2 and seconds become -30, which TimeSerial
	''' normalises to 0:01:30.
	''' </summary>
	Public Function HourMinSec(vsngElapsedSeconds As Single) As String

		'* Declare error handling
		On Error GoTo ERR_TRAP

		'* Declare variables
		Dim lintMinutes As Integer
		Dim lintSeconds As Integer
		Dim lintHours As Integer

		lintMinutes = vsngElapsedSeconds / 60
		lintSeconds = vsngElapsedSeconds - (lintMinutes * 60)
		lintHours = lintMinutes / 60
		lintMinutes = lintMinutes - (lintHours * 60)

		Return TimeSerial(lintHours, lintMinutes, lintSeconds)

TidyUpAndExit:

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.HourMinSec"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Trims the path, treats an empty path as "C:\", and ensures a trailing backslash, so callers
	''' can append file names directly.
	''' </summary>
	Public Function TerminatePath(vstrPath As String) As String

		'* Declare error handling
		On Error GoTo ERR_TRAP

		vstrPath = Trim(vstrPath)
		If vstrPath = "" Then vstrPath = "C:\"
		If Right(vstrPath, 1) <> "\" Then vstrPath = vstrPath & "\"

TidyUpAndExit:

		Return vstrPath

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.TerminatePath"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Reads DatabasePath from the Database section of payroll.ini in the given folder, which must
	''' end with a backslash. It adds a trailing backslash and returns False with an empty path when
	''' the key cannot be read.
	''' </summary>
	Public Function GetDatabasePath(ByRef rstrDatabasePath As String,
									vstrINIPath As String) _
					As Boolean

		'* Declare variables
		Dim lblnOK As Boolean
		Dim lstrBuffer As String = ""

		'* Declare error handling
		On Error GoTo ERR_TRAP

		lblnOK = False
		rstrDatabasePath = ""
		If GetINIFileString(vstrINIPath & "payroll.ini", "Database", "DatabasePath", lstrBuffer) Then
			If Right(lstrBuffer, 1) <> "\" Then lstrBuffer = lstrBuffer & "\"
			rstrDatabasePath = lstrBuffer
			lblnOK = True
		End If

TidyUpAndExit:

		Return lblnOK

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modMain.GetDatabasePath"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Reads DatabaseName from payroll.ini in the program's Datafiles folder. A c:\MIGRATE_MSG
	''' folder shows the INI path and the value read. Unlike most traps in this module, the trap
	''' here compares against the assembly title.
	''' </summary>
	Public Function GetDatabaseName(ByRef rstrDatabaseName As String) As Boolean

		'* Declare variables
		Dim lblnOK As Boolean
		Dim lstrBuffer As String = ""

		'* Declare error handling
		On Error GoTo ERR_TRAP

		lblnOK = False
		rstrDatabaseName = ""
		If GetINIFileString(My.Application.Info.DirectoryPath & "\Datafiles\payroll.ini", "Database", "DatabaseName", lstrBuffer) Then
			rstrDatabaseName = lstrBuffer
			lblnOK = True
		End If
		If Directory.Exists("c:\MIGRATE_MSG") Then
			MsgBox("Path =" & My.Application.Info.DirectoryPath & "\Datafiles\payroll.ini")
			MsgBox("Database =" & lstrBuffer)
		End If
TidyUpAndExit:

		Return lblnOK

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modMain.GetDatabaseName"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Reads Datasource from the Database section of the named INI. Without a folder, it looks in
	''' the program folder itself, not its Datafiles subfolder.
	''' </summary>
	Public Function GetDataSource(ByRef rstrDataSource As String, Optional vstrINIFileName As String = "payroll.ini", Optional vstrINIFileLocation As String = "") As Boolean

		'* Declare variables
		Dim lblnOK As Boolean
		Dim lstrBuffer As String = ""

		'* Declare error handling
		On Error GoTo ERR_TRAP

		lblnOK = False
		rstrDataSource = ""

		'* Omitting InifileLocation assumes
		'* It's in the datafiles of the running program
		If vstrINIFileLocation = "" Then
			vstrINIFileLocation = My.Application.Info.DirectoryPath & "\"
		End If

		If GetINIFileString(vstrINIFileLocation & vstrINIFileName, "Database", "Datasource", lstrBuffer) Then
			rstrDataSource = lstrBuffer
			lblnOK = True
		End If

TidyUpAndExit:

		Return lblnOK

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modMain.GetDataSource"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Reads ConnectString in the same way as GetDataSource, with the same default folder. The
	''' output is cleared only after the folder is resolved, but before the read.
	''' </summary>
	Public Function GetConnectString(ByRef rstrConnectstring As String, Optional vstrINIFileName As String = "payroll.ini", Optional vstrINIFileLocation As String = "") As Boolean

		'* Declare variables
		Dim lblnOK As Boolean
		Dim lstrBuffer As String = ""

		'* Declare error handling
		On Error GoTo ERR_TRAP

		lblnOK = False
		'* Omitting InifileLocation assumes
		'* It's in the datafiles of the running program
		If vstrINIFileLocation = "" Then
			vstrINIFileLocation = My.Application.Info.DirectoryPath & "\"
		End If
		rstrConnectstring = ""
		If GetINIFileString(vstrINIFileLocation & vstrINIFileName, "Database", "ConnectString", lstrBuffer) Then
			rstrConnectstring = lstrBuffer
			lblnOK = True
		End If

TidyUpAndExit:

		Return lblnOK

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modMain.GetConnectString"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Reads UserID from the Database section. It returns False with an empty ID when the key is
	''' unreadable, and Initialise still stores that empty ID.
	''' </summary>
	Public Function GetUserID(ByRef rstrUserID As String,
							  Optional vstrINIFileName As String = "payroll.ini",
							  Optional vstrINIFileLocation As String = "") _
			As Boolean

		'* Declare variables
		Dim lblnOK As Boolean
		Dim lstrBuffer As String = ""

		'* Declare error handling
		On Error GoTo ERR_TRAP

		lblnOK = False
		rstrUserID = ""
		'* Omitting InifileLocation assumes
		'* It's in the datafiles of the running program
		If vstrINIFileLocation = "" Then
			vstrINIFileLocation = My.Application.Info.DirectoryPath & "\"
		End If
		If GetINIFileString(vstrINIFileLocation & vstrINIFileName, "Database", "UserID", lstrBuffer) Then
			rstrUserID = lstrBuffer
			lblnOK = True
		End If

TidyUpAndExit:

		Return lblnOK

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modMain.GetUserID"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Reads Authentication from the Database section. Unlike the other readers, it defaults to the
	''' program's datafiles folder when no location is given.
	''' </summary>
	Public Function GetAuthentication(ByRef rstrAuthentication As String,
									  Optional vstrINIFileName As String = "payroll.ini",
									  Optional vstrINIFileLocation As String = "") _
			As Boolean

		'* Declare variables
		Dim lblnOK As Boolean
		Dim lstrBuffer As String = ""

		'* Declare error handling
		On Error GoTo ERR_TRAP

		lblnOK = False
		rstrAuthentication = ""
		'* Omitting InifileLocation assumes
		'* It's in the datafiles of the running program
		If vstrINIFileLocation = "" Then
			vstrINIFileLocation = My.Application.Info.DirectoryPath & "\datafiles\"
		End If
		If GetINIFileString(vstrINIFileLocation & vstrINIFileName, "Database", "Authentication", lstrBuffer) Then
			rstrAuthentication = lstrBuffer
			lblnOK = True
		End If

TidyUpAndExit:

		Return lblnOK

		Exit Function

ERR_TRAP:

		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modMain.GetAuthentication"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

End Module
