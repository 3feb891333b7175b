' Handles the company-selection step of a wizard form. It shows one wizard frame at a time, loads
' sections into a combo box and refreshes the company list when the section changes, and checks
' employees before moving on. Control passes through shared form state: FrameIndex and
' FrameIndexNew choose which frame EnableFrames shows; mlngSection and mcolCompanys hold the
' chosen section and its companies. Event handlers report errors through DisplayErrorMessage and
' then end the application. Helper functions instead re-raise errors to their caller. A source
' connection is opened around each database read and closed afterwards.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.VisualBasic.Compatibility
Imports DORVAVO.clsDAL

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


Private Sub optListCompanies_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optListCompanies.CheckedChanged
' eventSender is typed as Object, so Checked is resolved at run time; the handler runs on both
' check and uncheck, and this test limits the work to the button that became checked.
If eventSender.Checked Then
		Dim Index As Short = optListCompanies.GetIndex(eventSender)
		
		' The error trap is armed only after the index lookup, so a failure in GetIndex is not
		' handled by ErrHandler below.
		On Error GoTo ErrHandler
		
		ListCompanies()
		
	End If
	
ExitSub: 
	Exit Sub
	
ErrHandler: 
	
	' If Source still holds the application title, it is replaced with this procedure's name so
	' the message points here. After the message is shown, Tidyup runs and End stops the whole
	' application.
	With Err 
		If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			.Source = "frmMain.optListCompanies_Click"
			
		End If
		
		DisplayErrorMessage(Err)
	End With
	
	
	Tidyup()
	
	End
	
End Sub

Private Sub txtSourceFolder_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSourceFolder.DoubleClick
	
	On Error GoTo ErrHandler
	
	' The double-click only acts as a shortcut for the first browse button, so it cannot open the
	' browser while that button is disabled.
	If cmdBrowse(0).Enabled = True Then
		Call cmdBrowse_Click(cmdBrowse.Item(0), New System.EventArgs())
	End If
	
ExitSub: 
	Exit Sub
	
ErrHandler: 
	
	With Err 
		If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			.Source = "frmMain.txtSourceFolder_DblClick"
			
		End If
		
		DisplayErrorMessage(Err)
	End With
	
	Tidyup()
	
	End
	
End Sub

Private Sub txtSourceFolder_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSourceFolder.Enter
	
	On Error GoTo ErrHandler
	
	Call SelectText(txtSourceFolder)
	
ExitSub: 
	Exit Sub
	
ErrHandler: 
	
	With Err 
		If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			.Source = "frmMain.txtSourceFolder_GotFocus"
			
		End If
		
		DisplayErrorMessage(Err)
	End With
	
	Tidyup()
	
	End
	
End Sub

