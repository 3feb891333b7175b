' Part of the MDI parent form that sets the main toolbar buttons from the current user's company
' rights and calculation state, and routes menu commands to dialogs, reports and the open frmMain
' form. Most methods find frmMain through Application.OpenForms and read or change the shared
' gobjGlobalData, which holds the current company, employee, user and user-company rights. Report
' commands fill a clsReportValues and pass it to InitReport, or pass a report number to
' RunReportDll. Errors are handled in one of two ways: a "GALNETEC" Err.Source is renamed to the
' method and the error is displayed, or Err.Source is renamed and the error is raised again to the
' caller.
Imports System.IO
Imports Microsoft.VisualBasic

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region " Menu/Toolbar Procedures "

#Region "To Do"


    ''' <summary>
    ''' Sets toolbar items 0 to 7 from the user-company's EmployeeView and EmployeeEdit flags, the
    ''' user's QPayMode and frmMain.Calculated. The view block runs first, and the edit block can
    ''' then override item 5. Example: view and edit both on, QPayMode False, Calculated False gives
    ''' 4 off and 5 on from the view block, then 1 on, 2, 3 and 5 off, 6 on and 7 off from the edit
    ''' block, so item 5 ends disabled. With no current user-company no button changes, but True is
    ''' still returned.
    ''' </summary>
    Public Function EnableButtonsByUserCompany() As Boolean

        On Error GoTo EnableButtonsByUserCompany_Error

        Dim objCurrentUserCompany As CYRITO.clsUserCompany
        Dim objMDI As frmMain

        ' If frmMain is not open this is Nothing, and the first read of Calculated raises into the
        ' handler below.
        objMDI = System.Windows.Forms.Application.OpenForms.Item("frmMain")

        If gobjGlobalData.CurrentUserCompany Is Nothing = True Then

            'no company is present

        Else
            objCurrentUserCompany = gobjGlobalData.CurrentUserCompany

            '-- Employee View access
            If objCurrentUserCompany.EmployeeView = True Then
                ' And evaluates both sides, so objMDI.Calculated is read even when QPayMode is
                ' False.
                If gobjGlobalData.CurrentUser.QPayMode = True And
                       objMDI.Calculated = False Then
                    tbrMain.Items.Item(4).Enabled = True
                    tbrMain.Items.Item(5).Enabled = True
                Else '-- Assistant
                    tbrMain.Items.Item(4).Enabled = False
                    tbrMain.Items.Item(5).Enabled = True
                End If
            Else
                ' Only item 4 is touched here, and item 5 is left to the edit block that follows.
                tbrMain.Items.Item(4).Enabled = False
            End If

            ' reset toolbar for EMployeeEdit access
            If objCurrentUserCompany.EmployeeEdit = True Then
                ' Item 1 depends only on whether frmMain has calculated, not on QPayMode.
                If objMDI.Calculated = False Then
                    tbrMain.Items.Item(1).Enabled = True
                Else
                    tbrMain.Items.Item(1).Enabled = False
                End If

                If gobjGlobalData.CurrentUser.QPayMode = True And
                       objMDI.Calculated = False Then
                    tbrMain.Items.Item(2).Enabled = True
                    tbrMain.Items.Item(3).Enabled = True
                    tbrMain.Items.Item(5).Enabled = True
                    tbrMain.Items.Item(6).Enabled = True
                    tbrMain.Items.Item(7).Enabled = True
                Else '-- Assistant
                    tbrMain.Items.Item(2).Enabled = False
                    tbrMain.Items.Item(3).Enabled = False
                    tbrMain.Items.Item(5).Enabled = False
                    tbrMain.Items.Item(6).Enabled = True
                    tbrMain.Items.Item(7).Enabled = False
                End If
            Else
                ' Without edit rights, items 6 and 7 are not changed here and keep whatever state
                ' they already had.
                tbrMain.Items.Item(1).Enabled = False
                tbrMain.Items.Item(2).Enabled = False
                tbrMain.Items.Item(3).Enabled = False
                tbrMain.Items.Item(5).Enabled = False
            End If
            ' Item 0 is enabled whatever rights the user-company has.
            tbrMain.Items.Item(0).Enabled = True
            objCurrentUserCompany = Nothing
        End If
        objMDI = Nothing
        '-- If all ok.

        Return True

