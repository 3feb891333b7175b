' Drives the year-end migration wizard on the main form. The form's load step sets up the labels
' and the first frame. ScanSource then fills the company list from the source database, and the
' list and button handlers keep the selection count in gobjGlobalData up to date. MigrateData runs
' MigrateTorteTec2Data, which reads lookup, user, printer, pension and email records from the
' source, writes them to the target, and then processes the selected companies. Event handlers
' report errors and end the application, while the helper routines re-raise errors to their caller
' so the handler that started them reports them.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports BRASAVEL
Imports DORVAVO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Moves the wizard one frame forward, records that tax codes are not to be uplifted, and then
    ''' refreshes the frames so the confirmation text shows in the new step.
    ''' </summary>
    Private Sub cmdNo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNo.Click

        FrameIndex = FrameIndex + 1

        gobjGlobalData.UpliftTaxCodes = False
        EnableFrames()
        lblUpliftTaxCode.Text = "You have NOT chosen to uplift employees tax codes during the Year End migration"
        lblP9X.Text = "All employees with L suffix tax codes will need to be manually altered to reflect the P9X(" & 2018 & ") instructions to uplift L tax codes by 35."
        lblAreYouSure.Visible = True

    End Sub

    Private Sub cmdSelectCompanies_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectCompanies.Click
        ' Buttons in this control array share one handler: index 0 selects every company, and any
        ' other index clears the selection.
        Dim Index As Short = cmdSelectCompanies.GetIndex(eventSender)
        On Error GoTo ErrLabel
        Dim Cnt As Integer
        Dim intcount As Integer
        Dim blnValue As Boolean

        intcount = lstCompanies.Items.Count

        If (Index = 0) Then

            blnValue = True

            ' The count is set before the loop, so it reads, for example, 5 when the list has 5
            ' items and Select All is pressed. Each SetSelected call can raise
            ' SelectedIndexChanged, which recounts unless CompaniesSelected is set.
            gobjGlobalData.SelectionCount = intcount

        Else

            blnValue = False

            gobjGlobalData.SelectionCount = 0

        End If

        For Cnt = 0 To intcount - 1

            lstCompanies.SetSelected(Cnt, blnValue)

        Next Cnt

        ' Counts are shown with a trailing space, matching every other quantity label on this
        ' form.
        lblCompanySelectionQty.Text = gobjGlobalData.SelectionCount & " "
        Exit Sub
