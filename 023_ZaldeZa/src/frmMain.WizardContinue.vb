' Runs the year-end migration wizard behind the form's Continue, Exit, Invert Selection, Migrate
' and Details buttons. Each Continue click moves the shared FrameIndex one frame forward, checks
' that frame's input, and either calls EnableFrames to show the new frame or moves FrameIndex back
' when the check fails. On the way it reads the source payroll.ini, lists the source companies,
' and counts employees not paid up to their last period. The selected company keys and pay
' frequency are passed on to that count. Migrate then opens the connections, runs MigrateData and
' shows the comments file when problems were logged.
Option Strict Off
Option Explicit On

Imports BRASAVEL
Imports Microsoft.VisualBasic.Compatibility
Imports VALRAVAN
Imports System.IO
Imports ADODB
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Code"

    Private Sub cmdContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdContinue.Click
        ' The same handler serves every button in the cmdContinue control array; Index is the
        ' button that raised the click.
        Dim Index As Short = cmdContinue.GetIndex(eventSender)

        Dim lngcount, lngloop As Long
        Dim lngCurrentlngEmployeePK As Long
        Dim strPayFrequency As String = ""
        Dim strCompanyList As String = ""
        Dim strDatabase As String = ""
        Dim rstTorteTec As Recordset
        Dim res As Integer
        Dim strLastYearsPIN, strPIN As String
        Dim strInvalidPIN As String
        Dim strCurrentTaxYearPrefix As String = ""
        Dim strInvalidPINYear As String = ""
        Dim strLastYearFirstPinDigit As String = ""
        Dim strFirstPinDigit As String = ""
        Dim blnValid As Boolean
        Dim strPayFreqMigrate As String = ""

        Dim strSurname As String = ""
        Dim strCompanyName As String = ""
        Dim strClientNumber As String = ""

        ' Any run-time error in this handler jumps to ErrorTrap, which reports the error and ends
        ' the application.
        On Error GoTo ErrorTrap

        'Check source payroll.ini file still exists
        If CInt(FrameIndex) + 1 = modEnums.QFrameIndex.QFrameSourceFolder Then
            ' Runs only when the next frame would be the source-folder frame, so the wizard cannot
            ' move on while payroll.ini is absent from the typed folder.
            Dim CheckIniFile As String = txtSourceFolder.Text & "\payroll.ini"
            If Not File.Exists(CheckIniFile) Then
                DisplayWarningMessage(gobjGlobalData.SourceINIFolder & "payroll.ini is missing. Please restore this file or select another folder.")
                Exit Sub
            End If
        End If
        ' The company-list frame has two extra sub-steps held in FrameIndexNew. The first click
        ' sets EmploymentAllowance and the second sets PensionUplift, and both return without
        ' advancing FrameIndex. Only the third click, with FrameIndexNew already PensionUplift,
        ' reaches the advance below into the tax-code uplift frame.
        If CInt(FrameIndex) + 1 = modEnums.QFrameIndex.QFrameTaxCodeUplift And FrameIndexNew = modEnums.FrameIndexNew.None Then
            FrameIndexNew = modEnums.FrameIndexNew.EmploymentAllowance
            EnableFrames()
            Exit Sub
        ElseIf CInt(FrameIndex) + 1 = modEnums.QFrameIndex.QFrameTaxCodeUplift And FrameIndexNew = modEnums.FrameIndexNew.EmploymentAllowance Then
            FrameIndexNew = modEnums.FrameIndexNew.PensionUplift
            EnableFrames()
            Exit Sub
        End If

        ' Defaults to success, so frames with no checks always advance; any case that sets this
        ' False makes the step below undo the advance.
        blnValid = True

        ' FrameIndex is moved forward before the Select, so each Case handles the frame being
        ' entered rather than the one being left.
        FrameIndex = CType(CInt(FrameIndex) + 1, modEnums.QFrameIndex)

        Select Case FrameIndex
            Case modEnums.QFrameIndex.QFrameWarning
                gobjGlobalData.CompaniesSelected = False

            Case modEnums.QFrameIndex.QFrameSourceFolder
                gobjGlobalData.CompaniesSelected = False

                lblLastYearsData1.Text = "If you run a running a standalone system and did not change any of the default settings during the installation, you do not need to alter this path."
                lblLastYearsData2.Text = "If during the installation you installed the application anywhere other than the default location, you need to browse and select the folder where the Payroll.ini is held, normally this in the 'Datafiles' folder inside the installation location."

            Case modEnums.QFrameIndex.QFrameListCompanies
                gobjGlobalData.CompaniesSelected = False

                ' Trace message boxes appear only when the folder c:\MIGRATE_MSG exists on the
                ' machine.
                If Directory.Exists("c:\MIGRATE_MSG") Then
                    MsgBox("In - Case modEnums.QFrameIndex.QFrameListCompanies")
                End If

                Dim strDataSource As String = ""
                Dim strConnectString As String = ""
                Dim clsConfigurations As New CYRITO.clsConfigurations
                ' Loads the configuration rows so that the chosen source folder can be stored as
                ' the migration path in the first row.
                blnValid = gobjQTACBLTarget.TorteTecSelectEntities("Configuration", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgAllFields, clsConfigurations, Nothing, 0)
                gobjGlobalData.SourceINIFolder = txtSourceFolder.Text
                ' Ensures a trailing backslash so that "payroll.ini" can be appended directly
                ' below. An empty folder text makes Substring raise, which lands in ErrorTrap and
                ' ends the application.
                If gobjGlobalData.SourceINIFolder.Substring(gobjGlobalData.SourceINIFolder.Length - 1, 1) <> "\" Then
                    gobjGlobalData.SourceINIFolder = gobjGlobalData.SourceINIFolder & "\"
                End If
                gobjGlobalData.SourceFolder = gobjGlobalData.SourceINIFolder
                clsConfigurations(1).MigrationPath = gobjGlobalData.SourceFolder

                UpdateConfigurationRecord(clsConfigurations(1))
                ' The data source and connect string are both read from the source payroll.ini and
                ' kept in gobjGlobalData for the later source connection calls.
                blnValid = GetDataSource(strDataSource, "payroll.ini", gobjGlobalData.SourceINIFolder)
                gobjGlobalData.SourceDataSource = strDataSource
                blnValid = GetConnectString(strConnectString, "payroll.ini", gobjGlobalData.SourceINIFolder)
                gobjGlobalData.SourceConnectionString = strConnectString

                Dim strIniFileDB As String = ""

                ' The database name is stored only when the Database/DatabaseName key could be
                ' read. The check below still runs with an empty name if the read failed.
                If GetINIFileString(gobjGlobalData.SourceINIFolder & "payroll.ini", "Database", "DatabaseName", strIniFileDB) Then
                    gobjGlobalData.SourceDBFile = strIniFileDB
                End If

                CheckPayrolliniDatabaseName(strIniFileDB)

                If Not File.Exists(gobjGlobalData.SourceINIFolder & "\payroll.ini") Then
                    DisplayWarningMessage(gobjGlobalData.SourceINIFolder & "payroll.ini is missing. Please restore this file or select another folder.")

                    ' When payroll.ini is missing, SourceFolder is reset to the default Datafiles
                    ' folder under whichever Program Files location exists, and blnValid False
                    ' keeps the wizard on this frame.
                    If Directory.Exists("C:\Program Files (x86)\TALMEVIK\" & gobjGlobalData.SourceAppName) Then
                        gobjGlobalData.SourceFolder = "C:\Program Files (x86)\TALMEVIK\" & gobjGlobalData.SourceAppName & "\Datafiles\"
                    Else

                        gobjGlobalData.SourceFolder = "C:\Program Files\TALMEVIK\" & gobjGlobalData.SourceAppName & "\Datafiles\"
                    End If

                    blnValid = False
                Else

                    'Condition for 1819 PIN 
                    strLastYearsPIN = ""

                    'check last year PIN starts with the expected digit
                    strPIN = GetLastYearsPIN(strLastYearsPIN)
                    ' The expected first PIN digit is the first character of this literal. A PIN
                    ' whose first character differs stops the application after the message, while
                    ' an empty PIN skips the check.
                    strLastYearFirstPinDigit = "89".Substring(0, 1)
                    If strPIN.Length > 0 Then
                        strFirstPinDigit = strPIN.Substring(0, 1)
                        If strFirstPinDigit <> strLastYearFirstPinDigit Then
                            ' The prefix is AppVariant followed by two-digit slices of two literal
                            ' years, and it names the software in which the user must enter the
                            ' PIN.
                            strCurrentTaxYearPrefix = gobjGlobalData.AppVariant & CStr(2017).Substring(2, 2) & CStr(2018).Substring(2, 2)

                            strInvalidPINYear = CStr(2017) & "-" & CStr(2018)
                            strInvalidPIN = "You need to enter your PIN for tax year " & strInvalidPINYear & " into the " & strCurrentTaxYearPrefix & " software before migrating."
                            ' After this message the End statement terminates the whole
                            ' application, not just this step.
                            modGeneric.DisplayInformationMessage(strInvalidPIN)
                            End
                        End If
                    End If

                    'End of 1819 PIN condition 

                    If Not CompaniesPopulated Then
                        ' The company list is filled only on the first visit. Later visits, such
                        ' as after going Back, only test that the source connection still opens.
                        blnValid = ListCompanies()
                        CompaniesPopulated = True
                    Else
                        If Not OpenSourceConnection() Then
                            blnValid = False
                        Else
                            blnValid = True
                        End If
                        CloseSourceConnection()
                    End If
                End If
                Populated = True

            Case modEnums.QFrameIndex.QFrameTaxCodeUplift
                gobjGlobalData.CompaniesSelected = True
                If Directory.Exists("c:\MIGRATE_MSG") Then
                    MsgBox("In - Case modEnums.QFrameIndex.QFrameTaxCodeUplift")

                End If

                ' With no company chosen, FrameIndex is stepped back here while blnValid stays
                ' True. EnableFrames then redraws the company-list frame, so the user stays on it.
                If lstCompanies.SelectedItems.Count = 0 Then
                    FrameIndex = CInt(FrameIndex) - 1
                    strInvalidPIN = "You must select at least one company."
                    MsgBox(strInvalidPIN, MsgBoxStyle.Exclamation, gobjGlobalData.ApplicationTitle)
                Else

                    OpenSourceConnection()
                    ' Opens the source connection that the employee query below runs on; the
                    ' connection is closed again after the check.
                    If gobjQTACBLSource.TorteTecSelectCompanyCount(True, QTAC1718BLEOY.clsCompany.FieldNames.Company, QTAC1718BLEOY.clsCompany.FieldNames.HRProCoNo_8, False, 1) > 0 Then
                    End If


                    'add selected companys to collection
                    For lngloop = 1 To lstCompanies.Items.Count
                        If lstCompanies.GetSelected(lngloop - 1) = True Then
                            If strCompanyList.Length > 0 Then strCompanyList = strCompanyList & ","
                            strCompanyList = strCompanyList & mcolCompanys.Item(lngloop).PKCompany
                        End If
                    Next lngloop


                    ' Wraps the keys for the SQL IN clause. For example, selecting the first and
                    ' third rows with PKCompany 4 and 9 gives "(4,9)". An empty list never reaches
                    ' here because of the selection check above.
                    strCompanyList = "(" & strCompanyList & ")"

                    If Directory.Exists("c:\MIGRATE_MSG") Then
                        MsgBox("Before - If gobjQTACBLSource.TorteTecSelectEmpoyeesNotOnLastPeriodCount(strCompanyList) > 0 Then")

                    End If

                    ' The pay-frequency word chosen here selects the HAVING filter in
                    ' SelectEmployeesNotOnLastPeriodCount. If no option is checked it stays empty
                    ' and no frequency filter is added.
                    If chkAllPayFrequencys.Checked Then
                        strPayFreqMigrate = "All"

                    ElseIf optPayFrequency_1.Checked Then
                        strPayFreqMigrate = "Weekly"

                    ElseIf optPayFrequency_2.Checked Then
                        strPayFreqMigrate = "2-weekly"

                    ElseIf optPayFrequency_3.Checked Then
                        strPayFreqMigrate = "4-weekly"

                    ElseIf optPayFrequency_4.Checked Then
                        strPayFreqMigrate = "Monthly"
                    End If

                    rstTorteTec = New Recordset
                    ' The function replaces rstTorteTec through its ByRef parameter and leaves it
                    ' positioned at EOF after counting, which is why it is rewound with MoveFirst
                    ' below.
                    lngcount = SelectEmployeesNotOnLastPeriodCount(strCompanyList, rstTorteTec, strPayFreqMigrate)
                    If lngcount > 0 Then
                        'Collect data so user can view if the wish
                        If rstTorteTec.BOF And rstTorteTec.EOF Then
                            'Do nothing, no records to inspect
                        Else
                            'Collect ... NB only the first 5 are shown to avoid a huge message page
                            strDatabase = ""
                            ' Builds a one-line-per-employee summary for the prompt and stops
                            ' after the fifth row. With eight matching employees, only the first
                            ' five are listed.
                            rstTorteTec.MoveFirst()
                            Do While rstTorteTec.EOF = False
                                If IsDBNull(rstTorteTec.Fields("strSurname").Value) = True Then
                                    strSurname = ""
                                Else
                                    strSurname = rstTorteTec.Fields("strSurname").Value
                                End If

                                If IsDBNull(rstTorteTec.Fields("strCompanyName").Value) = True Then
                                    strCompanyName = ""
                                Else
                                    strCompanyName = rstTorteTec.Fields("strCompanyName").Value
                                End If
                                If IsDBNull(rstTorteTec.Fields("strClientNumber").Value) = True Then
                                    strClientNumber = ""
                                Else
                                    strClientNumber = rstTorteTec.Fields("strClientNumber").Value
                                End If

                                If strDatabase = "" Then
                                    ' When ClientCode is set, each line also carries the company's
                                    ' client number.
                                    If gobjGlobalData.ClientCode Then
                                        'DB Change - 08/08/2011 - New fields from Gold
                                        strDatabase = "Employee: " & strSurname & ", Company: " & strCompanyName & ", Client Code: " & strClientNumber
                                    Else

                                        strDatabase = "Employee: " & strSurname & ", Company: " & strCompanyName
                                    End If

                                Else
                                    If gobjGlobalData.ClientCode Then
                                        'DB Change - 08/08/2011 - New fields from Gold
                                        strDatabase = strDatabase & vbNewLine & "Employee: " & strSurname & ", Company: " & strCompanyName & ", Client Code: " & strClientNumber
                                    Else

                                        strDatabase = strDatabase & vbNewLine & "Employee: " & strSurname & ", Company: " & strCompanyName
                                    End If

                                End If
                                lngCurrentlngEmployeePK = lngCurrentlngEmployeePK + 1
                                ' lngCurrentlngEmployeePK only counts rows listed so far; on
                                ' reaching 5 the loop exits before MoveNext.
                                If lngCurrentlngEmployeePK = 5 Then
                                    Exit Do
                                End If
                                rstTorteTec.MoveNext()
                            Loop
                        End If

                        If Directory.Exists("c:\MIGRATE_MSG") Then
                            MsgBox("Before - If gobjQTACBLSource.TorteTecSelectEmpoyeesNotOnLastPeriodCount(strCompanyList) > 0 Then")

                        End If
                        strInvalidPIN = "There are employees in the selection that have not " & vbNewLine & "been processed up to the end of the tax year. These are :-" & vbNewLine & vbNewLine & strDatabase & vbNewLine & vbNewLine & "If you proceed these employees may have their Average Weekly Earnings " & vbNewLine & "incorrectly calculated for Statutory payments in the new tax year." & vbNewLine & vbNewLine & "Do you wish to continue?"
                        res = MsgBox(strInvalidPIN, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gobjGlobalData.ApplicationTitle)
                        ' Answering No ends the application at once; Yes falls through to close
                        ' the recordset and connection.
                        If res = MsgBoxResult.No Then
                            End
                        End If
                    End If

                    ' The recordset is closed only if open, because the query may have failed and
                    ' left it unopened.
                    If rstTorteTec.State = ObjectStateEnum.adStateOpen Then rstTorteTec.Close()
                    CloseSourceConnection()

                    lblMessage.Text = "Note that all  Week1 / Month1 tax code settings will be reset. " & vbNewLine & vbNewLine & "Employees with deferred NI code letters will remain unchanged but will need their NI code letter changed if they have not obtained a deferment  notice for the new year. " & vbNewLine & vbNewLine & "These employees are reported in the migration comments file which can be viewed after the process has completed"

                    If Directory.Exists("c:\MIGRATE_MSG") Then
                        MsgBox("After - If gobjQTACBLSource.TorteTecSelectEmpoyeesNotOnLastPeriodCount(strCompanyList) > 0 Then")
                    End If

                End If

            Case modEnums.QFrameIndex.QFrameTaxCodeUpliftWarnings
                gobjGlobalData.CompaniesSelected = True

                If Directory.Exists("c:\MIGRATE_MSG") Then
                    MsgBox("In - Case modEnums.QFrameIndex.QFrameTaxCodeUpliftWarnings")
                End If

                ' Entering this frame records that tax codes will be uplifted automatically during
                ' migration.
                gobjGlobalData.UpliftTaxCodes = True
                lblUpliftTaxCode.Text = "You have chosen to uplift employees tax codes automatically during the Year End migration"
                lblP9X.Text = "The P9X (" & CStr(2018) & ") instructions will therefore be carried out as follows."
                lblAreYouSure.Visible = False

            Case modEnums.QFrameIndex.QFrameProgress
                gobjGlobalData.CompaniesSelected = True

                If Directory.Exists("c:\MIGRATE_MSG") Then
                    MsgBox("In - modEnums.QFrameIndex.QFrameProgress")
                End If

                ' The comments-file controls stay hidden until a migration logs problems, when
                ' cmdMigrate_Click shows them.
                cmdView.Visible = False
                lblCommentsFile.Visible = False
                lblCommentsTitle.Visible = False
                lblCompanyTotalQty.Text = lstCompanies.SelectedItems.Count & " "
                lblCompanySelectionQty.Text = gobjGlobalData.SelectionCount & " "
        End Select

        ' When a check failed, FrameIndex returns to the frame the user was on and EnableFrames is
        ' not called, so the display stays unchanged.
        If blnValid Then
            EnableFrames()
        Else
            FrameIndex = CType(CInt(FrameIndex) - 1, modEnums.QFrameIndex)
        End If
        Exit Sub

ErrorTrap:
        ' A source equal to the application title is relabelled with this method's name so the
        ' error message says where it came from. The application is then tidied up and ended.
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.cmdContinue_Click"

        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub
    ''' <summary>
    ''' Compares the source database name with the name in this application's own
    ''' Datafiles\payroll.ini after "1819" in the local name is replaced by "1718". For example, a
    ''' local "X1819" requires the source to be exactly "X1718". On a mismatch it shows a message
    ''' and ends the application, and if the local file cannot be read no check is made.
    ''' </summary>
    Private Sub CheckPayrolliniDatabaseName(ByVal strDatabaseName As String)

        Dim strIniDatabase As String = ""
        Dim strIniDatabaseName As String = ""


        Try

            If GetINIFileString(My.Application.Info.DirectoryPath & "\Datafiles\payroll.ini", "Database", "DatabaseName", strIniDatabase) Then
                strIniDatabaseName = strIniDatabase.Replace("1819", "1718") 'set as 1718 just cause that's what we want it to necessarily be
                If strDatabaseName <> strIniDatabaseName Then
                    DisplayInformationMessage("The DatabaseName " & strDatabaseName & " in  " & gobjGlobalData.SourceFolder & "payroll.ini does not match the DatabaseName naming convention of " & strIniDatabase & " in " & My.Application.Info.DirectoryPath & "\Datafiles\payroll.ini")

                    End
                End If
            End If
        Catch ex As Exception
            ' The exception is rethrown to the caller, where the On Error handler in
            ' cmdContinue_Click reports it.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Counts active employees in the given companies, with QPay mode set, whose last pay period is
    ''' short of year end, and returns them in rstTorteTec. vstrCompanyPK must already be a
    ''' bracketed list such as "(4,9)".
    ''' </summary>
    Private Function SelectEmployeesNotOnLastPeriodCount(ByVal vstrCompanyPK As String, ByRef rstTorteTec As Recordset, ByVal vstrPayFreqMigrate As String) As Long

        On Error GoTo ErrorTrap

        Dim strSQL As String
        Dim intCount As Integer

        ' Joins employee, pay, pay frequency, payroll status and company tables. MAX(lngPayWM) is
        ' reported per employee and frequency, while the HAVING tests below use
        ' tblEmployee.lngLastPayWM.
        strSQL = "SELECT     tblEmployee.strSurname, tblEmployee.strForenames, tblEmployee.strStaffNo, tblEmployee.lngPKEmployee, tblLUPayFrequency.strPayFrequency, " & "MAX(tblPay.lngPayWM) AS lngLastPayWM, " & " tblLUPayrollStatus.strPayrollStatus, tblCompany.strCompanyName, " & "tblCompany.strClientNumber " & "FROM         tblEmployee INNER JOIN " & "tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN " & "tblLUPayFrequency ON tblPay.lngFKLUPayFrequency = tblLUPayFrequency.lngPKLUPayFrequency INNER JOIN " & "tblLUPayrollStatus ON tblEmployee.lngFKLUPayrollStatus = tblLUPayrollStatus.lngPKLUPayrollStatus INNER JOIN " & "tblCompany ON tblEmployee.lngFKCompany = tblCompany.lngPKCompany " & "WHERE     (tblLUPayrollStatus.strPayrollStatus = 'Active') AND (tblEmployee.blnQPayMode = 1) AND " & "(tblEmployee.lngFKCompany IN " & vstrCompanyPK & ") " & "GROUP BY tblEmployee.lngFKCompany, tblEmployee.lngPKEmployee, " & "tblLUPayFrequency.strPayFrequency, tblEmployee.lngLastPayWM, " & " tblEmployee.strSurname," & "tblEmployee.strForenames, tblEmployee.strStaffNo, tblLUPayrollStatus.strPayrollStatus, " & "tblEmployee.blnQPayMode, tblCompany.strCompanyName, " & " tblCompany.strClientNumber"
        If vstrPayFreqMigrate = "All" Then
            ' SQL binds AND before OR, so "All" keeps two groups. Monthly, Quarterly, Half-Yearly
            ' or Annual employees are kept with a last period other than 12, and Weekly, 2-weekly
            ' or 4-weekly employees with a last period below 52. A weekly employee last paid in
            ' period 50 is listed, and a monthly one at 12 is not.
            strSQL = strSQL & " HAVING      (tblLUPayFrequency.strPayFrequency = 'Monthly' OR " & "tblLUPayFrequency.strPayFrequency = 'Quarterly' OR " & "tblLUPayFrequency.strPayFrequency = 'Half-Yearly' OR " & "tblLUPayFrequency.strPayFrequency = 'Annual') AND " & "(tblEmployee.lngLastPayWM <> 12) OR " & "(tblLUPayFrequency.strPayFrequency = 'Weekly' OR " & "tblLUPayFrequency.strPayFrequency = '2-weekly' OR " & "tblLUPayFrequency.strPayFrequency = '4-weekly') AND (tblEmployee.lngLastPayWM < 52)"

        ElseIf vstrPayFreqMigrate = "Monthly" Then

            ' "Monthly" also covers Quarterly, Half-Yearly and Annual frequencies, all judged
            ' against period 12.
            strSQL = strSQL & " HAVING      (tblLUPayFrequency.strPayFrequency = 'Monthly' OR " & "tblLUPayFrequency.strPayFrequency = 'Quarterly' OR " & "tblLUPayFrequency.strPayFrequency = 'Half-Yearly' OR " & "tblLUPayFrequency.strPayFrequency = 'Annual') AND " & "(tblEmployee.lngLastPayWM <> 12) "

        ElseIf vstrPayFreqMigrate = "Weekly" Then

            strSQL = strSQL & " HAVING  tblLUPayFrequency.strPayFrequency = 'Weekly' AND tblEmployee.lngLastPayWM < 52"

        ElseIf vstrPayFreqMigrate = "2-weekly" Then

            strSQL = strSQL & " HAVING  tblLUPayFrequency.strPayFrequency = '2-weekly' AND tblEmployee.lngLastPayWM < 52"

        ElseIf vstrPayFreqMigrate = "4-weekly" Then

            strSQL = strSQL & " HAVING  tblLUPayFrequency.strPayFrequency = '4-weekly' AND tblEmployee.lngLastPayWM < 52"

        End If

        intCount = 0
        ' Replaces the caller's recordset object, so the caller must use the returned reference.
        rstTorteTec = New ADODB.Recordset
        ' The count comes from walking every row. A failed query or an empty result returns 0 and
        ' leaves the recordset at EOF.
        If gobjQTACBLSource.TorteTecSelectRecordset(strSQL, rstTorteTec, 1) Then
            If rstTorteTec.BOF And rstTorteTec.EOF Then
            Else
                rstTorteTec.MoveFirst()
                Do While rstTorteTec.EOF = False
                    intCount = intCount + 1
                    rstTorteTec.MoveNext()
                Loop
            End If
        End If

        Return intCount

ErrorTrap:
        ' Relabels a generic source with this function's name and re-raises, so the error reaches
        ' the caller's handler instead of being shown here.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then Err.Source = "frmMain." & "SelectEmployeesNotOnLastPeriodCount"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Private Sub cmdDetails_Click()

        On Error GoTo ErrorTrap

        ' Shows the tax-code uplift details modally; the reference is dropped once the dialog
        ' closes.
        Dim frmTaxCodeUplift As New frmTaxCodeUplift

        With frmTaxCodeUplift
            .ShowDialog()
        End With

        frmTaxCodeUplift = Nothing

        Exit Sub

ErrorTrap:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.cmdDetails_Click"
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub
    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        Dim Index As Short = cmdExit.GetIndex(eventSender)

        On Error GoTo ErrorTrap

        ' Writes the end entry and the log footer before the form closes, so the log is complete
        ' on a normal exit.
        WriteToFile("End Application", True, "")
        WriteLogFileFooter()

        Me.Close()
        Exit Sub

ErrorTrap:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.cmdExit_Click"
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub
    Private Sub cmdInvertSelection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInvertSelection.Click

        On Error GoTo ErrorTrap

        Dim intLoop As Integer

        ' Flips the selected state of every company row, so selected rows become unselected and
        ' the rest become selected.
        For intLoop = 0 To lstCompanies.Items.Count - 1
            lstCompanies.SetSelected(intLoop, Not lstCompanies.GetSelected(intLoop))
        Next intLoop

        ' The count label is refreshed from SelectionCount after the inversion so it matches the
        ' new selection.
        lblCompanySelectionQty.Text = gobjGlobalData.SelectionCount & " "

        Exit Sub

ErrorTrap:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.cmdInvertSelection_Click"
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub
    Private Sub cmdMigrate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMigrate.Click

        On Error GoTo ErrorTrap

        ' Disabled before any work starts, so a second click cannot start another migration while
        ' this one runs.
        cmdMigrate.Enabled = False

        WriteLogFileHeader()
        ' MigrateData runs only when every connection opened; the comments file is shown only when
        ' ProblemCount shows issues were logged.
        If OpenConnections() Then
            MigrateData()
            CloseConnections()
            If gobjGlobalData.ProblemCount > 0 Then
                cmdView.Visible = True
                lblCommentsFile.Visible = True
                lblCommentsTitle.Visible = True
                ViewCommentsFile()
            End If
        End If
        ' Back and Migrate are both left disabled whether or not the connections opened, so the
        ' wizard cannot be stepped back or run again.
        cmdBack(5).Enabled = False
        cmdMigrate.Enabled = False


        Exit Sub

ErrorTrap:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.cmdMigrate_Click"

        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Sub
    ''' <summary>
    ''' Opens the source connection, lets ScanSource fill the company list and closes the connection
    ''' again. The result reflects only whether the connection opened, not whether the scan
    ''' succeeded.
    ''' </summary>
    Private Function ListCompanies() As Boolean

        Dim rstOpen As Boolean
        Dim cursorsave As System.Windows.Forms.Cursor
        Dim strSourceFolder As String = ""

        On Error GoTo ErrorTrap

        rstOpen = True

        ' The wait cursor is set for the scan and the saved cursor is restored afterwards. On the
        ' error path the application ends without restoring it.
        cursorsave = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If OpenSourceConnection() Then
            If ScanSource() Then
                ' The select-all, select-none and invert buttons are enabled only after a
                ' successful scan, so they never act on an unfilled list.
                cmdSelectCompanies(0).Enabled = True
                cmdSelectCompanies(1).Enabled = True
                cmdInvertSelection.Enabled = True
            End If
        Else
            rstOpen = False
        End If
        CloseSourceConnection()

        ListCompanies = rstOpen

        System.Windows.Forms.Cursor.Current = cursorsave
        Exit Function

ErrorTrap:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "frmMain.ListCompanies"
        DisplayErrorMessage(Err)
        Tidyup()
        End
    End Function

#End Region

End Class