' Control reaches this label only on an error, so the function ends with its default False after
' the message is shown.
EnableButtonsByUserCompany_Error:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.EnableButtonsByUserCompany"
        End If
        DisplayErrorMessage(Err)

    End Function 'EnableButtonsByUserCompany
    ''' <summary>
    ''' Disables items 1 to 7 and leaves item 0 enabled, which matches the state
    ''' EnableButtonsByUserCompany always gives item 0. Returns True, or False after a displayed
    ''' error.
    ''' </summary>
    Public Function DisableButtons() As Boolean

        On Error GoTo DisableButtons_Error

        tbrMain.Items.Item(5).Enabled = False
        tbrMain.Items.Item(4).Enabled = False
        tbrMain.Items.Item(1).Enabled = False
        tbrMain.Items.Item(2).Enabled = False
        tbrMain.Items.Item(3).Enabled = False
        tbrMain.Items.Item(6).Enabled = False
        tbrMain.Items.Item(7).Enabled = False
        tbrMain.Items.Item(0).Enabled = True

        '-- If all ok.

        Return True

DisableButtons_Error:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.DisableButtons"
        End If
        DisplayErrorMessage(Err)

    End Function 'DisableButtons


    ''' <summary>
    ''' Prepares report 18 over tax periods 1 to 12 of the current company's tax year, builds the
    ''' statutory payments data with the EOYTotalForm flag raised, and then shows frmFundDedPay
    ''' modally.
    ''' </summary>
    Private Sub mnuFBIEOYTotals()


        On Error GoTo FBIEOYTotalsError


        Dim objReportValues As clsReportValues = New clsReportValues()
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 18            '-- FBI Report
            ' TaxYear is the start year of the tax year the program is set to.
            .TaxYear = LeftString(gobjGlobalData.TaxYear, 4)
            .TaxPeriodStart = 1
            .TaxPeriodEnd = 12
        End With

        ' Called before the EOY flag is raised and before the statutory payments build.
        SetUpConnection()
        ' The flag is only meant to be True while BuildStatPaymentsRS runs. If that call raises,
        ' the handler clears it.
        gobjGlobalData.EOYTotalForm = True

        '-- calls a procedure that builds a string to be inserted to the SQL statement
        BuildStatPaymentsRS(objReportValues, True, gobjGlobalData.CurrentCompany.PKCompany)

        gobjGlobalData.EOYTotalForm = False

        objReportValues = Nothing

        Dim frmFund As New frmFundDedPay

        frmFund.ShowDialog()
        frmFund = Nothing

        Exit Sub

FBIEOYTotalsError:

        gobjGlobalData.EOYTotalForm = False
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuFBIEOYTotals"
        End If
        DisplayErrorMessage(Err)

    End Sub

#End Region 'To Do

    ''' <summary>
    ''' Shows a wait cursor while TorteTecDeleteEOYValidation runs, then reports the count it left
    ''' in qlngDeleted, using the singular wording for exactly one record. A False result from the
    ''' call gives the "no records" message. The success path exits without Return, so the Boolean
    ''' result is False there too.
    ''' </summary>
    Public Function ClearEOYValidation() As Boolean

        On Error GoTo TidyUpError

        Dim qlngDeleted As Integer
        Dim ocurrent As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        If gobjCYRITO.TorteTecDeleteEOYValidation(qlngDeleted) Then
            If qlngDeleted = 1 Then
                DisplayInformationMessage("1 EOY Validation record was deleted.")
            Else
                DisplayInformationMessage(qlngDeleted & " EOY Validation records were deleted.")
            End If
        Else
            DisplayInformationMessage("There were no EOY Validation records to delete.")
        End If
        Cursor.Current = ocurrent

        Exit Function