''' <summary>
''' Hides every wizard frame and then shows exactly one. FrameIndexNew takes precedence over
''' FrameIndex. FrameIndex selects a frame from fraWizard only when FrameIndexNew is neither
''' EmploymentAllowance nor PensionUplift. Callers must set these two values before calling.
''' </summary>
Private Sub EnableFrames()
	
	On Error GoTo ErrHandler
	
	Dim i As Integer
	
	' Indices 0 to 5 cover the fraWizard array, so a FrameIndex outside that range fails in the
	' With below and reaches ErrHandler.
	For i = 0 To 5
		fraWizard(i).Visible = False
	Next i
    fraWizardEmpAllowance.Visible = False
    fraP9X.Visible = False
    fraWizardUpliftPensions.Visible = False

    If FrameIndexNew = FrameIndexNew.EmploymentAllowance Then
        With fraWizardEmpAllowance
            .Top = 0
            ' Left and Top are given in twips and converted to pixels, so frames line up the same
            ' way at any screen DPI.
            .Left = VB6.TwipsToPixelsX(100)
            .Text = ""
            .Visible = True

        End With
        VB6.SetDefault(cmdEmpAllowContinue, True)
    ElseIf FrameIndexNew = FrameIndexNew.PensionUplift Then
        With fraWizardUpliftPensions
            .Top = 0
            .Left = VB6.TwipsToPixelsX(100)
            .Text = ""
            .Visible = True

        End With
        VB6.SetDefault(cmdPensionUpliftContinue, True)
    Else

        With fraWizard(FrameIndex)
            .Top = 0
            .Left = VB6.TwipsToPixelsX(100)
            .Text = ""
            .Visible = True

        End With

        ' The P9X frame is shown on the tax code uplift frame. It is also shown on the warnings
        ' frame when UpliftTaxCodes is set. Because every frame was hidden above, it stays hidden
        ' for any other frame.
        With fraP9X
            If FrameIndex = QFrameIndex.QFrameTaxCodeUplift Then
                .Visible = True
                .Top = VB6.TwipsToPixelsY(2520)
                .Left = VB6.TwipsToPixelsX(600)
            ElseIf FrameIndex = QFrameIndex.QFrameTaxCodeUpliftWarnings And gobjGlobalData.UpliftTaxCodes Then
                .Visible = True
                .Top = VB6.TwipsToPixelsY(2520)
                .Left = VB6.TwipsToPixelsX(600)
            End If
            .Text = "P9X (" & 2018 & ")"
        End With

        ' Default and cancel buttons follow the frame. For example, FrameIndex 1 gets both
        ' cmdContinue(1) and cmdExit(1); 3 gets only cmdContinue(3); 5 gets neither.
        If FrameIndex < 5 Then
            VB6.SetDefault(cmdContinue(FrameIndex), True)
            If FrameIndex < 2 Then
                VB6.SetCancel(cmdExit(FrameIndex), True)
            End If
        End If

    End If
	
ExitSub: 
	Exit Sub
	
ErrHandler: 
	
	With Err 
		If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			.Source = "frmMain.EnableFrames"
			
		End If
		
		DisplayErrorMessage(Err)
	End With
	
	Tidyup()
	
	End
	
End Sub


Private Sub cboSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSection.Click

    On Error GoTo ErrHandler

ExitSub:
    Exit Sub

ErrHandler:

    With Err
        If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            .Source = "frmMain.cboSection_Click"

        End If

        DisplayErrorMessage(Err)
    End With

    Tidyup()

    End

End Sub

Private Sub cboSection_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboSection.MouseUp

End Sub


''' <summary>
''' Every change of section reloads the company list. An error re-raised by
''' PopulateCompaniesForSection is reported here and then ends the application.
''' </summary>
Private Sub cboSection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSection.SelectedIndexChanged

    On Error GoTo ErrHandler
    PopulateCompaniesForSection()

ExitSub:
    Exit Sub

ErrHandler:

    With Err
        If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            .Source = "frmMain.cboSection_SelectedIndexChanged"

        End If

        DisplayErrorMessage(Err)
    End With

    Tidyup()

    End

End Sub

''' <summary>
''' Returns a section's description through rstrDescription and styles txtDescription as read-only
''' display. The value 999999 is the "All" entry that PopulateSections appends. It maps to "ALL"
''' without a database lookup. If the entity select returns False, rstrDescription keeps whatever
''' the caller passed in. Errors are re-raised with this function's name as Source.
''' </summary>
Public Function SetSectionDescription(ByVal vlngSection As Long, ByRef rstrDescription As String) As Boolean

	On Error GoTo ErrHandler
	
	Dim robjClass As QTAC1718BLEOY.clsSections
	
	
	ShowControlColourTextBox(txtDescription, qgControlTypeEnum.qgControlTypedisplay)
	
	If vlngSection = 999999 Then
		rstrDescription = "ALL"
	Else
		robjClass = New QTAC1718BLEOY.clsSections
		If gobjQTACBLSource.TorteTecSelectEntity("Section", vlngSection, robjClass) Then
			' Only the first item of the selected collection is used, since one key selects one
			' section.
			rstrDescription = robjClass.Item(1).Description
		End If
	End If
	
	SetSectionDescription = True

ExitFunction:
	Exit Function
	
	
ErrHandler: 
	With Err
		If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			.Source = "frmMain.SetSectionDescription"
			
		End If
		.Raise(Err.Number, .Source, .Description)
	End With
	
End Function

''' <summary>
''' Fills cboSection with one DataItem per section in ascending order and always adds a final "All"
''' entry with ID 999999. Through rlngSection it returns the key of the section named "(None)". If
''' no section has that name, rlngSection is left unchanged.
''' </summary>
Private Function PopulateSections(ByRef rlngSection As Long) As Boolean

	On Error GoTo ErrHandler
	
	Dim robjCollection As New QTAC1718BLEOY.clsSections
	Dim rcolField As Collection
	Dim rcolFieldName As Collection
	Dim robjSection As QTAC1718BLEOY.clsSection
	
	PopulateSections = False
	
	rcolFieldName = New Collection
	rcolFieldName.Add("strSection")
	
	rcolField = New Collection
	robjSection = New QTAC1718BLEOY.clsSection
	rcolField.Add(robjSection.Description)
	
    PopulateSections = gobjQTACBLSource.TorteTecSelectEntities("Section", QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.qgsngFieldsSpecified, robjCollection, rcolFieldName, QTAC1718BLEOY.clsQTACBL.TorteTecSortOrderEnum.qgsngSortAscending)
    With cboSection
        ' Clearing first keeps repeated calls from duplicating entries.
        .Items.Clear()
        ' Add to list
        If robjCollection.Count > 0 Then
            For Each robjSection In robjCollection.CollectionObj
                ' Both branches add the same item; only the "(None)" branch also records its key
                ' for the caller.
                If robjSection.Section = "(None)" Then
                    rlngSection = robjSection.PKSection
                    .Items.Add(New DataItem(robjSection.PKSection, robjSection.Section))
                Else
                    .Items.Add(New DataItem(robjSection.PKSection, robjSection.Section))
                End If
            Next
        End If
        ' Added even when no sections were returned, so the combo always offers "All".
        .Items.Add(New DataItem(999999L, "All"))
    End With
    PopulateSections = True

    Exit Function


