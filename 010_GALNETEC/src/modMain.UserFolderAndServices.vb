' Helpers for a few startup and maintenance tasks. One finds a user folder from where the system
' puts temporary files. One starts a named Windows service if it is stopped. One launches the
' ReportViewer.exe installer found next to the executable. One stamps today's date as the last
' archive date in the shared configuration, inside a transaction on gobjCYRITO. The functions do
' not depend on each other. The last two use On Error handlers that re-raise the error, replacing
' a "GALNETEC" source with the function's own name.
Option Strict Off
Option Explicit On

Imports GALNETEC.modGeneric
Imports CYRITO
Imports VALRAVAN
Imports TelreNia
Imports GalneRen
Imports GALNETEC.modDeclarations
Imports TelvaLia
Imports System.IO
Imports System.ServiceProcess

Partial Module modMain

    Public Function GetUserFolder() As String
        Dim strUserApplicationDataFolder As String = ""
        Dim strUserFolder As String = ""
        Dim strFound As String
        Dim lngSlashCount As Long
        Dim lngIdx As Long
        ' GetTempFileName creates a real empty file, which is why it is deleted once its folder is
        ' known.
        Dim strTemporaryFileName As String = My.Computer.FileSystem.GetTempFileName

        Try

            strUserApplicationDataFolder = My.Computer.FileSystem.GetParentPath(strTemporaryFileName)
            File.Delete(strTemporaryFileName)

            strUserFolder = ""
            ' The path is copied one character at a time until the third backslash is reached, and
            ' the text before it is kept. For example "C:\Users\X\AppData\Local\Temp" gives
            ' "C:\Users\X". A path with fewer than three backslashes is returned whole.
            For lngIdx = 0 To strUserApplicationDataFolder.Length - 1
                strFound = strUserApplicationDataFolder.Substring(lngIdx, 1)
                If strFound = "\" Then lngSlashCount = lngSlashCount + 1
                If lngSlashCount = 3 Then
                    strUserApplicationDataFolder = strUserFolder
                    Exit For
                Else
                    strUserFolder = strUserFolder & strFound
                End If
            Next lngIdx
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        Finally
            ' After an error, the caller still gets whatever the variable held: an empty string,
            ' or the untrimmed parent path.
            GetUserFolder = strUserApplicationDataFolder
        End Try
    End Function

    Public Function StartServiceIfStopped(ByVal vstrService As String) As Boolean

        Dim sercon As New ServiceController
        Dim ex As Exception
        Dim blnStarted As Boolean = True
        Dim lngIdx As Long
        Dim lngLoopNo As Long

        ' define your service name
        sercon.ServiceName = vstrService

        'Messages usually displayed during the Beta testing
        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("The SQL service " & vstrService & " status is currently set to: " & sercon.Status)
        End If

        ' The result is True unless the start attempted inside this branch fails.
        StartServiceIfStopped = blnStarted
        ' A service that is running, paused or pending is left alone, so the result stays True.
        If sercon.Status = ServiceControllerStatus.Stopped Then

            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("The SQL service has stopped. Attempting to restart the service.")
            End If

            ' start your service if it is not started
            Try
                sercon.Start()
                ' With no timeout, WaitForStatus blocks until the service reports Running.
                sercon.WaitForStatus(ServiceControllerStatus.Running)
                lngLoopNo = 3
                ' The count starts at 3. If the INI lookup reports success, the value left in
                ' lngLoopNo is scaled by 10000, so 3 becomes 30000 repeated waits. If the lookup
                ' fails, the wait repeats only 3 times.
                If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "SQLServerDelay", lngLoopNo) Then
                    lngLoopNo = lngLoopNo * 10000
                End If

                For lngIdx = 1 To lngLoopNo
                    sercon.WaitForStatus(ServiceControllerStatus.Running)
                Next lngIdx

                'Messages usually displayed during the Beta testing
                If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                    MsgBox("The service status is now running")
                End If

            Catch ex
                ' Any failure to start or wait turns the result False. The dev folder decides only
                ' whether the error text is shown.
                blnStarted = False
                'Messages usually displayed during the Beta testing
                If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                    MsgBox("Could not start the " & vstrService & " service.")
                    MsgBox(ex.Message.ToString & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
                End If
            Finally
                StartServiceIfStopped = blnStarted
            End Try

        End If
        sercon.Dispose()
    End Function

    Public Sub test()

    End Sub

    Public Function InstallSQLServerReportViewer() As Boolean

        Dim strMessage As String
        Dim objProcess As Process

        On Error GoTo ErrorHandler

        ' Dir returns an empty string when the file is absent, so this branch runs only if the
        ' installer exists beside the executable.
        If Dir(My.Application.Info.DirectoryPath & "\ReportViewer.exe") <> "" Then

            objProcess = New Process

            objProcess = Process.Start(My.Application.Info.DirectoryPath & "\ReportViewer.exe")

            ' A process that is not responding gets only a warning. The function still returns
            ' True because the launch itself succeeded.
            If objProcess.Responding Then

            Else
                strMessage = My.Application.Info.DirectoryPath & "\ReportViewer.exe could not be run"
                DisplayWarningMessage(strMessage)
            End If
            objProcess.Dispose()

            InstallSQLServerReportViewer = True
        Else
            strMessage = My.Application.Info.DirectoryPath & "\ReportViewer.exe could not be found"
            DisplayWarningMessage(strMessage)
            ' The result is left at its default of False when the installer is missing.
            Exit Function
        End If

        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.InstallSQLServerReportViewer"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function UpdateTheArchiveDate() As Boolean

        Dim enmFields As CYRITO.clsQTACBL.enmConfigurationUpdateFields
        Dim lngClientNumber As Integer = 0
        Dim strTable As String = "Configuration"
        Dim strFailureMessage As String = ""
        Dim blnTransactionOpen As Boolean = False
        Dim lngErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        On Error GoTo ErrorHandler

        ' The return value doubles as the success flag for every later step. blnTransactionOpen
        ' tells the error handler whether a rollback is still owed.
        UpdateTheArchiveDate = gobjCYRITO.TorteTecBeginTransaction
        blnTransactionOpen = UpdateTheArchiveDate
        If UpdateTheArchiveDate Then

            ' The configuration is reloaded into the shared global object before the date is
            ' changed, so the update works on current values.
            gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)

            gobjGlobalData.CurrentConfiguration.DateLastArchived = Today
            'Update the Configuration record
            enmFields = clsQTACBL.enmConfigurationUpdateFields.DateLastArchived
            ' Only the DateLastArchived field is named for the update, with a client number of 0.
            UpdateTheArchiveDate = gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, enmFields, lngClientNumber)
            If UpdateTheArchiveDate Then
                'Commit the transaction
                If gobjCYRITO.TorteTecCommitTransaction = False Then
                    strFailureMessage = "Failed to commit transaction"
                    UpdateTheArchiveDate = False
                End If
                blnTransactionOpen = False
            Else
                ' The flag is cleared before the rollback call, so an error raised by the rollback
                ' is not followed by a second rollback in the handler.
                blnTransactionOpen = False
                'Rollback the transaction
                If gobjCYRITO.TorteTecRollbackTransaction = False Then
                    strFailureMessage = "Failed to rollback the transaction"
                    UpdateTheArchiveDate = False
                End If
            End If
        Else
            strFailureMessage = "Failed to open transaction"
        End If

        ' A failed update whose rollback succeeds leaves no message, so the caller gets False
        ' silently.
        If (UpdateTheArchiveDate = False) And (strFailureMessage <> "") Then

            modGeneric.DisplayInformationMessage(strFailureMessage)

        End If

        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.UpdateTheArchiveDate"
            End If
            ' The error details are copied first so the rollback call below cannot overwrite them
            ' before they are raised again.
            lngErrNumber = .Number
            strErrSource = .Source
            strErrDescription = .Description
            If blnTransactionOpen Then gobjCYRITO.TorteTecRollbackTransaction()
            .Raise(lngErrNumber, strErrSource, strErrDescription)
        End With

    End Function

End Module