TidyUpError:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.ClearEOYValidation"
        End If
        DisplayErrorMessage(Err)

    End Function


    ''' <summary>
    ''' Chooses the payslip report from the company's payslip index and sets the scope as global or
    ''' from the selected tree node. It then runs the report through RunReportDll or InitReport.
    ''' Errors go back to the caller rather than being displayed.
    ''' </summary>
    Public Function DefaultPayslipReport(ByVal vblnGlobalReport As Boolean) As Boolean


        Dim lblnOK As Boolean
        Dim tvwCompany As New TreeView
        Dim strNodeValue As String
        Dim ds As New DataSet

        On Error GoTo LocalErr

        '' stores tree node to the string
        With System.Windows.Forms.Application.OpenForms
            ' The TreeView created at the declaration is replaced by frmMain's tvwCompany control,
            ' found through its fraTreeView container.
            tvwCompany = .Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        End With
        ' Read only for a non-global report, where a tree node must be selected.
        If vblnGlobalReport = False Then
            strNodeValue = tvwCompany.SelectedNode.Name
        End If

        Dim objReportValues As New clsReportValues
        With objReportValues
            If vblnGlobalReport = True Then
                .GlobalReport = True
            Else
                ' The node name prefix decides the scope: "Com" sets only CompanyId, "Emp" sets
                ' employee and company, and "Level" lets PopDeptDivLocForRptVal fill the report
                ' values. A name shorter than the compared length raises into LocalErr. Any other
                ' prefix sets no id.
                If strNodeValue.Substring(0, 3) = "Com" Then  ' For company node
                    .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
                ElseIf strNodeValue.Substring(0, 3) = "Emp" Then  ' For employee node
                    .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                    .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
                ElseIf strNodeValue.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
            ' Example: index 5 gives report 176, and index 1 gives report 38. An index with no
            ' Case here, such as 6 or 18, leaves ReportId at whatever clsReportValues starts with.
            Select Case ReturnPayslipIndex(gobjGlobalData.CurrentCompany.FKPayslipReport)
                Case Is = 0
                    ' Indexes 0 and 7 both use report 15. They differ only in the
                    ' EmployeePayAdvice flag, which is written to the company record through
                    ' TorteTecUpdateEntity before the report runs.
                    gobjGlobalData.CurrentCompany.EmployeePayAdvice = False
                    .ReportId = 15
                    lblnOK = gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)
                Case Is = 1
                    .ReportId = 38
                Case Is = 3 ' payslip variation
                    .ReportId = 39
                Case Is = 4
                    .ReportId = 83
                Case Is = 5 ' continuous payslip
                    .ReportId = 176
                Case Is = 2
                    .ReportId = 177
                Case Is = 7 ' payslip with employee payadvice
                    gobjGlobalData.CurrentCompany.EmployeePayAdvice = True
                    .ReportId = 15
                    lblnOK = gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)
                Case Is = 8 ' landscape payslip
                    .ReportId = 107
                Case Is = 13
                    .ReportId = 120
                Case Is = 12
                    .ReportId = 114
                Case Is = 9
                    .ReportId = 123
                Case Is = 10 ' Bureau Payslip
                    .ReportId = 134
                Case Is = 11 ' landscape payslip
                    .ReportId = 135
                Case Is = 14
                    .ReportId = 139
                Case Is = 15
                    .ReportId = 149
                Case Is = 16
                    .ReportId = 159
                Case Is = 17
                    .ReportId = 167
                Case Is = 19
                    .ReportId = 171
                Case Is = 20
                    .ReportId = 184
                Case Is = 21
                    .ReportId = 195
                Case Is = 22
                    .ReportId = 185
                Case Is = 23
                    .ReportId = 207
            End Select


            ' These report numbers go to RunReportDll with an empty DataSet, and the scope set
            ' above is not passed on. Every other ReportId goes through InitReport with the full
            ' objReportValues.
            If .ReportId = 175 Then
                RunReportDll(175, ds, False, Nothing)
            ElseIf .ReportId = 176 Then
                RunReportDll(176, ds, False, Nothing)
            ElseIf .ReportId = 177 Then
                RunReportDll(177, ds, False, Nothing)
            ElseIf .ReportId = 184 Then
                RunReportDll(184, ds, False, Nothing)
            ElseIf .ReportId = 185 Then
                RunReportDll(185, ds, False, Nothing)
            ElseIf .ReportId = 195 Then
                RunReportDll(195, ds, False, Nothing)
            ElseIf .ReportId = 207 Then
                RunReportDll(207, ds, False, Nothing)
            Else
                InitReport(objReportValues, Nothing)
            End If



        End With '
        objReportValues = Nothing


        '-- If all ok.

        Return True

' Re-raises to the caller instead of displaying the error. Source is renamed only on an exact,
' case-sensitive match with the assembly name, unlike the "GALNETEC" check used elsewhere.
LocalErr:
        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "frmMDI.DefaultPayslipReport"
            End If
            ' The original error number and description are kept when the error is raised again.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Opens frmCompanyUpdate modally in company-export mode, then closes it. Errors are renamed
    ''' when their source is the assembly name and raised to the caller.
    ''' </summary>
    Public Function CompanyCSVExport() As Boolean

        On Error GoTo LocalErr

        Dim frmEmployeeImport As New frmCompanyUpdate

        With frmEmployeeImport
            .ImportExportOption = qgImportExportOption.qgCompanyExport
            .ShowDialog()
        End With
        frmEmployeeImport.Close()
        frmEmployeeImport = Nothing


        '-- If all ok.

        Return True 'Justincase.

LocalErr:
        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "frmMDI.CompanyCSVExport"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Shows frmFBILogon modally in query-status mode, then clears request files from the XML
    ''' folder.
    ''' </summary>
    Public Function QuerySubmissionStatus() As Boolean
        Dim x As Integer

        On Error GoTo LocalErr

        Dim frmLogon As New frmFBILogon

        With frmLogon
            .QuerySubmissionStatus = True
            .ShowDialog()
        End With


        ' Deletes request0.xml, request1.xml and so on in order, and stops at the first number
        ' with no file. Example: with request0, request1 and request3 present, files 0 and 1 are
        ' deleted and request3 remains. At most 10001 files are checked.
        For x = 0 To 10000
            If File.Exists(My.Application.Info.DirectoryPath & "/XML/request" & x & ".xml") Then
                File.Delete(My.Application.Info.DirectoryPath & "/XML/request" & x & ".xml")
            Else : Exit For
            End If
        Next x

        frmLogon = Nothing


        '-- If all ok.

        Return True 'Justincase.

LocalErr:
        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "frmMDI.QuerySubmissionStatus"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' Shows frmP38A modally. Errors are renamed when their source is the assembly name and raised
    ''' to the caller.
    ''' </summary>
    Public Function mnuP38A() As Boolean


        On Error GoTo LocalErr

        Dim frmP38A As New frmP38A

        frmP38A.ShowDialog()

        frmP38A = Nothing


        '-- If all ok.

        Return True

LocalErr:
        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "frmMDI.mnuP38A"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Shows frmSubmission modally. The success path exits without Return, so the result is False
    ''' on every path.
    ''' </summary>
    Public Function mnuScheduleSubmission() As Boolean

        On Error GoTo mnuScheduleSubmission_Error

        Dim objSubmission As New frmSubmission

        objSubmission.ShowDialog()
        objSubmission = Nothing

        Exit Function

mnuScheduleSubmission_Error:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuScheduleSubmission"
        End If
        DisplayErrorMessage(Err)

    End Function
    ''' <summary>
    ''' Shows frmViewFBIResponses modally, and errors are displayed here instead of being raised. As
    ''' above, the function returns False on every path.
    ''' </summary>
    Public Function ViewFBIResponses() As Boolean

        On Error GoTo ViewFBIResponses_Error
        Dim objResponses As New frmViewFBIResponses
        With objResponses
            .ShowDialog()
        End With
        objResponses = Nothing

        Exit Function

ViewFBIResponses_Error:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.ViewFBIResponses"
        End If
        DisplayErrorMessage(Err)

    End Function

    ''' <summary>
    ''' Copies the chosen calculation type onto the current employee, refreshes frmMain's
    ''' calculation controls for that type and marks frmMain dirty.
    ''' </summary>
    Public Function PopulateControlsForCalcType() As Boolean

        On Error GoTo LocalErr

        Dim logBasicPayPrevVal As Double
        Dim objItem As DataItem

        Dim frmMain As frmMain
        With System.Windows.Forms.Application.OpenForms
            frmMain = .Item("frmMain")
        End With
        '-- Set calc type
        If gobjGlobalData.CalcChangeTxtBox = True Then
            ' Runs only when CalcChangeTxtBox is set. With no combo selection, a -1 type becomes
            ' 0. Otherwise the selected DataItem's ID becomes the employee's CalculationType.
            If cboCalcType.SelectedIndex = -1 Then
                'reports fall over if browse through employees and default cleared as 
                'calc type does not have a value - set to none
                If gobjGlobalData.CurrentEmployee.CalculationType = -1 Then
                    gobjGlobalData.CurrentEmployee.CalculationType = 0
                End If
            Else
                objItem = cboCalcType.Items(cboCalcType.SelectedIndex)
                gobjGlobalData.CurrentEmployee.CalculationType = objItem.ID
            End If

        End If

        ' The diagnostic message boxes appear only when a "TALMEVIK DEV MSG" folder exists beside
        ' the executable.
        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("Calc type set to " & gobjGlobalData.CurrentEmployee.CalculationType)
        End If

        ' When QPayMode is False the controls are always repopulated. In QPay mode they are
        ' repopulated only while fraCalculations is visible.
        If gobjGlobalData.CurrentUser.QPayMode = False Then
            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Assistant mode. set populate calc controls")
            End If
            frmMain.PopulateCalculationControls()
        Else
            With frmMain
                If .fraCalculations.Visible = True Then
                    ' UCase makes the "NET TO GROSS" match ignore case.
                    If UCase(cboCalcType.Text) = "NET TO GROSS" Then '-- Special case....

                        ' The basic pay is read before PopulateCalculationControls runs and
                        ' written into txtTargetNetPay afterwards. Example: a basic pay of 1500.00
                        ' becomes a target net pay of 1500.00, and basic pay is reset to 0.00.
                        logBasicPayPrevVal = FormatString(.txtBasicPay.Text, "################0.00")

                        .PopulateCalculationControls()

                        .txtTargetNetPay.Text = FormatString(logBasicPayPrevVal, "################0.00")
                        .txtBasicPay.Text = FormatString("0.00", "################0.00")
                    Else
                        .PopulateCalculationControls()
                        .PopulateGrossToNet()
                    End If
                End If
            End With
        End If
        ' Set on every path that does not fail, even when the calculation frame was hidden and
        ' nothing was repopulated.
        frmMain.Dirty = True

        Exit Function

LocalErr:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.PopulateControlsForCalcType"
        End If
        DisplayErrorMessage(Err)
    End Function

    ''' <summary>
    ''' Runs report 136 for the current company. A selected node whose name starts with "Level" adds
    ''' the department, division or location values. With no selected node, reading .Name raises and
    ''' the error is displayed.
    ''' </summary>
    Private Sub mnuBureauReportsRetention()
        Dim tvwCompany As New TreeView
        Dim strNodeValue As String

        On Error GoTo LocalErr

        Dim objReportValues As New clsReportValues
        With System.Windows.Forms.Application.OpenForms
            tvwCompany = .Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        End With

        strNodeValue = tvwCompany.SelectedNode.Name
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = 136
        ' The length test keeps Substring(0, 5) from raising on names of four characters or fewer.
        If strNodeValue.Length > 4 Then
            If strNodeValue.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub

LocalErr:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuBureauReportsRetention"
        End If
        DisplayErrorMessage(Err)

    End Sub
    ''' <summary>
    ''' Same flow as mnuBureauReportsRetention, but for report 137.
    ''' </summary>
    Private Sub mnuBureauReportsRetentionSummary()
        Dim tvwCompany As New TreeView
        Dim strNodeValue As String

        On Error GoTo LocalErr

        Dim objReportValues As New clsReportValues
        With System.Windows.Forms.Application.OpenForms
            tvwCompany = .Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        End With

        strNodeValue = tvwCompany.SelectedNode.Name
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = 137
        If strNodeValue.Length > 4 Then
            If strNodeValue.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub

LocalErr:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuBureauReportsRetentionSummary"
        End If
        DisplayErrorMessage(Err)

    End Sub
    ''' <summary>
    ''' Runs report 138. Company and employee nodes are handled as well as "Level" nodes. Here the
    ''' prefix tests run without a length check, so a name too short for the Substring being
    ''' compared raises and is displayed.
    ''' </summary>
    Private Sub mnuBureauReportsDetailedRetention()
        Dim tvwCompany As New TreeView
        Dim strNodeValue As String

        On Error GoTo LocalErr

        With System.Windows.Forms.Application.OpenForms
            tvwCompany = .Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        End With

        strNodeValue = tvwCompany.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 138
            If strNodeValue.Substring(0, 3) = "Com" Then  ' For company node
                objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ElseIf strNodeValue.Substring(0, 3) = "Emp" Then  ' For employee node
                ' For an employee node, the CompanyId set above stays alongside the EmployeeId.
                objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
            ElseIf strNodeValue.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End With

        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub

LocalErr:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuBureauReportsDetailedRetention"
        End If
        DisplayErrorMessage(Err)

    End Sub


    ''' <summary>
    ''' Starts MigrateToSQLServer.exe from the application folder, or shows a warning naming the
    ''' missing file. Errors are renamed and raised again.
    ''' </summary>
    Public Function DataConversionToSQLServer() As Boolean

        On Error GoTo LocalErr


        Dim mstrFilePath As String
        Dim handle As IntPtr


        ' Dir returns an empty string when the file is not found.
        If Dir(My.Application.Info.DirectoryPath & "\MigrateToSQLServer.exe") = "" Then
            mstrFilePath = My.Application.Info.DirectoryPath & "\MigrateToSQLServer.exe has not been found"
            DisplayWarningMessage(mstrFilePath)
        Else
            ' The form's window handle is converted to Int32 to match the hwnd argument of
            ' ShellExecute. The show command is 0, and the working directory is passed as an empty
            ' string.
            handle = Me.Handle
            Dim hwnd As Int32 = handle.ToInt32()
            ShellExecute(hwnd, "open", My.Application.Info.DirectoryPath & "\MigrateToSQLServer.exe", Nothing, "", 0)
        End If

        Exit Function


LocalErr:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.DataConversionToSQLServer"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function HardwareReport() As Boolean


    End Function


