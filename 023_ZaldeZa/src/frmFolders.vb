Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Reflection
Friend Class frmFolders
    Inherits System.Windows.Forms.Form

    Private Const mstr_MODULE_NAME As String = "frmFolders"

    Private mstrFolder As String
    Private mlngFolderType As Integer

    Public Property Folder() As String
        Get
            Folder = mstrFolder
        End Get
        Set(ByVal Value As String)

            On Error GoTo ErrorHandler

            mstrFolder = Value

            Dim objFolder As Scripting.Folder
            Value = TerminatePath(mstrFolder)

            ' Set the drive selection box to the folders current drive
            ' If the user selects a drive then the
            ' to that drive

            ' set application object
            With gobjGlobalData
            End With

            If mstrFolder.Length > 0 Then
                ' Changing Drive fires drvSelection_SelectedIndexChanged, which moves dirSelection
                ' to the drive root. The Path assignments below then restore the chosen folder, so
                ' this step must come first.
                If VB.Left(drvSelection.Drive, 1) <> VB.Left(mstrFolder, 1) Then
                    Dim strChosen As String = mstrFolder
                    drvSelection.Drive = VB.Left(mstrFolder, 1)
                    mstrFolder = strChosen
                End If
            End If

SetFolder:
            ' A folder that does not exist falls back to the application's own folder instead of
            ' raising.
            If Not Directory.Exists(mstrFolder) Then
                mstrFolder = Application.StartupPath
            End If
            ' set the folder for the Files/Folder list boxes
            dirSelection.Path = mstrFolder
            filSelection.Path = mstrFolder

            objFolder = Nothing

            Exit Property

ErrorHandler:

            Select Case Err.Number

                ' Errors 76 and 68 retry with C:\ through SetFolder; any other error is re-raised
                ' to the caller.
                Case 76, 68 'Path not found

                    mstrFolder = "C:\"
                    Resume SetFolder

                Case Else

                    With Err

                        ' Only errors whose source is the application title get this module's name
                        ' as source; others keep theirs.
                        If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                            ' raise error in this module if it has not come from
                            ' 'standard' error handler procedures
                            .Source = mstr_MODULE_NAME & ".Folder (Property Let)"
                        End If

                        .Raise(Err.Number, .Source, .Description)

                    End With

            End Select

        End Set
    End Property

    Public Property FolderType() As Integer
        Get
            FolderType = mlngFolderType
        End Get
        Set(ByVal Value As Integer)
            mlngFolderType = Value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        On Error GoTo ErrorHandler

        Me.Close()

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                ' raise error in this module if it has not come from
                ' 'standard' error handler procedures
                .Source = mstr_MODULE_NAME & ".cmdCancel_Click"
            End If

            ' After the message, Tidyup and End stop the whole application, not just this dialog.
            DisplayErrorMessage(Err)

            Tidyup()
            End
        End With

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim intPosStart As Long
        Dim intPosEnd As Long
        Dim intPos As Long
        Dim blnResult As Boolean
        Dim strDataSource As String
        Dim strConnectString As String
        Dim strINISource As String

        strDataSource = ""
        strConnectString = ""
        strINISource = ""

        On Error GoTo ErrorHandler

        Dim strFolder As String
        strFolder = TerminatePath(dirSelection.Path)

        ' Type 0 fills the source settings and opens its connection; type 1 records only the
        ' target folder.
        Select Case FolderType
            Case 0
                gobjGlobalData.SourceFolder = strFolder

                gobjGlobalData.SourceINIFolder = strFolder
                blnResult = GetDataSource(strDataSource,
                                                "payroll.ini",
                                                strFolder)
                gobjGlobalData.SourceDataSource = strDataSource
                If GetINIFileString(strFolder & "payroll.ini",
                                    "Database",
                                    "DatabaseName",
                                    strINISource) Then
                    ' When the INI read fails, SourceDBFile keeps its earlier value and
                    ' strINISource stays empty.
                    gobjGlobalData.SourceDBFile = strINISource
                End If
                ' if the source has the slave DD database default then update with the year
                If gobjGlobalData.SourceDBFile.Substring(0, 2) = "DD" Then
                    ' Resets the Application Names from default values to year values
                    gobjGlobalData.SourceAppName = "DDPAY" & (2017).ToString.Substring(2, 2) & (2018).ToString.Substring(2, 2)
                    ' Substring(2, 2) keeps the last two digits of each year, so all three names
                    ' start "DDPAY1718", e.g. "DDPAY1718.mdf". This replaces whatever DatabaseName
                    ' the INI gave.
                    gobjGlobalData.SourceDBFile = "DDPAY" & (2017).ToString.Substring(2, 2) & (2018).ToString.Substring(2, 2) & ".mdf"
                    gobjGlobalData.SourceDBLockingFile = "DDPAY" & (2017).ToString.Substring(2, 2) & (2018).ToString.Substring(2, 2) & "_log.ldf"
                End If
                ' The prefix ends at the earlier of the first "0" and the first "1" past position
                ' 0. If either is missing or sits at position 0, the larger index wins. For
                ' "Pay2017", "0" is at 4 and "1" at 5, so AppVariant becomes "PAY".
                intPosStart = strINISource.IndexOf("0")
                intPosEnd = strINISource.IndexOf("1")
                If intPosStart > 0 And intPosEnd > 0 Then
                    If intPosStart < intPosEnd Then
                        intPos = intPosStart
                    Else
                        intPos = intPosEnd
                    End If
                Else
                    If intPosStart > intPosEnd Then
                        intPos = intPosStart
                    Else
                        intPos = intPosEnd
                    End If
                End If
                ' This uses the raw INI value, not SourceDBFile, so the DDPAY rename above does
                ' not change AppVariant. The value needs a 0 or 1 after its first character;
                ' otherwise intPos is -1 and AppVariant keeps its earlier value.
                If intPos >= 0 Then
                    gobjGlobalData.AppVariant = strINISource.Substring(0, intPos).ToString.ToUpper
                End If

                blnResult = GetConnectString(strConnectString,
                                                "payroll.ini",
                                                strFolder)
                gobjGlobalData.SourceConnectionString = strConnectString

                ' The connection uses the string stored just above, so this call must stay after
                ' that assignment.
                OpenSourceConnection()

            Case 1
                gobjGlobalData.TargetFolder = strFolder

        End Select
        ' This runs for both folder types, and strFolder ends with a separator from TerminatePath.
        gobjGlobalData.BrowseFolder = strFolder

        Me.Close()
        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                ' raise error in this module if it has not come from
                ' 'standard' error handler procedures
                .Source = mstr_MODULE_NAME & ".cmdOK_Click"
            End If

            DisplayErrorMessage(Err)

            Tidyup()
            End
        End With

    End Sub


    Private Sub dirSelection_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dirSelection.Change

        On Error GoTo ErrorHandler

        ' Every folder change goes through the Folder setter, so the drive box and the file list
        ' follow it.
        Me.Folder = dirSelection.Path

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                ' raise error in this module if it has not come from
                ' 'standard' error handler procedures
                .Source = mstr_MODULE_NAME & ".dirSelection_Change"
            End If
            DisplayErrorMessage(Err)

            Tidyup()
            End
        End With

    End Sub


    Private Sub dirSelection_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles dirSelection.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        On Error GoTo ErrorHandler

        With dirSelection
            If KeyAscii = System.Windows.Forms.Keys.Return Then
                ' Enter opens the highlighted folder, the same as a double-click.
                .Path = .DirList(.DirListIndex)
            End If
        End With

        GoTo EventExitSub
