' Drives one of three jobs chosen by ImportExportOption: importing a company from company.csv in a
' chosen folder, exporting the current company to a set of CSV files in a folder named after it,
' or writing an employee YTD CSV. On load, Initialise sets captions and resolves
' gobjGlobalData.FilePath and FileName from the variant's saved paths or the application's
' datafiles folder, creating folders as needed. cmdSearch_Click lets the user pick another folder,
' saves it back to the variant and reshapes FilePath for the current mode. cmdImport_Click then
' works only from the FilePath and FileName left by those steps, so they must run before it.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Data.SqlClient
Imports System.IO

Partial Friend Class frmCompanyUpdate
  Inherits System.Windows.Forms.Form
  ' ================================================================================
  '   Class:    frmCompanyUpdate.frm
  '
  '   Description: Company Update from Managed Service to Self Service
  '
  ' ================================================================================

  Public WithEvents txtCompany As TextBox
  Public WithEvents chkCreateNewCompanies As CheckBox
  Public WithEvents cmdImport As Button
  Public WithEvents lblDestination As Label
  ''' <summary>
  ''' Shown only while a company export runs, stepping through a 0 to 14 scale as each CSV file is
  ''' written.
  ''' </summary>
  Public WithEvents prgEmployeeImport As ProgressBar
  Public WithEvents lblInfo As Label

  ' ================================================================================
  '   Methods
  ' ================================================================================

#Region "EventHandlers"
  Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

    Close()

  End Sub

  ''' <summary>
  ''' Runs the job for the current mode using the folder held in gobjGlobalData.FilePath; errors end
  ''' up in one handler that shows a message rather than propagating.
  ''' </summary>
  Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
#If Not DEBUG Then
    On Error GoTo ErrLabel