ErrLabel:
        ' The source is only renamed to this routine when the error was raised under the
        ' application title, so a more specific source set deeper down is kept.
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.cmdSelectCompanies_Click"
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub

    ''' <summary>
    ''' Shows the comments file named in lblCommentsFile in a modal viewer, and disposes of the
    ''' viewer once the dialog closes.
    ''' </summary>
    Private Sub ViewCommentsFile()

        On Error GoTo ErrLabel

        Dim strComments As String

        ' The label text is used directly as the file name, so it has to hold a path once
        ' migration has written comments; before that it holds the placeholder set in the load
        ' handler.
        strComments = lblCommentsFile.Text

        With New frmViewFile

            .Filename = strComments
            .ShowDialog()
            .Dispose()

        End With


        Exit Sub
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.ViewCommentsFile"
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub

    Private Sub cmdView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdView.Click
        ViewCommentsFile()
    End Sub


    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub


    ''' <summary>
    ''' Sizes the form, sets the variant icon, puts the wizard on its warning frame, resets the
    ''' counters, and shows the SE relief notice only when the source has a company that claims it.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim clsDYN1718 As New clsDynamicSQL
        Dim tblTemp As New DataTable
        Dim blnSuccess As Boolean
        Dim strSQL As String
        On Error GoTo ErrLabel

        ' set the window size of the form
        Width = VB6.TwipsToPixelsX(6885)
        Height = VB6.TwipsToPixelsY(6200)

        ' indicate the lists are not populated
        CompaniesPopulated = False

        ' The icon depends on the application variant, and a variant that matches none of these
        ' cases keeps the form's designed icon.
        Select Case UCase(gobjGlobalData.AppVariant)

            Case "TALMEVIK" : Me.Icon = New Icon(My.Application.Info.DirectoryPath & "\TALMEVIK.ico")
            Case "DRAVIBEX" : Me.Icon = New Icon(My.Application.Info.DirectoryPath & "\dravibex.ico")
            Case "BELDENEX" : Me.Icon = New Icon(My.Application.Info.DirectoryPath & "\beldenex.ico")
            Case "DD" : Me.Icon = New Icon(My.Application.Info.DirectoryPath & "\Diamond.ico")
            Case "GALRALIA" : Me.Icon = New Icon(My.Application.Info.DirectoryPath & "\Galralia.ico")

        End Select

        ' set the main frame control to point to frame 1
        FrameIndex = QFrameIndex.QFrameWarning

        ' enable the appropriate controls for the current step
        EnableFrames()

        lblCompanyTotalQty.Text = "0 "
        lblCompanySelectionQty.Text = "0 "
        lblEmployeeSelectionQty.Text = "0 "
        lblCompanyCount.Text = "0 "

        ' Any row returned means at least one company has SE relief set, and that makes the three
        ' SER labels visible.
        strSQL = " SELECT lngPKCompany from tblcompany where blnSERelief = 1"

        blnSuccess = clsDYN1718.GetDynamicSQL(tblTemp, strSQL)

        If tblTemp.Rows.Count > 0 Then
            lblSERCaption.Visible = True
            lblSER1.Visible = True
            lblSER2.Visible = True
        Else
            lblSERCaption.Visible = False
            lblSER1.Visible = False
            lblSER2.Visible = False

        End If
        lblCommentsFile.Text = "(No comments made)"
        lblEmploymentAllowance.Text = "Companies for which you have already submitted an Employment Allowance claim will continue to receive the allowance in the 2018-2019 tax year, up to a limit of £3000, and you need not claim it again."
        ' These pixel sizes are applied after the twips-based size above, so they are the ones
        ' that remain.
        Me.Width = 470
        Me.Height = 490
        Exit Sub
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.Form_Load"
        ' Error number 5 is skipped and execution goes on at the next statement; any other error
        ' is shown and ends the application.
        If Err.Number = 5 Then
            Resume Next
        End If
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub

    ''' <summary>
    ''' Loads every company in the source section into mcolCompanys, shows the section picker when
    ''' more than one section is available, and fills the list box. It returns True only when the
    ''' list has at least one company.
    ''' </summary>
    Private Function ScanSource() As Boolean

        Dim lngCount As Integer
        Dim lngIndex As Integer
        Dim strDescription As String
        Dim lngSection_L As Long
        Dim rsTemp As ADODB.Recordset
        Dim success As Boolean
        Dim strSQL As String
        On Error GoTo ErrLabel

        strDescription = ""
        ' A new collection replaces any companies found by an earlier scan.
        mcolCompanys = New clsCompanys       ' clear the collection

        rsTemp = New ADODB.Recordset

        ' Only the first company row is read, to find a starting section before the full company
        ' selection is made.
        success = gobjQTACBLSource.TorteTecSelectRecordset("select top 1 lngfksection from tblcompany", rsTemp, 1)

        If success Then
            If Not (rsTemp.BOF And rsTemp.EOF) Then
                mlngSection = rsTemp.Fields("lngFKSection").Value
            End If

        End If
        ' The recordset is closed only if it is open, so a failed select does not raise a second
        ' error here.
        If (rsTemp.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsTemp.Close()

        ' A negative section is clamped to 0 before it is used to select companies.
        If mlngSection < 0 Then mlngSection = 0

        SelectSourceCompanies(mcolCompanys, mlngSection, True)
        ' select ALL companies for the section
        lngCount = mcolCompanys.Count

        ' The collection is 1-based, and the first company's section replaces the one read from
        ' the database. If the collection is empty, the section read from the database is kept.
        If lngCount > 0 Then
            With mcolCompanys(1)
                lngSection_L = .FKSection
            End With
        Else
            lngSection_L = mlngSection
        End If
        mlngSection = lngSection_L

        PopulateSections(lngSection_L)


        ' The section frame is shown only with more than two combo entries; with two or fewer it
        ' stays hidden and the section read above is used.
        If cboSection.Items.Count > 2 Then
            fraSection.Visible = True
            cboSection.SelectedIndex = GetListIndexFromItemDataCbo(cboSection, mlngSection)
            SetSectionDescription(mlngSection, strDescription)
            txtDescription.Text = strDescription
        Else
            fraSection.Visible = False
        End If

        ' perform initial population of the company BOX
        PopulateCompanyListBox(lstCompanies, mcolCompanys, True, mlngSection)

        ' The Continue button on the company step is only enabled when there is at least one
        ' company to migrate.
        If lstCompanies.Items.Count = 0 Then
            _cmdContinue_2.Enabled = False
        Else
            _cmdContinue_2.Enabled = True
        End If

        lblCompanyTotalQty.Text = lstCompanies.SelectedItems.Count & " "
        If lstCompanies.Items.Count > 0 Then
            ScanSource = True
        Else
            ScanSource = False
        End If

        Exit Function
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.ScanSource"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Runs the migration with a wait cursor, then gives two summaries: one with the selected and
    ''' migrated company counts, and one with the tax-code choice and whether a comments file was
    ''' written.
    ''' </summary>
    Private Sub MigrateData()

        On Error GoTo ErrLabel

        Dim blnCancelled As Boolean
        Dim mousePointer_ As System.Windows.Forms.Cursor
        Dim i_intCompanySelectionCount As Integer
        Dim i_intCompanyCount As Integer
        Dim i_strSelectionAgg As String
        Dim i_strMigratedAgg As String

        ' The previous cursor is saved so it can be restored both after migration and in the error
        ' path before the error is re-raised.
        mousePointer_ = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        WriteToFile("Start Migration", True, "")

        gobjGlobalData.EmployeeCount = 0

        Dim d1 As Single
        Dim blnSuccess As Boolean
        d1 = Microsoft.VisualBasic.DateAndTime.Timer
        blnSuccess = MigrateTorteTec2Data(blnCancelled)

        ' The View button is enabled only when the migration recorded at least one problem,
        ' because that is when the comments file has content.
        If gobjGlobalData.ProblemCount > 0 Then
            Me.cmdView.Enabled = True
        End If


        System.Windows.Forms.Cursor.Current = mousePointer_


        Dim msg As String
        Dim msg2 As String

        msg = "Year End Migration into the " & gobjGlobalData.TargetFiles & " database "

        If blnCancelled = False Then
            msg = msg & "has now been completed." & vbNewLine & vbNewLine
        Else
            msg = msg & "was cancelled." & vbNewLine & vbNewLine
        End If

        i_intCompanySelectionCount = gobjGlobalData.SelectionCount

        i_intCompanyCount = gobjGlobalData.CompanyCount

        ' Counts are worded as singular or plural. For example, a selection of 1 gives "1 Company
        ' was selected", while 0 or 3 use "Companies were selected"; a migrated count of 0 gets
        ' its own wording.
        Select Case i_intCompanySelectionCount
        Case 1
            i_strSelectionAgg = "1 Company was selected for this migration;"
        Case Else
            i_strSelectionAgg = i_intCompanySelectionCount & " Companies were selected for this migration;"
        End Select

        Select Case i_intCompanyCount
        Case 0
            i_strMigratedAgg = "No Companies were migrated in this session."
        Case 1
            i_strMigratedAgg = "1 Company was migrated in this session."
        Case Else
            i_strMigratedAgg = i_intCompanyCount & " Companies were migrated in this session."
        End Select

        msg += "*  " & i_strSelectionAgg & vbNewLine & "*  " & i_strMigratedAgg

        MsgBox(msg, MsgBoxStyle.Information, gobjGlobalData.ApplicationTitle)

        msg2 = "Migration of the selected Companies to the " & gobjGlobalData.TargetFiles & " database is now complete." & vbNewLine & vbNewLine

        If gobjGlobalData.UpliftTaxCodes Then
            msg2 += "Tax Codes were uplifted automatically." & vbNewLine & vbNewLine
        Else
            msg2 += "Tax Codes were not uplifted." & vbNewLine & vbNewLine
        End If

        If gobjGlobalData.ProblemCount > 0 Then

            msg2 += "A Comments File has been generated - click the [ View ] button to view this file, which will state the reason for each Year-End Migration comment."

        Else
            msg2 += "No Year-End Migration comments were made."
        End If

        MsgBox(msg2, MsgBoxStyle.Information, gobjGlobalData.ApplicationTitle)

        Exit Sub
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.MigrateData"
        System.Windows.Forms.Cursor.Current = mousePointer_
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Opens the target connection only when the source connection opened, so a False result means
    ''' that at least one of them failed.
    ''' </summary>
    Private Function OpenConnections() As Boolean

        On Error GoTo ErrLabel

        OpenConnections = OpenSourceConnection()

        If OpenConnections Then OpenConnections = OpenTargetConnection()


        Exit Function
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.OpenConnections"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Closes the source connection first and then the target connection; an error from either is
    ''' re-raised with this routine as its source.
    ''' </summary>
    Private Function CloseConnections() As Boolean

        On Error GoTo ErrLabel

        CloseSourceConnection()
        CloseTargetConnection()

        Exit Function
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.CloseConnections"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function


    ''' <summary>
    ''' Migrates global data in a fixed order and then the companies. Source lookup and reference
    ''' records are read into collections or gobjGlobalData first, and then the matching Process
    ''' routines write them to the target. The result is the company processing result, and a failed
    ''' bureau contact insert can turn it False.
    ''' </summary>
    Private Function MigrateTorteTec2Data(ByRef rblnCancelled As Boolean) As Boolean

        Dim intEmployeeCount As Integer
        Dim colDefaultCompanyScheduleControls As Collection
        Dim colCompanyScheduleControls As Collection
        Dim colScheduleControls As Collection
        Dim clsContacts_L As clsContacts
        Dim clsPrinters_L As New clsPrinters
        Dim clsReports_L As New clsReports
        Dim clsUsers_L As New clsUsers
        Dim clsVariants_L As New clsVariants
        Dim blnFound As Boolean = False
        ' New 2010 members
        Dim clsPrinters_L2010 As New CYRITO.clsPrinters
        Dim clsUsers_L2010 As CYRITO.clsUsers
        Dim clsVariants_L2010 As New CYRITO.clsVariants
        Dim blnSP1 As Boolean = False ' changed from Office Button for 2012 compliance
        Dim colAccountDBSource As Collection
        Dim clsUsersSource_L As clsUsers
        Dim clsUsersTarget_L As CYRITO.clsUsers
        Dim tblEmailMessageSource As DORVAVO.Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable
        Dim tblDatabaseEmailMessageSource As DORVAVO.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable

        Dim strReg As String = ""


        Dim clsMetaData As New BRASAVEL.clsMetaData
        Dim tblTemp As New DataTable
        Dim strTable As String = ""
        Dim strControl As String = ""
        Dim strUserID As String = ""
        Dim blnSuccess As Boolean = True

        tblEmailMessageSource = New DORVAVO.Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable
        tblDatabaseEmailMessageSource = New DORVAVO.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable

        On Error GoTo ErrLabel

        ' Counting employees first gives the progress bar its maximum before any company is
        ' processed.
        EnumerateEmployees(mcolCompanys, intEmployeeCount)

        ' Dec 2010 - After calling EnumerateEmployees, the Employee Selection Qty is now displayed

        lblEmployeeSelectionQty.Text = intEmployeeCount & " "

        ' set the progress bar to reflect the employee selection total
        If intEmployeeCount > 0 Then
            ' The bar is set up only when there are employees; with none it keeps its previous
            ' range and stays as it was.
            With Me.prgMigration
                .Minimum = 0
                .Maximum = intEmployeeCount
                .Value = 0
                .Visible = True
            End With
        End If

        ' The source reads below fill the collections that the matching Process calls further down
        ' use, so each Select call has to run before its Process counterpart.
        ProcessAudit()

        SelectSourceLookupRecords()

        SelectSourceVariantRecords(clsVariants_L)

        SelectSourcePrinterRecords(clsPrinters_L)

        SelectSourceReportRecords(clsReports_L)

        SelectSourceUserRecords(clsUsers_L)

        SelectSourceBeneficiaryRecords(gobjGlobalData.SourceBeneficiarys)

        SelectSourceBeneficiaryTypeRecords(gobjGlobalData.SourceBeneficiaryTypes)

        SelectSourcePensionExportGroup(gobjGlobalData.SourcePensionExportGroups)

        SelectSourcePensionExportField(gobjGlobalData.SourcePensionExportFields)

        SelectSourcePensionExport(gobjGlobalData.SourcePensionExports)

        SelectSourcePensionExportDetail(gobjGlobalData.SourcePensionExportDetails)

        If blnSuccess = True Then
            SelectSourceLUActivityTypeRecords(gobjGlobalData.SourceLUActivityTypes)
        End If
        SelectSourceLUActivityGroupRecords(gobjGlobalData.SourceLUActivityGroups)

        ProcessLUTitles()

        ProcessLUVPDBNames()

        SelectTargetVariantRecords(clsVariants_L2010)

        Dim strTaxyear As String
        Dim lngTaxYear As Integer

        ' The target tax-year record for the string built here gives the key used to select the
        ' target company months and weeks.
        strTaxyear = MakeTaxYearString(2018)

        Call IdentifyLUTaxYearRecord(strTaxyear, lngTaxYear)

        SelectTargetCompanyMonths(lngTaxYear)

        SelectTargetCompanyWeeks(lngTaxYear)

        ' strReg is shared between registration and configuration processing, and blnSP1 is shared
        ' between configuration, user processing and company processing, so these calls keep this
        ' order.
        ProcessRegistration(strReg)

        ProcessConfiguration(clsVariants_L, clsVariants_L2010, strReg, blnSP1)

        ProcessErrorLog()

        ' blnFound is passed to printer processing and later to the user report printer step.
        ProcessPrinters(clsPrinters_L2010, blnFound)

        ProcessPrinterReports(clsPrinters_L, clsPrinters_L2010, clsReports_L)

        ProcessLUActivityTypeRecords(gobjGlobalData.SourceLUActivityTypes)

        ProcessLUActivityGroupRecords(gobjGlobalData.SourceLUActivityGroups)

        ProcessUsers(clsUsers_L, blnSP1)

        ProcessTeam()

        ProcessUserTeam()

        ProcessSectionActivitysBySection()

        ProcessUserCompetencyByUser()

        ProcessPlannedResource()

        ProcessResourceSchedule()

        ProcessBureau()

        ' Process the Email Message records

        ' Global Email Message Style

        SelectSourceEmailMessageRecords(tblEmailMessageSource)

        ProcessEmailMessage(tblEmailMessageSource)

        ' DataBase Email Message Style

        SelectSourceDatabaseEmailMessageRecords(tblDatabaseEmailMessageSource)

        ProcessDatabaseEmailMessage(tblDatabaseEmailMessageSource)

        ProcessRole()


        ' Process all Bureau Account records.

        If clsMetaData.GetTable(tblTemp, "tblAccountDB") Then

            ' Bureau account records are processed only when the metadata lookup finds a
            ' tblAccountDB table.
            ProcessAccountDB()

        End If

        ProcessUserReportPrinter(clsPrinters_L, clsPrinters_L2010, clsReports_L, blnFound)

        SelectSourceRole()

        ProcessBeneficiaryTypeRecords(gobjGlobalData.SourceBeneficiaryTypes)
        ProcessBeneficiaryRecords(gobjGlobalData.SourceBeneficiarys)
        ProcessPensionExportGroup(gobjGlobalData.SourcePensionExportGroups)
        ProcessPensionExportField(gobjGlobalData.SourcePensionExportFields)
        ProcessPensionExport(gobjGlobalData.SourcePensionExports)
        ProcessPensionExportDetail(gobjGlobalData.SourcePensionExportDetails)
        ' finally process the companies

        Dim strPayFrequency As String = ""
        ' Ticking "all pay frequencies" overrides the option buttons; if nothing is ticked or
        ' chosen, an empty string is passed on.
        If chkAllPayFrequencys.Checked = True Then
            strPayFrequency = "All"
        ElseIf optPayFrequency_1.Checked Then

            strPayFrequency = "Weekly"

        ElseIf optPayFrequency_2.Checked Then

            strPayFrequency = "2-weekly"

        ElseIf optPayFrequency_3.Checked Then

            strPayFrequency = "4-weekly"

        ElseIf optPayFrequency_4.Checked Then

            strPayFrequency = "Monthly"

        End If
        ' The parentheses around mcolCompanys pass a copy of the reference, so ProcessCompanies
        ' cannot replace this field, though it can still change the collection's contents. Its
        ' result becomes the return value, and a failed bureau contact insert below makes it False.
        MigrateTorteTec2Data = ProcessCompanies((mcolCompanys), rblnCancelled, strPayFrequency, blnSP1)

        ' Registration processing runs after the companies are done.
        ProcessFBIRegistration()

        Dim strSql_L As String
        Dim rsTemp As ADODB.Recordset = New ADODB.Recordset
        Dim intContact As Long
        strSql_L = "select * from tblContact where blnBureau = 1"
        ' A bureau contact is copied from the source only when selecting one from the target does
        ' not succeed.
        If Not gobjQTACBLTarget.TorteTecSelectRecordset(strSql_L, rsTemp, 1) Then
            If (rsTemp.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsTemp.Close()
            rsTemp = New ADODB.Recordset
            If gobjQTACBLSource.TorteTecSelectRecordset(strSql_L, rsTemp, 1) Then
                If Not (rsTemp.BOF And rsTemp.EOF) Then
                    rsTemp.MoveFirst()
                    ' Only the first bureau contact in the source is used; if there is none, the
                    ' entity select is given contact 0.
                    intContact = rsTemp.Fields("lngPKContact").Value
                End If
                clsContacts_L = New clsContacts
                If gobjQTACBLSource.TorteTecSelectEntity("Contact", intContact, clsContacts_L) Then
                    Dim clsContact As New CYRITO.clsContact
                    CopySourceToTargetContact(clsContacts_L(1), clsContact)
                    ' A failed insert here makes the function's return value False; a successful
                    ' one keeps the result of ProcessCompanies.
                    MigrateTorteTec2Data = MigrateTorteTec2Data And gobjQTACBLTarget.TorteTecInsertEntity("Contact", clsContact, -1)
                End If
            End If
        End If
        If (rsTemp.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsTemp.Close()

        ' The company collection is emptied after migration, so a later ScanSource starts from a
        ' fresh list.
        mcolCompanys = New clsCompanys

        ' The default company and default user management are processed last, after the companies.
        ProcessDefaultCompany()
        ProcessDefaultUserManagement()

        clsUsersSource_L = Nothing
        clsUsersTarget_L = Nothing
        clsVariants_L = Nothing
        clsPrinters_L = Nothing
        clsReports_L = Nothing
        clsUsers_L = Nothing
        clsVariants_L2010 = Nothing
        clsPrinters_L2010 = Nothing
        clsUsers_L2010 = Nothing
        colCompanyScheduleControls = Nothing
        colDefaultCompanyScheduleControls = Nothing
        colScheduleControls = Nothing
        colAccountDBSource = Nothing
        Exit Function
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.MigrateTorteTec2Data"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Copies the migrated company count and the employee count from gobjGlobalData onto the form.
    ''' A ProgressBar raises an error if the value is outside its Minimum to Maximum range, and that
    ''' error is re-raised to the caller.
    ''' </summary>
    Public Sub DisplayProgress()
        On Error GoTo ErrLabel
        With gobjGlobalData
            Me.lblCompanyCount.Text = .CompanyCount & " "
            Me.prgMigration.Value = .EmployeeCount
        End With
        Exit Sub
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.DisplayProgress"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Runs Tidyup when the form closes; if that fails, the error is shown, Tidyup is tried again,
    ''' and the application ends.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error GoTo ErrLabel
        Tidyup()
        Exit Sub
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.Form_Unload"
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub



    ''' <summary>
    ''' Recounts the selected companies after each selection change, but leaves the count alone
    ''' while CompaniesSelected is set.
    ''' </summary>
    Private Sub lstCompanies_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCompanies.SelectedIndexChanged
        On Error GoTo ErrLabel

        If Not gobjGlobalData.CompaniesSelected Then

            gobjGlobalData.SelectionCount = Me.lstCompanies.SelectedItems.Count
            Me.lblCompanySelectionQty.Text = gobjGlobalData.SelectionCount & " "

        Else

            ' ignore - do nothing

        End If
        Exit Sub
ErrLabel:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.lstCompanies_Click"
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub

End Class