ErrHandler:
    With Err
        If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            .Source = "frmMain.PopulateSections"

        End If
        .Raise(Err.Number, .Source, .Description)

    End With
	
End Function

''' <summary>
''' Sets a text box to display mode or edit mode. Display mode makes it read-only and removes it
''' from tab order. Edit mode makes it writable and tabbable. Each mode applies its own OLE colour
''' values, which ColorTranslator.FromOle converts. Any other mode changes nothing, and the function
''' still returns True.
''' </summary>
Public Function ShowControlColourTextBox(ByRef rctlCurrent As System.Windows.Forms.TextBox, ByVal vlngControlType As qgControlTypeEnum) As Boolean

	On Error GoTo ErrHandler
	
	
	Select Case vlngControlType
		Case qgControlTypeEnum.qgControlTypeDisplay
			With rctlCurrent
                Select Case True
                    Case TypeOf rctlCurrent Is System.Windows.Forms.TextBox
                        .ReadOnly = True
                        .TabStop = False
                        .ForeColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_DISPLAY_FOREGROUND)
                        .BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                End Select
			End With
		
		Case qgControlTypeEnum.qgControlTypeEdit
			With rctlCurrent
                Select Case True
                    Case TypeOf rctlCurrent Is System.Windows.Forms.TextBox
                        .ReadOnly = False
                        .TabStop = True
                        .ForeColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_EDIT_FOREGROUND)
                        .BackColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_EDIT_BACKGROUND)
                End Select
			End With
		
	End Select
	
	ShowControlColourTextBox = True

ExitFunction:
	Exit Function
	
	
ErrHandler: 
	With Err 
		.Raise(Err.Number, .Source, Err.Description)
	End With
	
End Function