#End If
    ' ------------------------------------------------------------------
    '   Local Variable Declarations
    ' ------------------------------------------------------------------
    Dim lngResponse As Integer
    Dim lstrFolderExportPath As String
    Dim blnProceed As Boolean
    ' ------------------------------------------------------------------
    '   Code
    ' ------------------------------------------------------------------
    lblInfo.Text = ""

    ' Set before any import or export runs and cleared again once the selected branch finishes on
    ' the normal path.
    gobjGlobalData.CompanyUpdate = True

    If ImportExportOption = qgImportExportOption.qgCompanyUpdateImport Then
      ' Dir returns an empty string when the file is missing, so a non-zero length means
      ' company.csv exists in the chosen folder.
      If Len(Dir(gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName)) > 0 Then
        ' When CustomerTypeEnum equals 2, the import also reads Employee.csv from the same folder,
        ' so both files must sit side by side.
        If gobjGlobalData.CurrentConfiguration.CustomerTypeEnum = 2 Then
          'Import company in Simplicity CSV format
          CSVCompanyImportSimplicity(gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName, gobjGlobalData.FilePath & "\" & "Employee.csv")
        Else
          'Import company in CSV format
          CSVCompanyImport(gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName)
        End If
      Else
        Dim lstrMessage As String
        lstrMessage = "company.csv does not exist in selected folder."
        DisplayWarningMessage(lstrMessage)
      End If
    ElseIf ImportExportOption = qgImportExportOption.qgCompanyExport Then
      ' With an empty FilePath the export does nothing and shows no message.
      If Len(gobjGlobalData.FilePath) > 0 Then
        lstrFolderExportPath = gobjGlobalData.FilePath
        If Directory.Exists(lstrFolderExportPath) Then
          lngResponse = MsgBox("Folder already exists. Do you wish to continue?", CInt(vbYesNo + vbApplicationModal), gobjGlobalData.ApplicationTitle)
          If lngResponse = MsgBoxResult.Yes Then
            ' The recursive delete removes every file and subfolder before the folder is
            ' recreated, so no CSV from an earlier export survives alongside the new set.
            Directory.Delete(lstrFolderExportPath, True)
            Directory.CreateDirectory(lstrFolderExportPath)
            blnProceed = True
          Else
            blnProceed = False
          End If
        Else
          Directory.CreateDirectory(lstrFolderExportPath)
          blnProceed = True
        End If
        If blnProceed = True Then
          ' DoEvents lets the form repaint between the synchronous exports so the progress bar
          ' visibly advances.
          Application.DoEvents()
          prgEmployeeImport.Visible = True
          prgEmployeeImport.Minimum = 0
          ' Steps are uneven (1, 3, 4, 6, 7, 9, 12, 13, 14); Company.csv is written last and
          ' brings the bar to its maximum of 14.
          prgEmployeeImport.Maximum = 14
          prgEmployeeImport.Value = 1

          'Export Employee
          EmployeeCSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "Employee.csv")
          Application.DoEvents()
          prgEmployeeImport.Value = 3
          'Export Pension
          PensionCSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "Pension.csv")
          Application.DoEvents()
          prgEmployeeImport.Value = 4
          'Export EmployeePension
          EmployeePensionCSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "EmployeePension.csv")
          Application.DoEvents()
          prgEmployeeImport.Value = 6
          'Export AdditionDeduction
          AdditionDeductionCSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "AdditionDeduction.csv")
          Application.DoEvents()
          prgEmployeeImport.Value = 7
          'Export EmployeeBF
          EmployeeBFCSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "EmployeeBF.csv")
          Application.DoEvents()
          prgEmployeeImport.Value = 9
          'Export EmployeeBFNI
          EmployeeBFNICSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "EmployeeBFNI.csv")
          Application.DoEvents()
          prgEmployeeImport.Value = 12
          'Export EmployeeAdditionDeduction
          EmployeeAdditionDeductionCSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "EmployeeAdditionDeduction.csv")
          Application.DoEvents()
          ' EmployeeAEO.csv has no progress step of its own; the bar moves to 13 only after it is
          ' written.
          EmployeeAEOCSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "EmployeeAEO.csv")
          prgEmployeeImport.Value = 13
          Application.DoEvents()
          'Export company
          CompanyCSVExport(gobjGlobalData.CurrentCompany.PKCompany, lstrFolderExportPath & "\" & "Company.csv")
          prgEmployeeImport.Value = 14
          Application.DoEvents()
          prgEmployeeImport.Visible = False
        End If
      End If
    ElseIf ImportExportOption = qgImportExportOption.qgEmployeeYTDExport Then
      If Len(gobjGlobalData.FilePath) > 0 Then
        lstrFolderExportPath = gobjGlobalData.FilePath

        'Export Employee YTD
        EmployeeYTDExport(lstrFolderExportPath & "\" & "Employee YTD Export " & FormatString(Now, "yyyy-mm-dd hh-mm-ss") & ".csv")
        Application.DoEvents()
        prgEmployeeImport.Visible = False
      Else
        Dim lstrMessage As String
        lstrMessage = "Select Existing folder."
        DisplayWarningMessage(lstrMessage)
      End If
    End If

    gobjGlobalData.CompanyUpdate = False

    Exit Sub

ErrLabel:
    Select Case Err.Number
      'A permission denied error occurs if file already exists and trying to overwite
      Case 70
        Call DisplayWarningMessage("File is in use. Close file and try again.")
      Case Else
        ' Only errors whose source is the application itself are relabelled with this method's
        ' name; errors from other components keep their original source.
        If UCase(Err.Source) = "GALNETEC" Then
          Err.Source = "frmCompanyUpdate.cmdImport_Click"
        End If
        Call DisplayErrorMessage(Err)
    End Select

  End Sub

  ''' <summary>
  ''' Opens frmSelectFolder modally and, after it closes, reads gobjGlobalData.FilePath and FileName
  ''' to update the label, the saved variant path and the path used for the next import or export.
  ''' </summary>
  Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
#If Not DEBUG Then
    On Error GoTo ErrLabel
#End If
    ' ------------------------------------------------------------------
    '   Local Variable Declarations
    ' ------------------------------------------------------------------
    Dim blnResult As Boolean
    ' ------------------------------------------------------------------
    '   Code
    ' ------------------------------------------------------------------
    lblInfo.Text = ""

    Dim lfrmSelectFolder As New frmSelectFolder
    With lfrmSelectFolder
      .SetFileName = False
      .CompanyUpdate = True

      .ShowDialog()

    End With
    lfrmSelectFolder.Close()
    lfrmSelectFolder = Nothing

    If ImportExportOption = qgImportExportOption.qgCompanyUpdateImport Then
      ' The variant's import path is saved only when the chosen path has no trailing backslash.
      If RightString(gobjGlobalData.FilePath, 1) = "\" Then
        lblDestination.Text = gobjGlobalData.FilePath & gobjGlobalData.FileName
      Else
        lblDestination.Text = gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName

        'Save DataLocation
        gobjGlobalData.CurrentVariant.CSVEmployeeImportPath = gobjGlobalData.FilePath
        blnResult = gobjCYRITO.TorteTecUpdateEntity("Variant", gobjGlobalData.CurrentVariant)
      End If
    ElseIf ImportExportOption = qgImportExportOption.qgCompanyExport Then
      ' A drive root such as "D:\" is cut to "D:" so that appending "\" and the company name gives
      ' "D:\Company" rather than a doubled backslash.
      If RightString(gobjGlobalData.FilePath, 2) = ":\" Then
        gobjGlobalData.FilePath = LeftString(gobjGlobalData.FilePath, Len(gobjGlobalData.FilePath) - 1)
      End If
      ' txtCompany holds the company name with "/", "\" and ":" already removed by Initialise, so
      ' it can be used as a folder name.
      lblDestination.Text = gobjGlobalData.FilePath & "\" & txtCompany.Text

      'Save DataLocation
      gobjGlobalData.CurrentVariant.CSVCompanyExportPath = lblDestination.Text
      blnResult = gobjCYRITO.TorteTecUpdateEntity("Variant", gobjGlobalData.CurrentVariant)

      'Set filepath for Company Export
      gobjGlobalData.FilePath = gobjGlobalData.FilePath & "\" & txtCompany.Text
    ElseIf ImportExportOption = qgImportExportOption.qgEmployeeYTDExport Then
      If RightString(gobjGlobalData.FilePath, 2) = ":\" Then
        gobjGlobalData.FilePath = LeftString(gobjGlobalData.FilePath, Len(gobjGlobalData.FilePath) - 1)
      End If
      lblDestination.Text = gobjGlobalData.FilePath

      'Save DataLocation
      gobjGlobalData.CurrentVariant.CSVCompanyExportPath = lblDestination.Text
      blnResult = gobjCYRITO.TorteTecUpdateEntity("Variant", gobjGlobalData.CurrentVariant)

      'Set filepath for Company Export
      gobjGlobalData.FilePath = gobjGlobalData.FilePath
    End If

    Exit Sub

ErrLabel:
    If UCase(Err.Source) = "GALNETEC" Then
      Err.Source = "frmCompanyUpdate.cmdSearch_Click"
    End If
    Call DisplayErrorMessage(Err)
  End Sub

  Private Sub frmCompanyUpdate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' ==================================================================
    '   Description: Provides help
    ' ==================================================================
    If e.KeyCode = Keys.F1 Then
      ShowHelp(Me)
    End If

  End Sub

  Private Sub frmCompanyUpdate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
#If Not DEBUG Then
    On Error GoTo ErrLabel
#End If
    ' ------------------------------------------------------------------
    '   Code
    ' ------------------------------------------------------------------
    Call Initialise()

    Exit Sub

ErrLabel:
    If UCase(Err.Source) = "GALNETEC" Then
      Err.Source = "frmCompanyUpdate.Form_Load"
    End If
    Call DisplayErrorMessage(Err)

  End Sub
#End Region

#Region "SubsAndFunctions"
  ''' <summary>
  ''' Sets the form up for the current mode and settles on a folder path that exists; errors are
  ''' re-raised so the Load handler reports them.
  ''' </summary>
  Private Function Initialise() As Boolean
#If Not DEBUG Then
    On Error GoTo ErrLabel
#End If
    ' ------------------------------------------------------------------
    '   Local Variable Declarations
    ' ------------------------------------------------------------------
    Dim lngLength As Integer
    Dim strCompany As String
    Dim strDestinationPath As String
    ' ------------------------------------------------------------------
    '   Code
    ' ------------------------------------------------------------------
    strDestinationPath = ""

    DisplayFormIcon(Me)

    'Set and display company on screen but company name can have / \ or : , strip this.
    strCompany = gobjGlobalData.CurrentCompany.CompanyName
    strCompany = Replace(strCompany, "/", "")
    strCompany = Replace(strCompany, "\", "")
    strCompany = Replace(strCompany, ":", "")
    txtCompany.Text = strCompany

    EnableControls()

    If ImportExportOption = qgImportExportOption.qgCompanyUpdateImport Then
      Me.Text = "Company Update Import"
      cmdImport.Text = "Import"
      ' A saved import path is reused only if that folder still exists; the saved export path is
      ' taken as is and checked afterwards.
      If gobjGlobalData.CurrentVariant.CSVEmployeeImportPath <> "" And Directory.Exists(gobjGlobalData.CurrentVariant.CSVEmployeeImportPath) Then
        gobjGlobalData.FilePath = gobjGlobalData.CurrentVariant.CSVEmployeeImportPath
      Else
        gobjGlobalData.FilePath = My.Application.Info.DirectoryPath & "\datafiles"
      End If
    ElseIf ImportExportOption = qgImportExportOption.qgCompanyExport Then
      Me.Text = "Company Export"
      cmdImport.Text = "Export"
      If gobjGlobalData.CurrentVariant.CSVCompanyExportPath <> "" Then
        gobjGlobalData.FilePath = gobjGlobalData.CurrentVariant.CSVCompanyExportPath
      Else
        ReturnExportFilePath(strDestinationPath)
        gobjGlobalData.FilePath = strDestinationPath
      End If
    ElseIf ImportExportOption = qgImportExportOption.qgEmployeeYTDExport Then
      chkCreateNewCompanies.Visible = False
      Me.Text = "Employee YTD Export"
      cmdImport.Text = "Export"
      If gobjGlobalData.CurrentVariant.CSVCompanyExportPath <> "" Then
        gobjGlobalData.FilePath = gobjGlobalData.CurrentVariant.CSVCompanyExportPath
      Else
        ReturnExportFilePath(strDestinationPath)
        gobjGlobalData.FilePath = strDestinationPath
      End If
    End If

    'Check if disk/drive exists, in case someone runs on different machine and path does not exist
    If Not Directory.Exists(gobjGlobalData.FilePath) Then
      If DriveExists(gobjGlobalData.FilePath) Then
        Directory.CreateDirectory(gobjGlobalData.FilePath)
      Else
        ' When the drive is missing, the path is rebuilt on the application's drive by swapping
        ' its first character; for example "E:\Exports" with the application under "C:\App"
        ' becomes "C:\Exports".
        Directory.CreateDirectory(LeftString(My.Application.Info.DirectoryPath, 1) & RightString(gobjGlobalData.FilePath, Len(gobjGlobalData.FilePath) - 1))
      End If
    End If
    'Set DataLocation to a path that exists e.g. c:\datafiles
    If System.IO.Directory.Exists(gobjGlobalData.FilePath) = False And System.IO.Directory.Exists(gobjGlobalData.FilePath) = False Then
      ' Final fallback to the datafiles folder under the application directory if the path still
      ' does not exist.
      gobjGlobalData.FilePath = My.Application.Info.DirectoryPath & "\datafiles"
    End If

    If ImportExportOption = qgImportExportOption.qgCompanyUpdateImport Then
      gobjGlobalData.FileName = "company.csv"
      strDestinationPath = gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName
    ElseIf ImportExportOption = qgImportExportOption.qgCompanyExport Then
      lngLength = Len(txtCompany.Text)
      ' Appends the company folder only if the path does not already end with it; for example
      ' "C:\Exports" becomes "C:\Exports\ABC", while "C:\Exports\ABC" stays unchanged.
      If RightString(gobjGlobalData.FilePath, lngLength) <> txtCompany.Text Then
        If RightString(gobjGlobalData.FilePath, 1) = "\" Then
          gobjGlobalData.FilePath = gobjGlobalData.FilePath & txtCompany.Text
        Else
          gobjGlobalData.FilePath = gobjGlobalData.FilePath & "\" & txtCompany.Text
        End If
      End If
      strDestinationPath = gobjGlobalData.FilePath
    End If

    'Display path
    If ImportExportOption = qgImportExportOption.qgCompanyUpdateImport Then
      ' In import mode the label shows the full file path only when company.csv is already there;
      ' otherwise it shows just the folder.
      If Len(Dir(strDestinationPath)) > 0 Then
        lblDestination.Text = strDestinationPath
      Else
        lblDestination.Text = gobjGlobalData.FilePath
      End If
    Else
      ' In YTD mode strDestinationPath is set only by the ReturnExportFilePath call, so when a
      ' saved path exists the label falls back to CSVCompanyExportPath.
      If Len(strDestinationPath) > 0 Then
        lblDestination.Text = strDestinationPath
      Else
        lblDestination.Text = gobjGlobalData.CurrentVariant.CSVCompanyExportPath
      End If
    End If
    'Create folder path on export
    If Not (Directory.Exists(gobjGlobalData.FilePath)) Then
      ' In company export mode this creates the company folder, so when Export is clicked later it
      ' finds the folder and asks before replacing it.
      Directory.CreateDirectory(gobjGlobalData.FilePath)
    End If


    Exit Function

ErrLabel:
    If UCase(Err.Source) = "GALNETEC" Then
      Err.Source = "frmCompanyUpdate.Initialise"
    End If
    Err.Raise(Err.Number, Err.Source, Err.Description)
  End Function


  ''' <summary>
  ''' Gives txtCompany the display-only styling, since its value comes from the current company
  ''' rather than from user input.
  ''' </summary>
  Private Sub EnableControls()
#If Not DEBUG Then
    On Error GoTo ErrLabel
#End If
    ' ------------------------------------------------------------------
    '   Code
    ' ------------------------------------------------------------------
    ShowControlColourTextBox(txtCompany, qgControlTypeEnum.qgControlTypedisplay)

    Exit Sub

ErrLabel:
    If UCase(Err.Source) = "GALNETEC" Then
      Err.Source = "frmCompanyUpdate.EnableControls"
    End If
    Err.Raise(Err.Number, Err.Source, Err.Description)
  End Sub
#End Region

End Class
