' Shows a text file in a form and can open the same file in Notepad. The caller sets Filename
' before the form loads. Load then calls ReadFile, which reads mstrFilename line by line through
' the Scripting runtime, and puts the text in txtViewFile. Activated picks the window icon from
' the application variant in gobjGlobalData and focuses the text box. The close, load and activate
' handlers treat any error as fatal, while ReadFile and SendToNotePad re-raise errors to their
' caller with their own name as the source.
Option Strict Off
Option Explicit On

Imports Scripting
Friend Class frmViewFile
    Inherits System.Windows.Forms.Form
    ' *************************************************************
    '  Form header
    '  Form                frmViewFile
    '  Description         Display a file to the screen
    '                      to view the payroll details file,
    '                      a company export log or file reading
    '                      in error situations.
    ' ***************************************************************************

    Private Const mstr_MODULE_NAME As String = "frmViewFile"

    ''' <summary>
    ''' Created and released inside each ReadFile call rather than kept between calls.
    ''' </summary>
    Dim mobjFileSystem As Scripting.FileSystemObject
    Dim mobjTextStream As Scripting.TextStream
    Dim mobjFile As Scripting.File
    Dim mstrFilename As String

    ''' <summary>
    ''' Set this before the form is shown, because Load reads the file named here; setting it also
    ''' puts the path in the caption, e.g. Viewing C:\log.txt.
    ''' </summary>
    Public Property Filename() As String
        Get
            Filename = mstrFilename
        End Get
        Set(ByVal Value As String)
            mstrFilename = Value
            Me.Text = "Viewing " & mstrFilename
        End Set
    End Property

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        On Error GoTo ErrLabel
        Me.Close()
        Exit Sub
ErrLabel:
        With Err
            ' Only errors whose source is the application title get this handler's name, so an
            ' error that already names a deeper source keeps it.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "frmViewFile.cmdClose_Click"
            End If
            ' After the message and Tidyup, End stops the whole program, not just this form.
            Call DisplayErrorMessage(Err)
            Call Tidyup()
            End
        End With
    End Sub

    Private Sub cmdSendToNotePad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSendToNotePad.Click

        ' SendToNotePad starts Notepad on the file named by Filename.
        Call SendToNotePad(txtViewFile.Text)

    End Sub

    Private Sub frmViewFile_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        On Error GoTo ErrLabel

        With gobjGlobalData
            ' UCase makes the match case-insensitive, and a variant not listed leaves the current
            ' icon as it is; this runs on every activation, so the icon is loaded again each time.
            Select Case UCase(.AppVariant)
                Case "QTAC"
                    ' Icons are loaded from the program folder, so a missing .ico file takes the
                    ' fatal error path below.
                    Me.Icon = New System.Drawing.Icon(My.Application.Info.DirectoryPath & "\QTAC.ico")
                Case "VIZPAY"
                    Me.Icon = New System.Drawing.Icon(My.Application.Info.DirectoryPath & "\vizpay.ico")
                Case "BELDENEX"
                    Me.Icon = New System.Drawing.Icon(My.Application.Info.DirectoryPath & "\beldenex.ico")
            End Select

        End With
        txtViewFile.Focus()
        Exit Sub
ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "frmViewFile.Form_Activate"
            End If
            Call DisplayErrorMessage(Err)
            Call Tidyup()
            End
        End With
    End Sub

    Private Sub frmViewFile_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strText As String = ""
        On Error GoTo ErrLabel
        ' ReadFile re-raises its errors, so a missing or unreadable file ends up in this handler
        ' and ends the program.
        Call ReadFile(strText)
        txtViewFile.Text = strText
        Exit Sub

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "frmViewFile.Form_Load"
            End If
            Call DisplayErrorMessage(Err)
            Call Tidyup()
            End
        End With

    End Sub


    Private Sub ReadFile(ByRef rstrTextFromFile As Object)
        'Read the file set in Filename (relative or absolute path name)
        'and get back a string value. else raise an error
        On Error GoTo ErrLabel


        mobjFileSystem = New Scripting.FileSystemObjectClass
        mobjTextStream = mobjFileSystem.OpenTextFile(mstrFilename, IOMode.ForReading)

        rstrTextFromFile = ""
        With mobjTextStream
            ' Each line gets vbNewLine appended, so a file holding a and b with no final newline
            ' comes back as a, CRLF, b, CRLF; an empty file gives an empty string.
            Do Until .AtEndOfStream
                rstrTextFromFile = rstrTextFromFile & .ReadLine & vbNewLine
            Loop
            .Close()
        End With

        mobjTextStream = Nothing
        mobjFileSystem = Nothing

        Exit Sub

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "frmViewFile.ReadFile"
            End If
            ' Re-raising hands the error on to the caller's handler, here the one in
            ' frmViewFile_Load.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    Private Function SendToNotePad(ByRef strText As Object) As Boolean
        On Error GoTo ErrLabel
        Dim sCmd As String
        Dim sglReturnID As Double

        ' Opens the file being viewed (set in Filename). The quotes keep paths that
        ' contain spaces intact.
        sCmd = "Notepad.exe " & Chr(34) & mstrFilename & Chr(34)

        ' Window style 3 starts Notepad maximised and with the focus.
        sglReturnID = Shell(sCmd, 3)

        ' Return leaves before ErrLabel, so the handler runs only when an error occurs.
        Return True

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "frmViewFile.SendToNotePad"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
End Class