''' <summary>
''' Linear search for the first combo item whose DataItem ID equals vItemData; returns its index, or
''' -1 when none matches. Example: with IDs 5, 12 and 999999, asking for 12 gives 1 and asking for 7
''' gives -1. Every item must be a DataItem, otherwise the cast raises and the error is re-raised.
''' </summary>
Public Function GetListIndexFromItemDataCbo(ByVal vComboCtl As System.Windows.Forms.ComboBox, ByVal vItemData As Integer) As Long
  
    On Error GoTo ErrHandler
	
	Dim i As Short
	Dim lngPos As Integer
	
	lngPos = - 1
	
        With vComboCtl
            For i = 0 To .Items.Count - 1
                Dim datD As DataItem = vComboCtl.Items(i)
                If datD.ID = vItemData Then
                    lngPos = i
                    Exit For
                End If
            Next i
    End With

    GetListIndexFromItemDataCbo = lngPos

    Exit Function


ErrHandler:

        With Err
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function


    ''' <summary>
    ''' Reloads the companies for the section chosen in cboSection. It does this only when Populated
    ''' is True and the source connection opens; otherwise it does nothing and still returns True. A
    ''' combo with no selection makes Items(-1) raise, and that error is re-raised to the caller.
    ''' </summary>
    Public Function PopulateCompaniesForSection() As Boolean
        Dim strSection As String = ""
        On Error GoTo ErrHandler

        If Populated = True Then
            If OpenSourceConnection() Then
                Dim datD As DataItem = cboSection.Items(cboSection.SelectedIndex)
                ' The section key is kept in mlngSection and in PKSectionSelected. mcolCompanys is
                ' refilled for it and then feeds the list box below.
                mlngSection = CLng(datD.ID)
                SelectSourceCompanies(mcolCompanys, mlngSection, False)

                Call SetSectionDescription(mlngSection, strSection)
                txtDescription.Text = strSection

                gobjGlobalData.PKSectionSelected = mlngSection

                PopulateCompanyListBox(lstCompanies, mcolCompanys, True, mlngSection)
                ' Counts the selected rows, not all rows, and adds a trailing space for the label
                ' layout.
                lblCompanyTotalQty.Text = CStr(lstCompanies.SelectedItems.Count) & " "

                CloseSourceConnection()

                ' The continue button of wizard step 2 is enabled only when the section has at
                ' least one company.
                If lstCompanies.Items.Count = 0 Then
                    _cmdContinue_2.Enabled = False
                Else
                    _cmdContinue_2.Enabled = True
                End If
            End If
        End If

        PopulateCompaniesForSection = True

ExitFunction:
        Exit Function