ErrorHandler:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                ' raise error in this module if it has not come from
                ' 'standard' error handler procedures
                .Source = mstr_MODULE_NAME & ".dirSelection_KeyPress"
            End If
            DisplayErrorMessage(Err)

            Tidyup()
            End
        End With
EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub drvSelection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles drvSelection.SelectedIndexChanged

        On Error GoTo ErrorHandler

        dirSelection.Path = UCase(drvSelection.Drive)

ExitSub:
        Exit Sub

ErrorHandler:

        Select Case Err.Number

            Case 68 'Drive is unavailable

                ' The lists stay on their previous drive and the dialog remains open.
                MsgBox("The Drive that you have selected is unavailable.", MsgBoxStyle.Information, gobjGlobalData.ApplicationTitle)
                Resume ExitSub

            Case Else

                With Err
                    If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                        ' raise error in this module if it has not come from
                        ' 'standard' error handler procedures
                        .Source = mstr_MODULE_NAME & ".drvSelection_Change"
                    End If
                    DisplayErrorMessage(Err)

                    Tidyup()
                    End
                End With

        End Select

    End Sub

    Private Sub frmFolders_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' position the cursor on the dirSelection editbox - this means
        ' that the selected folder will be raised when the user clicks OK
        ' whether or not he single clicks or double clicks on the box
        dirSelection.Focus()
        ' Cancel leaves this value alone, so BrowseFolder keeps the folder shown at the last
        ' activation.
        gobjGlobalData.BrowseFolder = dirSelection.Path & "\"
    End Sub

    Private Sub dirSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dirSelection.SelectedIndexChanged

    End Sub

    Private Sub frmFolders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