#End Region

    Private Sub mnuManualInvoice()


        On Error GoTo LocalErr


        '-- If all ok.

        Exit Sub

LocalErr:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuManualInvoice"
        End If
        DisplayErrorMessage(Err)

    End Sub
    ''' <summary>
    ''' Hands off to frmMain.LoadEmployee. Errors are reported under the source name
    ''' frmMDI.mnuPopupEmployeeLoad_Click.
    ''' </summary>
    Private Sub LoadEmployeeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoadEmployeeToolStripMenuItem.Click

        On Error GoTo IsEmployeeLoadedErr

        Dim objMain As frmMain
        With System.Windows.Forms.Application.OpenForms
            objMain = .Item("frmMain")
        End With

        objMain.LoadEmployee()

        objMain = Nothing

        Exit Sub

IsEmployeeLoadedErr:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuPopupEmployeeLoad_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    Private Sub _mnuFile_4_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TestToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmtest As frmMain = New frmMain
        frmtest.Show()


    End Sub
    ''' <summary>
    ''' The report settings go into the shared gObjReportValues and replace any earlier instance.
    ''' Report 5 and the current company are set before frmPaySpreadsheet opens modally with its
    ''' caption changed.
    ''' </summary>
    Private Sub CompareGrossNetPayToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompareGrossNetPayToolStripMenuItem.Click

        On Error GoTo LocalErr


        gObjReportValues = New clsReportValues
        gObjReportValues.ReportId = 5
        gObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        Dim objCompareGrossNet As New frmPaySpreadsheet

        With objCompareGrossNet
            .Text = "Compare Gross and Net Pay"
            .ShowDialog()
        End With
        objCompareGrossNet = Nothing

        Exit Sub

LocalErr:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuProReportsCompareGrossNetPay_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub


    ''' <summary>
    ''' Passes True to frmMain.CloseEmployeePayPeriod. A missing frmMain raises here and the error
    ''' is displayed.
    ''' </summary>
    Private Sub ClosePayPeriodToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClosePayPeriodToolStripMenuItem.Click
        On Error GoTo LocalErr

        Dim objMain As frmMain
        With System.Windows.Forms.Application.OpenForms
            objMain = .Item("frmMain")
        End With

        objMain.CloseEmployeePayPeriod(True)

        objMain = Nothing

        Exit Sub

LocalErr:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.ClosePayPeriodToolStripMenuItem_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Private Sub EmployeeMaintenanceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmployeeMaintenanceToolStripMenuItem.Click
        On Error GoTo LocalErr

        ' Opens employee maintenance in update mode.
        EmployeeMaintenance(qgModificationModeEnum.qgModificationModeUpdate)

        Exit Sub

LocalErr:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.EmployeeMaintenanceToolStripMenuItem_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Private Sub DeleteEmployeeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteEmployeeToolStripMenuItem.Click
        On Error GoTo LocalErr

        ' If there is no current user-company, reading EmployeeDelete raises and the handler
        ' displays the error.
        If gobjGlobalData.CurrentUserCompany.EmployeeDelete = True Then
            DeleteEmployee()
        Else
            DisplayInformationMessage("You do not have rights to delete employees.")
        End If

        Exit Sub

LocalErr:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.DeleteEmployeeToolStripMenuItem_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' There is no On Error handler here, so a missing frmMain goes to the Click event.
    ''' A failure inside OpenandPayEmployee is displayed and StopTimer still runs.
    ''' </summary>
    Private Sub OpenAndPayEmployeeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenAndPayEmployeeToolStripMenuItem.Click
        Dim objMain As frmMain
        Dim usageName As String = "Open and pay employee"
        With System.Windows.Forms.Application.OpenForms
            objMain = .Item("frmMain")
        End With

        ' The timer starts only once frmMain allows an employee operation. Otherwise only the
        ' information message is shown.
        If objMain.EmployeeOperationAllowed = True Then

            StartTimer()

            Try
                'Open and pay employee 
                objMain.OpenandPayEmployee()
            Catch
                ' A bare Catch still fills Err, which is passed on for display.
                DisplayErrorMessage(Err)
            Finally
                ' The usage name is passed so the timing recorded by StopTimer is labelled for
                ' this command.
                StopTimer(usageName)
            End Try

        Else
            DisplayInformationMessage("An employee must be selected from the list before they can be openend and paid.")

        End If
        objMain = Nothing

    End Sub


End Class
