' Handles the main window's Help menu, the global report and form menu items, the message tool
' launches and the employee pop-up menu actions. Most report items build a fresh clsReportValues
' marked as a global report, give it a report id and sometimes a tax year from cboTaxYear, and
' pass it to InitReport. The P60, P14/P60 and P45 items instead choose a report route from a flag
' in gobjGlobalData. Menu clicks arrive as control-array events, and the click index is dispatched
' by Select Case to the private routines here. Each routine with a body, except ShowHtmlHelp, uses
' On Error GoTo with a handler that relabels GALNETEC errors with a method label and then calls
' DisplayErrorMessage.
Option Strict Off
Option Explicit On

Imports GalneRen.Payroll
Imports TelreNia
Imports QTACBLL.Payroll
Imports System.Drawing.Printing
Imports GALNETEC.clsEstimates

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens ReadMe.txt from the application directory in Notepad without waiting for it to close.
    ''' Shell returns the id of the started process, and a result of zero is reported as a warning.
    ''' An exception raised by Shell itself goes to ErrorHandler instead.
    ''' </summary>
    Private Sub mnuHelpReleaseNotes()

        'PPO-3074
        'open the readme.txt file
        On Error GoTo ErrorHandler

        Dim ret As Integer
        Dim strWarning As String

        ret = Shell("notepad.exe " & My.Application.Info.DirectoryPath & "\ReadMe.txt", AppWinStyle.NormalFocus)

        'make sure the shell has executed
        If ret = 0 Then
            strWarning = "ReadMe.txt could not be opened"
            Call DisplayWarningMessage(strWarning)
        End If

        Exit Sub

ErrorHandler:
        ' UCase makes the check case-insensitive, so any casing of GALNETEC is relabelled with
        ' this method's name. Errors from other sources keep their own Source, so the message
        ' still names where they came from.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuHelpReleaseNotes"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Starts the remote support executable if it sits beside the application. Otherwise it opens
    ''' the support web page through ShellExecute with the "open" verb, which uses the default
    ''' browser.
    ''' </summary>
    Private Sub mnuHelpOnlineSupport()
        'mantis 2035
        On Error GoTo ErrorHandler
        Dim retVal As Int32

        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\TALMEVIKTeamViewer.exe") = True Then
            Process.Start(My.Application.Info.DirectoryPath & "\TALMEVIKTeamViewer.exe")
        Else
            ' The return code is stored in retVal but never tested, so a failed ShellExecute shows
            ' no message and does not reach ErrorHandler.
            retVal = ShellExecute(Me.Handle.ToInt32, "open", "http://www.vendor.example/remotesupport/", Nothing, "", 0)
        End If
        Exit Sub
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuHelpOnlineSupport"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Opens the support web page in the default browser through ShellExecute, passing the form's
    ''' window handle as the owner.
    ''' </summary>
    Private Sub mnuHelpSupport()
        'mantis 2047
        On Error GoTo ErrorHandler
        Dim retVal As Int32
        retVal = ShellExecute(Me.Handle.ToInt32, "open", "http://www.vendor.example/support.aspx", Nothing, "", 0)
        Exit Sub
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuHelpSupport"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Shows the tax periods form modally for the year range currently selected in cboTaxYear.
    ''' </summary>
    Private Sub mnuHelpTaxPeriods()
        'PAYE-54
        'open the TaxPeriods help form

        On Error GoTo ErrorHandler
        Dim objTaxPeriods As frmTaxPeriods

        objTaxPeriods = New frmTaxPeriods
        With objTaxPeriods
            ' The start year comes from the left end of the combo text and the end year from the
            ' right end, four characters each. For example, text "AAAA/BBBB" gives "AAAA" and
            ' "BBBB". Both must be set before ShowDialog, because ShowDialog blocks until the form
            ' closes.
            .CalculationStartYear = LeftString(cboTaxYear.Text, 4)
            .CalculationEndYear = RightString(cboTaxYear.Text, 4)
            .ShowDialog()
        End With

        objTaxPeriods = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuHelpTaxPeriods"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Opens the online knowledge base page in the default browser. As with the other ShellExecute
    ''' calls, the return code in retVal is not inspected.
    ''' </summary>
    Private Sub mnuHelpTopics()
        'PPO-3074
        Dim strError As String = ""
        On Error GoTo ErrorHandler

        Dim retVal As Int32

        'mantis 2016
        retVal = ShellExecute(Me.Handle.ToInt32, "open", "http://www.vendor.example/knowledge-base/", Nothing, "", 0)

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuHelpTopics"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Public wrapper around HtmlHelpTopic. On Error Resume Next swallows any failure, so a missing
    ''' help file or page gives the user no message at all.
    ''' </summary>
    Public Sub ShowHtmlHelp(ByVal tHelpFile As String, ByVal tHelpPage As String)
        On Error Resume Next
        Call HtmlHelpTopic(0, tHelpFile, 0, tHelpPage)
    End Sub

    ''' <summary>
    ''' Runs a global report for the selected tax year.
    ''' </summary>
    Private Sub mnuGlobalCompanyListClick()

        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues()
        With objReportValues
            .GlobalReport = True
            .ReportId = 146
            ' TaxYear takes only the leftmost four characters of the combo text, which is the
            ' starting year of the range shown in cboTaxYear.
            .TaxYear = LeftString(Me.cboTaxYear.Text, 4)
        End With

        ' InitReport receives the populated values with Nothing as its second argument. The local
        ' reference is dropped once it returns.
        InitReport(objReportValues, Nothing)

        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalEmployeeList_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Shows the employee details spreadsheet modally. The reference is cleared only after the
    ''' dialog closes.
    ''' </summary>
    Private Sub mnuGlobalEmployeeDetailsSpreadsheetClick()
        On Error GoTo ErrorHandler
        Dim frmEmpDetails As frmEmployeeDetailsSpreadsheet

        frmEmpDetails = New frmEmployeeDetailsSpreadsheet
        With frmEmpDetails
            .ShowDialog()
        End With
        frmEmpDetails = Nothing
        Exit Sub
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalEmployeeDetailsSpreadsheetClick"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs a global report for the selected starting tax year, like the company list item but with
    ''' a different report id.
    ''' </summary>
    Private Sub mnuGlobalEmployeeListClick()

        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues()
        With objReportValues
            .GlobalReport = True
            .ReportId = 69
            .TaxYear = LeftString(Me.cboTaxYear.Text, 4)
        End With

        InitReport(objReportValues, Nothing)
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalEmployeeList_Click"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Opens frmCompanyUpdate in employee year-to-date export mode. ImportExportOption has to be
    ''' set before ShowDialog, because the modal call does not return until the user closes the
    ''' form.
    ''' </summary>
    Private Sub mnuGlobalEmpYTDExportClick()
        On Error GoTo ErrorHandler
        On Error GoTo ErrorHandler
        Dim frmCompanyUpdate As frmCompanyUpdate
        frmCompanyUpdate = New frmCompanyUpdate
        With frmCompanyUpdate
            .ImportExportOption = qgImportExportOption.qgEmployeeYTDExport
            .ShowDialog()
        End With


        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalEmpYTDExport_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs the global remittance report for the selected starting tax year. GlobalIRRem is set in
    ''' addition to GlobalReport, and this is the only item in this file that sets it.
    ''' </summary>
    Private Sub mnuGlobalIRRemittanceClick()

        Dim objReportValues As clsReportValues


        On Error GoTo ErrorHandler


        objReportValues = New clsReportValues()
        With objReportValues
            .GlobalIRRem = True
            .GlobalReport = True
            .ReportId = 82
            .TaxYear = LeftString(Me.cboTaxYear.Text, 4)
        End With


        InitReport(objReportValues, Nothing)

        objReportValues = Nothing


        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalIRRemittance_Click"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Runs a global report by id alone. No TaxYear is set here, unlike the company list, employee
    ''' list and remittance items.
    ''' </summary>
    Private Sub mnuGlobalP11ComboClick()


        On Error GoTo ErrorHandler
        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 12
            .GlobalReport = True
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalP11Combo_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs a global report by id alone, with no tax year or selection set.
    ''' </summary>
    Private Sub mnuGlobalPayrollsummary()
        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues
        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 27
            .GlobalReport = True
        End With
        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalPayrollsummary"
        End If
        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs a global report by id alone, following the same InitReport pattern as the other global
    ''' items.
    ''' </summary>
    Private Sub mnuGlobalNewEmployees()
        'mantis 2207
        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues
        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 99
            .GlobalReport = True
        End With
        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalNewEmployees"
        End If
        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs a global report by id alone, following the same InitReport pattern as the other global
    ''' items.
    ''' </summary>
    Private Sub mnuGlobalCompDeptDivLocTotals()
        'PAYE-219
        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 87
            .GlobalReport = True
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing


        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalCompDeptDivLocTotals"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Runs the global P60 report through one of two routes, chosen by gobjGlobalData.CrystalP60.
    ''' </summary>
    Private Sub mnuGlobalP60()
        'mantis 2173
        Dim dsP9 As New DataSet
        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 91
            .GlobalReport = True
        End With
        'If crystal
        If gobjGlobalData.CrystalP60 Then
            objReportValues.SSRS = False
            InitReport(objReportValues, Nothing)
        Else
            'ssrs
            objReportValues.SSRS = True
            ' RunReportDll is given only the id, the empty dataset created at the top and two
            ' flags. This shared gObjReportValues global is therefore the only route by which
            ' these settings, including SSRS = True, can reach it from here, so it is assigned
            ' first.
            gObjReportValues = objReportValues
            RunReportDll(91, dsP9, True, Nothing)
        End If
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalP60"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs a global report by id alone through InitReport.
    ''' </summary>
    Private Sub mnuGlobalP60PressureSeal()
        'mantis 2155
        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 162
            .GlobalReport = True
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing


        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalP60PressureSeal"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Public so that other code can run the global BACS list for a selection activity. When
    ''' objSelection is supplied, both the SelectionActivity flag and the object are set. A plain
    ''' menu call passes nothing, so neither is set.
    ''' </summary>
    Public Sub mnuGlobalBacsList(Optional ByVal objSelection As clsSelectionActivity = Nothing)

        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 24
            .GlobalReport = True
            If Not objSelection Is Nothing Then
                .SelectionActivity = True
                .SelectionActivityObject = objSelection
            End If
        End With

        InitReport(objReportValues, Nothing)
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalBacsList"
        End If

        Call DisplayErrorMessage(Err)


    End Sub

    ''' <summary>
    ''' Runs a global report by id alone through InitReport.
    ''' </summary>
    Private Sub mnuStartDocsNotRec()
        'PAYE-1176
        On Error GoTo ErrorHandler
        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues
        With objReportValues
            .ReportId = 168
            .GlobalReport = True
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuStartDocsNotRec"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs a global report by id alone through InitReport.
    ''' </summary>
    Private Sub mnuGlobalPayslipSummary()
        'mantis 2348

        On Error GoTo ErrorHandler
        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues
        With objReportValues
            .ReportId = 64
            .GlobalReport = True
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalPayslipSummary"
        End If

        Call DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' Runs a global report by id alone, with no tax year.
    ''' </summary>
    Private Sub mnuGlobalP11NIClick()


        On Error GoTo ErrorHandler
        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 10
            .GlobalReport = True
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalP11NI_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs a global report by id alone, with no tax year.
    ''' </summary>
    Private Sub mnuGlobalP11TaxClick()

        On Error GoTo ErrorHandler

        Dim objReportValues As clsReportValues


        objReportValues = New clsReportValues()
        With objReportValues
            .ReportId = 11
            .GlobalReport = True
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing


        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalP11Tax_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs the global P14/P60 report. Unlike mnuGlobalP60, the non-flag route here calls
    ''' InitReportSSRS with SSRS = True rather than going through gObjReportValues and RunReportDll.
    ''' The flag route leaves SSRS as clsReportValues initialises it.
    ''' </summary>
    Private Sub mnuGlobalP14P60Click()

        On Error GoTo ErrorHandler
        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues
        With objReportValues
            .ReportId = 31
            .GlobalReport = True
            'If crystal
            If gobjGlobalData.CrystalP60 Then
                InitReport(objReportValues, Nothing)
            Else
                'ssrs
                objReportValues.SSRS = True
                InitReportSSRS(objReportValues, Nothing)
            End If
        End With
        objReportValues = Nothing
        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalP14P60_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Runs the same report id as the P14/P60 item, but with gobjGlobalData.DuplicateP14P60 raised
    ''' for the whole run.
    ''' </summary>
    Private Sub mnuGlobalDuplicateP14P60Click()
        'PAYE-1207
        On Error GoTo ErrorHandler
        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues
        With objReportValues
            .ReportId = 31
            .GlobalReport = True
            ' The flag is raised before either report route is called, so both routes see it. It
            ' is lowered straight after the call returns.
            gobjGlobalData.DuplicateP14P60 = True
            'If crystal
            If gobjGlobalData.CrystalP60 Then
                InitReport(objReportValues, Nothing)
            Else
                'ssrs
                objReportValues.SSRS = True
                InitReportSSRS(objReportValues, Nothing)
            End If
            gobjGlobalData.DuplicateP14P60 = False
        End With
        objReportValues = Nothing
        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalP14P60_Click"
        End If

        Call DisplayErrorMessage(Err)
        ' An error inside the report call jumps here and skips the reset in the With block, so the
        ' flag is lowered again. Without this, later ordinary P14/P60 runs would still see
        ' DuplicateP14P60 as True.
        gobjGlobalData.DuplicateP14P60 = False
    End Sub

    ''' <summary>
    ''' Runs the global P45 report, choosing the route from gobjGlobalData.CrystalP45 in the same
    ''' way mnuGlobalP60 uses CrystalP60. The non-flag route stores the values in gObjReportValues
    ''' and passes the empty dsP45 to RunReportDll.
    ''' </summary>
    Private Sub mnuGlobalP45Click()
        Dim dsP45 As New DataSet

        On Error GoTo ErrorHandler
        Dim objReportValues As clsReportValues

        objReportValues = New clsReportValues
        With objReportValues
            .ReportId = 33
            .GlobalReport = True
            'If crystal
            If gobjGlobalData.CrystalP45 Then
                .SSRS = False
                InitReport(objReportValues, Nothing)
            Else
                .SSRS = True
                gObjReportValues = objReportValues
                RunReportDll(33, dsP45, True, Nothing)
            End If
        End With
        objReportValues = Nothing
        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeP45_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    Private Sub mnuGlobalP45StarterClick()
    End Sub

    ''' <summary>
    ''' Public entry point for global payslips, optionally for a selection activity. objSelection is
    ''' passed to the form even when it is Nothing. Show is modeless, so this method returns while
    ''' the form is still open.
    ''' </summary>
    Public Sub mnuGlobalPayslipsClick(Optional ByVal objSelection As clsSelectionActivity = Nothing)

        On Error GoTo ErrorHandler
        Dim objPayslip As frmPayslip

        objPayslip = New frmPayslip
        With objPayslip
            .SelectionActivity = objSelection
            .GlobalReport = True
            .Show()
        End With


        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalPayslips_Click"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Runs a global report by id alone through InitReport.
    ''' </summary>
    Private Sub mnuGlobalPayslipsNoEmailClick()


        On Error GoTo ErrorHandler


        Dim objReportValues As clsReportValues


        objReportValues = New clsReportValues

        With objReportValues
            .GlobalReport = True
            .ReportId = 160
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuGlobalPayslipsNoEmail_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuGlobalPaySpreadsheetClick()

        On Error GoTo ErrorHandler
        Dim frmPaySpreadsheet As frmPaySpreadsheet

        ' Both globals are set before the form is created so the spreadsheet can see them.
        ' ShowDialog blocks, so the flag is lowered only after the form closes or fails.
        gobjGlobalData.GlobalSpreadsheet = True
        ' gObjReportValues is replaced by a new instance carrying only ReportId, so any values
        ' left there by an earlier report run are discarded.
        gObjReportValues = New clsReportValues
        gObjReportValues.ReportId = 1

        frmPaySpreadsheet = New frmPaySpreadsheet
        With frmPaySpreadsheet
            .ShowDialog()
        End With

        frmPaySpreadsheet = Nothing
        gobjGlobalData.GlobalSpreadsheet = False


        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuBureauPaySpreadSheet_Click"
        End If

        Call DisplayErrorMessage(Err)
        gobjGlobalData.GlobalSpreadsheet = False

    End Sub

    ''' <summary>
    ''' Dispatches Help menu clicks by their control-array index to the routines above. Indices
    ''' without a Case, and the empty cases, do nothing.
    ''' </summary>
    Public Sub mnuHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp.Click
        ' GetIndex maps the clicked menu item back to its index in the mnuHelp control array.
        Dim Index As Short = mnuHelp.GetIndex(eventSender)

        On Error GoTo ErrorHandler

        Dim strHelpTopic As String


        Select Case Index

            'PAYE-54
            Case 1 'MnuHelpTaxPeriods
                strHelpTopic = "Record batch input"
                Call mnuHelpTaxPeriods()
            Case 2 'MnuHelpRates
                strHelpTopic = "Record batch input"
                Call mnuHelpRates()
            Case 3
            Case 4 'MnuHelpTopics
                strHelpTopic = "Record batch input"
                Call mnuHelpTopics()
            Case 6 'mnuHelpSupport
                strHelpTopic = "Record batch input"
                Call mnuHelpSupport()
            Case 7 'mnuHelpOnlineSupport()
                strHelpTopic = "Record batch input"
                Call mnuHelpOnlineSupport()
            Case 8 ' PPO-952
                strHelpTopic = "Record batch input"
                Call ViewBulletin()
            Case 5
                'PPO-3074
            Case 9 'mnuHelpReleaseNotes
                strHelpTopic = "Record batch input"
                Call mnuHelpReleaseNotes()
            Case 10 'MnuHelpAbout
                strHelpTopic = "Record batch input"
                Call mnuHelpAbout()

        End Select

        Exit Sub

' Errors that a called routine does not handle itself come back to this handler and are labelled
' as coming from mnuHelp_Click.
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuHelp_Click"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Launches the SoapWSE1.exe message tool from the application directory. Index 1 passes the
    ''' argument "Company" and index 2 passes no argument.
    ''' </summary>
    Public Sub mnuMessage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMessage.Click
        'POR-19 Message Download
        'PAYE-222 Message upload

        Dim Index As Short = mnuMessage.GetIndex(eventSender)
        On Error GoTo ErrorHandler

        Select Case Index
            Case 1
                'mantis 2061
                Call Shell(My.Application.Info.DirectoryPath & "\SoapWSE1.exe Company", AppWinStyle.MinimizedFocus)
            Case 2
                Call Shell(My.Application.Info.DirectoryPath & "\SoapWSE1.exe ", AppWinStyle.MinimizedFocus)
        End Select

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuMessage_Click"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    'POR-258
    Public Sub mnuMessageReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMessageReports.Click
        ' Maps message report menu indices 1 to 7 onto report ids 152 to 158, that is 151 plus the
        ' index. For example, index 4 gives 155. GlobalReport is not set, unlike the global menu
        ' items.
        Dim Index As Short = mnuMessageReports.GetIndex(eventSender)
        On Error GoTo ErrorHandler
        Dim objReportValues As New clsReportValues

        Select Case Index
            Case 1
                objReportValues.ReportId = 152
            Case 2
                objReportValues.ReportId = 153
            Case 3
                objReportValues.ReportId = 154
            Case 4
                objReportValues.ReportId = 155
            Case 5
                objReportValues.ReportId = 156
            Case 6
                objReportValues.ReportId = 157
            Case 7
                objReportValues.ReportId = 158
        End Select

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuMessageReports_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Opens employee maintenance in update mode.
    ''' </summary>
    Public Sub mnuPopupEmployeeChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupEmployeeChanges.Click

        On Error GoTo ErrorHandler

        EmployeeMaintenance(qgModificationModeEnum.qgModificationModeUpdate)

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuPopupEmployeeChanges_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuPopupEmployeeClosePayPeriod_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupEmployeeClosePayPeriod.Click

        On Error GoTo ErrorHandler

        Dim objfrmMain As frmMain
        ' OpenForms is searched by the form name "frmMain". If that form is not open, the lookup
        ' yields Nothing, the following call raises an error, and ErrorHandler reports it.
        objfrmMain = CType(System.Windows.Forms.Application.OpenForms("frmMain"), frmMain)
        objfrmMain.CloseEmployeePayPeriod(True)
        objfrmMain = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuPopupEmployeeClosePayPeriod_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuPopupEmployeeDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupEmployeeDelete.Click

        On Error GoTo ErrorHandler

        ' Deletion runs only when the current user's company rights include EmployeeDelete.
        ' Otherwise the user is told they lack the right and nothing is changed.
        If gobjGlobalData.CurrentUserCompany.EmployeeDelete Then
            DeleteEmployee()
        Else
            DisplayInformationMessage("You do not have rights to delete employees.")
        End If

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuPopupEmployeeDelete_Click"
        End If

        Call DisplayErrorMessage(Err)

    End Sub

    Public Sub mnuPopupEmployeeLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupEmployeeLoad.Click
    End Sub

    Public Sub mnuPopupEmployeeOpenandPay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupEmployeeOpenandPay.Click

        On Error GoTo ErrorHandler

        Dim objfrmMain As frmMain

        ' Uses the same lookup of the open frmMain by name, so this action also relies on that
        ' form being open.
        objfrmMain = CType(System.Windows.Forms.Application.OpenForms("frmMain"), frmMain)
        objfrmMain.OpenandPayEmployee()
        objfrmMain = Nothing

        Exit Sub

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuPopupEmployeeOpenandPay_Click"
        End If

        Call DisplayErrorMessage(Err)
    End Sub
End Class
