' Runs the navigation of a multi-step wizard on frmMain. FrameIndex and FrameIndexNew hold the
' current step in module-level fields, and EnableFrames is called after each change to show the
' matching frame. Back moves one step down and fills the company list the first time that step is
' reached. Browse opens a folder dialog, shows gobjGlobalData.SourceFolder afterwards and clears
' CompaniesPopulated so the list is rebuilt. Errors in Browse and Close are reported through
' DisplayErrorMessage, then Tidyup runs and the program ends.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Designer-declared controls for the pay frequency, employment allowance and pension uplift
    ''' frames; the latter two each carry their own Back, Exit and Continue buttons.
    ''' </summary>
    Public WithEvents fraPayFrequency As System.Windows.Forms.GroupBox
    Public WithEvents optPayFrequency_1 As System.Windows.Forms.RadioButton
    Public WithEvents optPayFrequency_2 As System.Windows.Forms.RadioButton
    Public WithEvents optPayFrequency_3 As System.Windows.Forms.RadioButton
    Public WithEvents optPayFrequency_4 As System.Windows.Forms.RadioButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents fraWizardEmpAllowance As System.Windows.Forms.GroupBox
    Public WithEvents cmdEmpAllowBack As System.Windows.Forms.Button
    Public WithEvents cmdEmpAllowExit As System.Windows.Forms.Button
    Public WithEvents cmdEmpAllowContinue As System.Windows.Forms.Button
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents lblEmploymentAllowance As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents lblSER2 As System.Windows.Forms.Label
    Public WithEvents lblSER1 As System.Windows.Forms.Label
    Public WithEvents lblSERCaption As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents lblTaxCodeUplift3 As System.Windows.Forms.Label
    Public WithEvents lblScottishtax1 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents lblScottishRate1 As System.Windows.Forms.Label
    Public WithEvents fraWizardUpliftPensions As System.Windows.Forms.GroupBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cmdPensionUpliftBack As System.Windows.Forms.Button
    Public WithEvents cmdPensionUpliftExit As System.Windows.Forms.Button
    Public WithEvents cmdPensionUpliftContinue As System.Windows.Forms.Button
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
#End Region 

    ''' <summary>
    ''' Works alongside FrameIndex: cmdBack sets it to PensionUplift when stepping back to frame 2,
    ''' before EnableFrames runs.
    ''' </summary>
    Public Property FrameIndexNew() As modEnums.FrameIndexNew
        Get
            FrameIndexNew = mlngFrameIndexNew
        End Get
        Set(ByVal Value As modEnums.FrameIndexNew)
            mlngFrameIndexNew = Value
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

    ''' <summary>
    ''' Guards ListCompanies so it runs only once per source folder; cmdBrowse index 0 clears it.
    ''' </summary>
    Public Property CompaniesPopulated() As Boolean
        Get
            CompaniesPopulated = mblnCompaniesPopulated
        End Get
        Set(ByVal Value As Boolean)
            mblnCompaniesPopulated = Value
        End Set
    End Property

    Public Property FrameIndex() As modEnums.QFrameIndex
        Get
            FrameIndex = mlngFrameIndex
        End Get
        Set(ByVal Value As modEnums.QFrameIndex)
            mlngFrameIndex = Value
        End Set
    End Property

    Private Sub cmdBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBack.Click
        Dim Index As Short = cmdBack.GetIndex(eventSender)

        ' Going back from 3 gives 2, which sets the PensionUplift sub-frame; any other target only
        ' updates FrameIndex and refreshes the frames.
        If FrameIndex - 1 = 2 Then
            FrameIndex = FrameIndex - 1
            FrameIndexNew = modEnums.FrameIndexNew.PensionUplift
            EnableFrames()
        Else
            FrameIndex = FrameIndex - 1
            ' EnableFrames runs before ListCompanies, so the company frame is already visible
            ' while it fills.
            EnableFrames()
            'List companies
            Select Case FrameIndex
                Case QFrameIndex.QFrameListCompanies
                    If CompaniesPopulated = False Then
                        Call ListCompanies()
                        CompaniesPopulated = True
                    End If
            End Select

            ' Only disables the button; nothing on this path enables it again if the list is
            ' empty.
            If lstCompanies.Items.Count > 0 Then
                _cmdBrowse_0.Enabled = False
            End If
        End If
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Dim Index As Short = cmdBrowse.GetIndex(eventSender)
        Dim lngFolderTypeToBrowse As Integer
        Dim strMessage As String
        Dim strFolder As String
        Dim Left As Integer
        Dim Top As Integer

        On Error GoTo ErrHandler

        strMessage = ""
        strFolder = ""
        gfrmFoldersObject = New frmFolders

        ' Only index 0 sets a caption, folder and type; any other index opens the dialog with an
        ' empty caption and folder and type 0.
        Select Case Index
            Case 0
                strMessage = "Select Source Folder"
                strFolder = gobjGlobalData.SourceFolder
                lngFolderTypeToBrowse = 0
                CompaniesPopulated = False
        End Select

        With gfrmFoldersObject
            .Text = strMessage
            .Folder = strFolder
            .FolderType = lngFolderTypeToBrowse
            ' Top and Left are never assigned here, so both stay 0 and the dialog opens at pixel
            ' 0,0.
            .Top = System.Math.Round(VB6.TwipsToPixelsY(Top))
            .Left = System.Math.Round(VB6.TwipsToPixelsX(Left))
            .ShowDialog()
        End With

        ' The dialog is modal, so by this point it has closed and the global reference can be
        ' dropped.
        gfrmFoldersObject = Nothing

        Select Case Index
            Case 0
                ' Reads the global source folder after the dialog rather than a value returned by
                ' the dialog.
                txtSourceFolder.Text = gobjGlobalData.SourceFolder
        End Select
        Exit Sub

' Errors whose source is the application title are relabelled with this handler's name so the
' message shows where they arose; the program then ends.
ErrHandler:
        With Err()
            If UCase(.Source) = UCase(modDeclarations.gobjGlobalData.ApplicationTitle) Then
                .Source = "frmMain.cmdBrowse_Click"
            End If
        End With
        Call DisplayErrorMessage(Err)

        Tidyup()
        End

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when called directly; the closing log entry and
    ''' footer are written before the form closes.
    ''' </summary>
    Private Sub cmdClose_Click()

        On Error GoTo ErrHandler

        WriteToFile("End Application", True, "")
        WriteLogFileFooter()
        Me.Close()
        Exit Sub

' As in cmdBrowse_Click, a failure while logging or closing is reported and then the whole
' application ends.
ErrHandler:
        With Err()
            If UCase(.Source) = UCase(modDeclarations.gobjGlobalData.ApplicationTitle) Then
                .Source = "frmMain.cmdClose_Click"
            End If
        End With
        Call DisplayErrorMessage(Err)

        Tidyup()
        End

    End Sub

End Class