ErrHandler:
        With Err
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

	
	''' <summary>
	''' When "all" is ticked, the four frequency options are disabled and cleared. When it is
	''' unticked, they are re-enabled and option 4 is checked as a default. EmployeeDataChecks maps
	''' option 4 to "Monthly".
	''' </summary>
	Private Sub chkAllPayFrequencys_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllPayFrequencys.CheckedChanged
		
		If chkAllPayFrequencys.Checked = True Then
			fraPayFrequency.Enabled = False
			optPayFrequency_1.Enabled = False
			optPayFrequency_2.Enabled = False
			optPayFrequency_3.Enabled = False
			optPayFrequency_4.Enabled = False
			
			optPayFrequency_4.Checked = False
			optPayFrequency_3.Checked = False
			optPayFrequency_2.Checked = False
			optPayFrequency_1.Checked = False
		Else
			fraPayFrequency.Enabled = True
			optPayFrequency_1.Enabled = True
			optPayFrequency_2.Enabled = True
			optPayFrequency_3.Enabled = True
			optPayFrequency_4.Enabled = True
			
			optPayFrequency_4.Checked = True
		End If
	End Sub
	
    ''' <summary>
    ''' Checks the selected companies for employees who have not reached the last period of the tax
    ''' year. If any are found, it lists up to five of them and asks whether to continue. Answering
    ''' No ends the application. Otherwise it closes the data objects, sets the note text, shows the
    ''' frame chosen by FrameIndex and refreshes the controls.
    ''' </summary>
    Private Sub EmployeeDataChecks()
    Dim bOK As Boolean
    Dim lngCompanyIndex As Long, lngEmployees As Long
    Dim intUserChoice As Integer
    Dim rsEmployeeData As ADODB.Recordset
    Dim strCompanyList As String = ""
    Dim strCoName As String = ""
    Dim strEmpName As String = "", strMessage As String, strEmployeeMessage As String = "", strEmpClientCode As String = ""
    Dim strPayFrequency As String = ""
        On Error GoTo ErrHandler

    bOK = True
    Call OpenSourceConnection()

    If gobjQTACBLSource.TorteTecSelectCompanyCount(True, 1, 33, False, 1) > 0 Then
    End If

    'add all selected companies to a string
    For lngCompanyIndex = 1 To lstCompanies.Items.Count
        ' List box rows are zero-based while mcolCompanys is one-based, hence the offset. For
        ' example, rows 0 and 2 selected with keys 10 and 42 give "(10,42)".
        If lstCompanies.GetSelected(lngCompanyIndex - 1) Then
            If strCompanyList.Length > 0 Then
                strCompanyList = strCompanyList & ","
            End If
            strCompanyList = strCompanyList & CStr(mcolCompanys.Item(lngCompanyIndex).PKCompany)
        End If
    Next
    strCompanyList = "(" & strCompanyList & ")"

    ' The existence of this folder switches on extra progress message boxes.
    If Directory.Exists("c:\MIGRATE_MSG") Then
        MsgBox("Before - If gobjQTACBLSource.TorteTecSelectEmpoyeesNotOnLastPeriodCount(strCompanyList) > 0 Then")
    End If

    ' When no option is checked and "all" is not ticked, strPayFrequency stays empty.
    If chkAllPayFrequencys.Checked = True Then
        strPayFrequency = "All"
    Else
        If optPayFrequency_1.Checked = True Then
            strPayFrequency = "Weekly"
        ElseIf optPayFrequency_2.Checked = True Then
            strPayFrequency = "2-weekly"
        ElseIf optPayFrequency_3.Checked = True Then
            strPayFrequency = "4-weekly"
        ElseIf optPayFrequency_4.Checked = True Then
            strPayFrequency = "Monthly"
        End If
    End If

    rsEmployeeData = New ADODB.Recordset

    'check if any employees have not been processed through to the end of the tax year
    If SelectEmployeesNotOnLastPeriodCount(strCompanyList, rsEmployeeData, strPayFrequency) > 0 Then
        ' A recordset with both BOF and EOF true is empty, so MoveFirst is only called when there
        ' is at least one row.
        If Not (rsEmployeeData.BOF And rsEmployeeData.EOF) Then
            strEmployeeMessage = ""
            rsEmployeeData.MoveFirst()

            'message box has a limit on amount of info in it
            Do While rsEmployeeData.EOF = False

                ' Null fields become empty text. The name is built as "Surname , Forenames
                ' StaffNo", and each part after the surname is added only when present.
                If IsDBNull(rsEmployeeData.Fields("strSurname").Value) = True Then
                    strEmpName = ""
                Else
                    strEmpName = CStr(rsEmployeeData.Fields("strSurname").Value)
                End If

                If IsDBNull(rsEmployeeData.Fields("strForenames").Value) = False Then
                    strEmpName = strEmpName & " , " & rsEmployeeData.Fields("strForenames").Value
                End If

                If IsDBNull(rsEmployeeData.Fields("strStaffNo").Value) = False Then
                    strEmpName = strEmpName & " " & rsEmployeeData.Fields("strStaffNo").Value
                End If

                If IsDBNull(rsEmployeeData.Fields("strCompanyName").Value) Then
                    strCoName = ""
                Else
                    strCoName = CStr(rsEmployeeData.Fields("strCompanyName").Value)
                End If

                If IsDBNull(rsEmployeeData.Fields("strClientNumber").Value) Then
                    strEmpClientCode = ""
                Else
                    strEmpClientCode = CStr(rsEmployeeData.Fields("strClientNumber").Value)
                End If

                If strEmployeeMessage = "" Then

                    ' The client code is appended only when the ClientCode setting is on.
                    If gobjGlobalData.ClientCode Then
                        strEmployeeMessage = "Employee: " & strEmpName & ", Company: " & strCoName & ", Client Code: " & strEmpClientCode
                    Else
                        strEmployeeMessage = "Employee: " & strEmpName & ", Company: " & strCoName
                    End If

                Else

                    If gobjGlobalData.ClientCode Then
                        strEmployeeMessage = strEmployeeMessage & vbNewLine & "Employee: " & strEmpName & ", Company: " & strCoName & ", Client Code: " & strEmpClientCode
                    Else
                        strEmployeeMessage = strEmployeeMessage & vbNewLine & "Employee: " & strEmpName & ", Company: " & strCoName
                    End If

                End If

                lngEmployees = lngEmployees + 1
                ' The loop stops after the fifth employee, before MoveNext, so at most five lines
                ' reach the message box.
                If lngEmployees = 5 Then
                    Exit Do
                End If

                rsEmployeeData.MoveNext()
            Loop
        End If

        If Directory.Exists("c:\MIGRATE_MSG") Then
            MsgBox("Before - If gobjQTACBLSource.TorteTecSelectEmpoyeesNotOnLastPeriodCount(strCompanyList) > 0 Then")
        End If

        strMessage = "There are employees in the selection that have not " & vbNewLine &
                     "been processed up to the end of the tax year. These are :-" & vbNewLine & vbNewLine &
             strEmployeeMessage & vbNewLine & vbNewLine &
                    "If you proceed these employees may have their Average Weekly Earnings incorrectly calculated for Statutory payments in the new tax year." & vbNewLine & vbNewLine &
                    "Do you wish to continue?"

        intUserChoice = MsgBox(strMessage, vbQuestion + vbYesNo, gobjGlobalData.ApplicationTitle)
        If intUserChoice = vbNo Then
            End
        End If


    End If

    ' The recordset is closed only if open, because an empty or failed query may leave it closed.
    If rsEmployeeData.State = ADODB.ObjectStateEnum.adStateOpen Then rsEmployeeData.Close()
    rsEmployeeData = Nothing
    CloseSourceConnection()

    lblMessage.Text = "Note that all  Week1 / Month1 tax code settings will be reset. " + vbNewLine + vbNewLine +
                      "Employees with deferred NI code letters will remain unchanged but will need their NI code letter changed if they have not obtained a deferment  notice for the new year. " + vbNewLine + vbNewLine +
                      "These employees are reported in the migration comments file which can be viewed after the process has completed"

    If Directory.Exists("c:\MIGRATE_MSG") Then
        MsgBox("After - If gobjQTACBLSource.TorteTecSelectEmpoyeesNotOnLastPeriodCount(strCompanyList) > 0 Then")
    End If

    ' EnableFrames relies on FrameIndex having been set to the next step before this routine runs.
    If bOK Then
        Call EnableFrames()
    Else
        FrameIndex -= 1
    End If

    PopulateControls()
    Exit Sub

ErrHandler:

    With Err
        If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            .Source = "frmMain.EmployeeDataChecks"
        End If

        DisplayErrorMessage(Err)

    End With

    Tidyup()

    End

End Sub

''' <summary>
''' FrameIndexNew must be reset to None first. Otherwise EnableFrames would show the employment
''' allowance frame again instead of the company list.
''' </summary>
Private Sub cmdEmpAllowBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmpAllowBack.Click
    FrameIndexNew = FrameIndexNew.None
    FrameIndex = QFrameIndex.QFrameListCompanies
    Call EnableFrames()
End Sub

Private Sub cmdEmpAllowExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmpAllowExit.Click

    On Error GoTo ErrHandler

    ' The end entry and log footer are written before the form closes, so the log is complete on a
    ' normal exit.
    WriteToFile("End Application", True, "")
    WriteLogFileFooter()

    Me.Close()

    Exit Sub

ErrHandler:

    With Err
        If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            .Source = "frmMain.cmdExit_Click"
        End If

        DisplayErrorMessage(Err)

    End With

    Tidyup()

    End

End Sub

End Class
