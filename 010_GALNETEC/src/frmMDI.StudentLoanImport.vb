' Imports employee student loan changes from a comma-separated export file and holds the main
' window's menu handlers for year-end and employee reports. ImportSLChanges reads the file line by
' line and checks each block's heading line. It splits every record into up to 15 columns, matches
' the PAYE reference to one or more companies and finds the employee at each by payroll ID or NI
' number. It then either writes anomaly records or saves a student loan start date (SL1) or stop
' date (SL2) with an audit record. A progress form tracks the records read, and after the loop a
' summary message appears, followed by an anomaly report when records were rejected. Each menu
' handler fills a clsReportValues and calls InitReport, or calls RunReportDll with a report id,
' and its On Error handler renames a "GALNETEC" error source to the handler's name before
' DisplayErrorMessage shows it.
Imports CYRITO

Partial Class frmMDI
    Inherits System.Windows.Forms.Form

#Region "Student Loan Functions"
    ''' <summary>
    ''' vstrFilePath is opened as text, lngEmployees sets the progress bar maximum, and vblnSL2 set
    ''' to True lets the heading line omit the PLAN TYPE column. lngUpdated counts employees saved,
    ''' lngRejected counts records with a company, reference or employee error, and lngCount counts
    ''' every record read.
    ''' </summary>
    Private Function ImportSLChanges(ByVal vstrFilePath As String, ByVal lngEmployees As Long, ByVal vblnSL2 As Boolean) As Boolean
        Dim myfile As IO.StreamReader
        Dim strLine As String
        Dim strValue As String = ""
        Dim strName As String = ""
        Dim strPAYERef As String = ""
        Dim strForename As String = ""
        Dim strNINumber As String = ""
        Dim strPayrollId As String = ""
        Dim strFormType As String = ""
        Dim strAdditionalInfo As String = ""
        Dim strTaxRef As String = ""
        Dim strMainCompanyClientRef As String = ""
        Dim colEmployeesforCompanys As New CYRITO.clsEmployeesForCompanys
        Dim objEmployee As New clsEmployee
        ' objCompany is not reset per record, so the company matched for one record is tried first
        ' against the next record's PAYE reference before any search is made.
        Dim objCompany As New clsCompany
        Dim strLeaverText As String = ""
        Dim strStudentLoanError As String = ""
        Dim strSurname As String = ""
        Dim strClientRef As String = ""
        Dim strEmployeeName As String = ""
        Dim strCompanyError As String = ""
        Dim strReferenceError As String = ""
        Dim objTaxDistricts As New clsTaxDistricts
        Dim strTaxDistrict As String = ""
        Dim strLineValues As String = ""
        Dim colCompanys As New CYRITO.clsCompanys
        Dim strCollectorsPKs As String = ""

        Dim strStopDate As String
        Dim intCol As Integer
        Dim intOpCode As Integer
        Dim dtmDateStart As Date
        Dim dtmDateStop As Date
        Dim dtmDate As Date
        Dim dtmOldStartDate As Date
        Dim lngCount As Long
        Dim lngRejected As Long
        Dim lngUpdated As Long
        Dim lngStudentLoanId As Long
        Dim lngEmployeeToUpdate As Long
        Dim lngCollectorPK As Long
        Dim intEmployeeId As Integer
        Dim objProgress As frmProgress
        Dim objReportValues As clsReportValues
        Dim blnError As Boolean
        Dim blnEmployeeError As Boolean
        Dim blnCheckCollectors As Boolean
        Dim blnFirstLine As Boolean
        Dim blnCheckHeadings As Boolean
        Dim blnLeaver As Boolean
        Dim blnResult As Boolean
        Dim colCompanysToCheck As CYRITO.clsCompanys
        Dim colEmployees As CYRITO.clsEmployees
        Dim colLUPayrollStatus As clsLUPayrollStatuss
        Dim dblRepaymentPercentage As Double
        Dim dblRepaymentThreshold As Double
        Dim enmPlanType As GalneRen.Payroll.Enums.StudentLoanPlanType

        Try
            myfile = IO.File.OpenText(vstrFilePath)
            blnFirstLine = True
            colCompanysToCheck = New CYRITO.clsCompanys
            ' Every company is loaded up front, so colCompanysToCheck already holds companies
            ' before the first reference search walks it.
            blnResult = gobjCYRITO.TorteTecSelectEntities("Company", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colCompanysToCheck)

            objProgress = New frmProgress
            With objProgress.prgProgress
                .Minimum = 0
                ' Value is later set to the number of records read, so lngEmployees must be at
                ' least the number of records in the file; a ProgressBar throws when Value goes
                ' above Maximum.
                .Maximum = lngEmployees
                .Value = 0
                .Visible = True
            End With
            objProgress.lblInfo.Text = "Student Loan update"

            objProgress.Show()

            While myfile.EndOfStream = False
                ' The very first line is read here and discarded; the block below then reads the
                ' heading line and the first data line.
                strLine = myfile.ReadLine

                If blnFirstLine Then
                    blnFirstLine = False
                    strLine = myfile.ReadLine
                    ' A file holding only a title and a heading line has no records, so the loop
                    ' ends without reporting a format error.
                    If Not myfile.EndOfStream Then
                        If strLine.IndexOf("Start/Stop date") = -1 Then
                            DisplayValidationMessage("Invalid file format")
                            Exit While
                        Else
                            ' The check is case-insensitive, so a heading containing "Plan Type"
                            ' passes; a heading without it is accepted only when vblnSL2 is True.
                            If UCase(strLine).IndexOf(UCase("PLAN TYPE")) = -1 And vblnSL2 = False Then
                                DisplayValidationMessage("Invalid file format." & vbNewLine & vbNewLine & "Ensure your export files have been created using version 2.4.2 or later of the PAYE Desktop viewer.")
                                Exit While
                            Else
                                strLine = myfile.ReadLine
                            End If
                        End If
                    Else
                        Exit While
                    End If
                End If

                ' Removing the commas shows whether the line is empty apart from separators. Such
                ' a line, like a truly blank one, ends a block and must be followed by another
                ' Start/Stop date heading and then a data line.
                strLineValues = strLine.Replace(",", "")
                If strLine.Length = 0 Then
                    strLine = myfile.ReadLine
                    ' ReadLine returns Nothing at end of file, which ends the import quietly
                    ' rather than as a format error.
                    If strLine Is Nothing Then Exit While
                    If strLine.IndexOf("Start/Stop date") = -1 Then
                        DisplayValidationMessage("Invalid file format")
                        Exit While
                    End If
                    strLine = myfile.ReadLine
                ElseIf strLineValues.Length = 0 Then
                    strLine = myfile.ReadLine
                    If strLine Is Nothing Then Exit While
                    If strLine.IndexOf("Start/Stop date") = -1 Then
                        DisplayValidationMessage("Invalid file format")
                        Exit While
                    End If
                    strLine = myfile.ReadLine
                End If

                ' This is repeated once more so that a blank line straight after a new heading is
                ' also skipped; only a truly blank line is caught here, not a comma-only one.
                If strLine.Length = 0 Then
                    strLine = myfile.ReadLine
                    If strLine Is Nothing Then Exit While
                    If strLine.IndexOf("Start/Stop date") = -1 Then
                        DisplayValidationMessage("Invalid file format")
                        Exit While
                    End If
                    strLine = myfile.ReadLine
                End If
                ' Per-record reset. strSurname, strForename, strName, strPAYERef, strFormType,
                ' dtmDate and strCollectorsPKs are not reset, so they keep the previous record's
                ' values until this record's columns overwrite them. objEmployee is cleared so
                ' that an employee must be found again.
                strEmployeeName = ""
                strCompanyError = ""
                strReferenceError = ""
                objEmployee = Nothing
                strAdditionalInfo = ""
                dblRepaymentPercentage = 0
                dblRepaymentThreshold = 0
                strPayrollId = ""
                strNINumber = ""
                strClientRef = ""
                ' Nothing assigns the enum's zero value, which is what gets saved for SL1 rows
                ' whose column 12 holds no plan type code.
                enmPlanType = Nothing
                intEmployeeId = 0

                Try
                    ' Columns are taken in order from strLine with GetNextStr, which uses "," or
                    ' the quoted "","" delimiter depending on how the remaining text starts. When
                    ' a line runs out of text, the record continues on the next physical line. An
                    ' exception in any column abandons the rest of the record and is reported by
                    ' the Catch below.
                    For intCol = 1 To 15
                        If strLine.Length > 0 Then
                            If strLine = ",""" Then
                                strLine = myfile.ReadLine
                                strValue = GetNextStr(strLine, """,""")
                            ElseIf strLine.Substring(0, 2) = ",," Then
                                strValue = GetNextStr(strLine, ",")
                            ElseIf strLine.StartsWith(",''") Then
                                strValue = GetNextStr(strLine, ",")
                            Else
                                ' Two GetNextStr calls are made and only the second result is kept
                                ' as the column value.
                                strValue = GetNextStr(strLine, """,""")
                                strValue = GetNextStr(strLine, """,""")
                            End If

                        Else
                            ' The record continues on the next physical line; of the three
                            ' GetNextStr calls, only the last result is kept.
                            strLine = myfile.ReadLine

                            strValue = GetNextStr(strLine, """,""")
                            strValue = GetNextStr(strLine, """,""")
                            strValue = GetNextStr(strLine, """,""")

                        End If

                        Select Case intCol
                            Case 1
                                ' 1 January 1800 stands for no date and is kept when the column is
                                ' blank or not a valid date.
                                dtmDateStart = "01/01/1800"
                                If strValue.Length > 0 Then
                                    If IsDate(strValue) Then dtmDateStart = strValue
                                End If
                            Case 2
                                strStopDate = strValue
                            Case 3
                            Case 4
                                'PAYE Reference
                                strPAYERef = strValue
                                objProgress.lblInfo.Text = "Student Loan update " & strPAYERef

                                strCollectorsPKs = ""
                                'Check reference is valid format.
                                If strPAYERef.Length > 0 AndAlso (strPAYERef.Length < 3 OrElse Not IsNumeric(strPAYERef.Substring(0, 3))) Then
                                    blnError = True
                                    strCompanyError = "PAYE reference is in invalid format."
                                End If

                                blnCheckCollectors = False

                                If strValue.Length = 0 Then
                                    blnCheckCollectors = False
                                    blnError = True
                                    strReferenceError = "PAYE reference is blank."
                                Else
                                    ' This is the fast path: the company kept from the previous
                                    ' record is reused when it is open and its district and tax
                                    ' reference form this record's PAYE reference, and then the
                                    ' search below is skipped.
                                    If Not objCompany Is Nothing Then
                                        If Not objCompany.TaxRef Is Nothing And Not objCompany.Closed Then

                                            ' The PAYE reference must equal the district and the
                                            ' upper-cased TaxRef joined by "/". Only the file
                                            ' value and TaxRef are upper-cased, so the stored
                                            ' district must already be upper case. For example,
                                            ' district "123" with TaxRef "ab456" matches
                                            ' "123/AB456" or "123/ab456".
                                            strTaxDistrict = ""
                                            'Get the company tax district.
                                            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", objCompany.FKTaxDistrict, objTaxDistricts) Then strTaxDistrict = objTaxDistricts(1).TaxDistrict

                                            'Check if reference matches and store the PK, also get the parent company name.
                                            If strPAYERef.ToUpper() = strTaxDistrict & "/" & objCompany.TaxRef.ToUpper() Then
                                                blnCheckCollectors = True
                                                ' PKs are gathered as a comma-terminated list such
                                                ' as "12,15,", which column 9 walks to look up the
                                                ' employee.
                                                strCollectorsPKs = strCollectorsPKs & objCompany.PKCompany & ","
                                                strName = objCompany.CompanyName

                                                'Update the label text in the progress form.
                                                objProgress.lblInfo.Text = "Tax Code update " & strFormType & " " & strName
                                            End If
                                        End If
                                    End If

                                    'If the entity has not already been found then check to see if it is the collector for a company.
                                    If Not blnCheckCollectors Then

                                        ' Without a "/", IndexOf returns -1 and Substring(0)
                                        ' passes the whole value; "123/AB456" passes "AB456". The
                                        ' lookup's result is not checked, so the loop walks
                                        ' whatever colCompanysToCheck holds afterwards.
                                        Dim intSlash As Integer = strValue.IndexOf("/")
                                        strTaxDistrict = strValue.Substring(intSlash + 1)
                                        If gobjCYRITO.TorteTecSelectCompanyByTaxRef(strTaxDistrict, colCompanysToCheck) Then
                                        End If

                                        ' Every company whose full reference matches is added as a
                                        ' collector, so companies sharing one reference are all
                                        ' searched for the employee. objCompanyMatch ends as the
                                        ' last match, or Nothing when none matched, and becomes
                                        ' the company tried first for the next record.
                                        Dim objCompanyMatch As clsCompany = Nothing
                                        For Each objCompany In colCompanysToCheck.CollectionObj
                                            strTaxDistrict = ""
                                            'Get the company tax district.
                                            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", objCompany.FKTaxDistrict, objTaxDistricts) Then strTaxDistrict = objTaxDistricts(1).TaxDistrict

                                            'Check if reference matches and store the PK, also get the parent company name.
                                            If strPAYERef.ToUpper() = strTaxDistrict & "/" & objCompany.TaxRef.ToUpper() Then
                                                blnCheckCollectors = True
                                                strName = objCompany.CompanyName

                                                'Update the label text in the progress form.
                                                objProgress.lblInfo.Text = "Tax Code update " & strFormType & " " & strName
                                                strCollectorsPKs = strCollectorsPKs & objCompany.PKCompany & ","
                                                objCompanyMatch = objCompany
                                            End If
                                        Next
                                        objCompany = objCompanyMatch

                                    End If

                                    If Not blnCheckCollectors Then
                                        ' Clearing objCompany stops the next record from trying
                                        ' this failed company first.
                                        objCompany = Nothing
                                        blnError = True
                                        strCompanyError = "Tax District reference " & strPAYERef & " can not be found."
                                    End If
                                End If

                            Case 5
                                strNINumber = strValue
                            Case 6
                                strSurname = strValue
                            Case 7
                                strForename = strValue
                            Case 8
                            Case 9
                                If IsNumeric(strValue) Then
                                    strPayrollId = strValue
                                Else
                                    strPayrollId = strValue
                                End If

                                blnCheckHeadings = False
                                blnLeaver = False

                                ' This runs only when column 4 matched at least one company.
                                ' Otherwise no employee is looked up, because a blank or unmatched
                                ' reference has already set blnError.
                                If blnCheckCollectors Then
                                    colEmployees = New CYRITO.clsEmployees

                                    ' Each pass takes one PK off the list built in column 4 until
                                    ' the list is empty. For each open company, the employee is
                                    ' found by payroll ID first, and by NI number only when that
                                    ' gives no PK above zero.
                                    While strCollectorsPKs.Length <> 0
                                        strClientRef = ""
                                        lngCollectorPK = GetNextStr(strCollectorsPKs, ",")

                                        If gobjCYRITO.TorteTecSelectEntity("Company", lngCollectorPK, colCompanys) Then strClientRef = colCompanys(1).ClientNumber

                                        If Not colCompanys(1).Closed Then
                                            'Does an employee with that unique ID at that company exist.
                                            intEmployeeId = gobjCYRITO.TorteTecReturnEmployeePKFromIRPRNumber(strPayrollId, lngCollectorPK)

                                            If intEmployeeId < 1 Then intEmployeeId = gobjCYRITO.TorteTecReturnEmployeePKFromNINumber(strNINumber, lngCollectorPK)

                                            'If so check they are not a leaver.
                                            If intEmployeeId > 0 Then
                                                ' When more than one collector holds the employee,
                                                ' each later find overwrites objEmployee, so the
                                                ' employee at the last matching company is the one
                                                ' updated.
                                                colEmployees = New CYRITO.clsEmployees
                                                If gobjCYRITO.TorteTecSelectEntity("Employee", intEmployeeId, colEmployees) Then objEmployee = colEmployees(1)
                                                colLUPayrollStatus = New clsLUPayrollStatuss
                                                If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", objEmployee.FKLUPayrollStatus, colLUPayrollStatus) Then
                                                    ' A leaver at any collector flags the record as an
                                                    ' employee error, which rejects it even if another
                                                    ' collector's employee could have been updated.
                                                    If colLUPayrollStatus(1).PayrollStatus = "Leaver" Then
                                                        blnEmployeeError = True
                                                        strLeaverText = "Employee is a leaver."
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End While

                                    ' objEmployee was cleared at the start of the record, so
                                    ' Nothing here means no open collector held a matching payroll
                                    ' ID or NI number.
                                    If objEmployee Is Nothing Then
                                        blnEmployeeError = True
                                        strLeaverText = "Could not identify Employee by Payroll ID or NI Number."
                                    End If

                                End If
                            Case 10
                                ' This is an implicit String to Date conversion; a blank or
                                ' unparsable value throws and the record is rejected through the
                                ' Catch. This date becomes the SL1 start date or the SL2 stop
                                ' date.
                                dtmDate = strValue

                            Case 11
                                blnCheckCollectors = False
                                strName = ""

                                ' The file's name replaces the company name found in column 4,
                                ' both in anomaly text and on the progress label.
                                strName = strValue
                                objProgress.lblInfo.Text = objProgress.lblInfo.Text & " " & strName

                            Case 12
                                ' Column 12 holds either a plan type code or the form type. "1" or
                                ' "01" gives PlanType1, "2" or "02" gives PlanType2, and SL1 or
                                ' SL2 in any case sets the form type. Any other value, such as
                                ' "3", is an employee error.
                                If strValue = "02" Or strValue = "2" Then
                                    enmPlanType = GalneRen.Payroll.Enums.StudentLoanPlanType.PlanType2
                                ElseIf strValue = "01" Or strValue = "1" Then
                                    enmPlanType = GalneRen.Payroll.Enums.StudentLoanPlanType.PlanType1
                                Else
                                    If strValue.ToUpper() = "SL1" Then
                                        strFormType = strValue
                                        objProgress.lblInfo.Text = objProgress.lblInfo.Text & " " & strFormType
                                    ElseIf strValue.ToUpper() = "SL2" Then
                                        strFormType = strValue
                                        objProgress.lblInfo.Text = objProgress.lblInfo.Text & " " & strFormType
                                    Else
                                        blnEmployeeError = True
                                        strLeaverText = "Form type in invalid format."
                                    End If
                                End If
                            Case 13
                                ' Any other value leaves strFormType as column 12 or the previous
                                ' record set it.
                                If strValue.ToUpper() = "SL1" Then
                                    strFormType = strValue
                                    objProgress.lblInfo.Text = objProgress.lblInfo.Text & " " & strFormType
                                ElseIf strValue.ToUpper() = "SL2" Then
                                    strFormType = strValue
                                    objProgress.lblInfo.Text = objProgress.lblInfo.Text & " " & strFormType
                                End If
                            Case 14
                            Case 15

                        End Select

                        ' The pending message is written once and then cleared so that later
                        ' columns do not repeat it; blnEmployeeError stays set, so the record is
                        ' rejected after the loop.
                        If blnEmployeeError Then
                            If strLeaverText.Length <> 0 Then
                                blnResult = InsertReportPayAnomalyRecord(strSurname, strPayrollId, "PDV:" & strName & " " & strPAYERef & " " & strNINumber & " " & strLeaverText, strName, strClientRef, strClientRef & " " & strName & " " & strPAYERef)
                                strLeaverText = ""
                            End If
                        End If

                    Next

                Catch ex As Exception
                    ' This is reached when a column throws, for example on an invalid column 10
                    ' date. intCol names the failing column, and the remaining columns are not
                    ' read.
                    blnResult = InsertReportPayAnomalyRecord(strSurname, strPayrollId, "PDV:" & strNINumber & " Column " & intCol & " " & strValue & " is in an invalid format.", strName, strClientRef, strClientRef & " " & strName & " " & strPAYERef)
                    blnEmployeeError = True
                End Try

                ' Company and reference errors take precedence. The company error is written
                ' first, then at most one further message in the order shown, and the record is
                ' counted as rejected. A blank reference writes only the reference error, because
                ' the format check skips blank values.
                If blnError Then
                    If Not objCompany Is Nothing Then strClientRef = objCompany.ClientNumber

                    If strCompanyError.Length > 0 Then
                        blnResult = InsertReportPayAnomalyRecord(strSurname, strPayrollId, "PDV:" & strNINumber & " " & strCompanyError, strName, strClientRef, strClientRef & " " & strName & " " & strCompanyError)
                    End If

                    If strStudentLoanError.Length > 0 Then
                        blnResult = InsertReportPayAnomalyRecord(strSurname, strPayrollId, "PDV:" & strNINumber & " " & strStudentLoanError, strName, strClientRef, strClientRef & " " & strName & " " & strPAYERef)
                    ElseIf strLeaverText.Length > 0 Then
                        blnResult = InsertReportPayAnomalyRecord(strSurname, strPayrollId, "PDV:" & strNINumber & " " & strLeaverText, strName, strClientRef, strClientRef & " " & strName & " " & strPAYERef)
                    ElseIf strEmployeeName.Length > 0 Then
                        blnResult = InsertReportPayAnomalyRecord(strSurname, strPayrollId, "PDV:" & strNINumber & " " & strEmployeeName, strName, strClientRef, strName & " " & strClientRef & " " & strPAYERef)
                    ElseIf strReferenceError.Length > 0 Then
                        blnResult = InsertReportPayAnomalyRecord(strSurname, strPayrollId, "PDV:" & strNINumber & " " & strReferenceError, strName, strClientRef, strClientRef & " " & strName & " " & strPAYERef)
                    End If

                    lngRejected = lngRejected + 1
                ElseIf blnEmployeeError Then
                    ' Employee errors were already written as anomalies while the columns were
                    ' read, so here they are only counted.
                    lngRejected = lngRejected + 1
                ElseIf strFormType.ToUpper = "SL1" Then
                    ' SL1: the 1800 marker means no usable date, so nothing is saved. An existing
                    ' start date is kept and only a start date still at the marker is replaced,
                    ' while StudentLoan and the plan type are always set.
                    If dtmDate <> CDate("01/01/1800") Then
                        objEmployee.StudentLoan = True
                        dtmOldStartDate = objEmployee.StudentLoanStartDate
                        If objEmployee.StudentLoanStartDate = CDate("01/01/1800") Then objEmployee.StudentLoanStartDate = dtmDate
                        objEmployee.enmStudentLoanPlanType = enmPlanType
                        ' The record is counted as updated and audited only when the save
                        ' succeeds; the audit holds the previous start date and the file date.
                        If gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee) Then
                            lngUpdated = lngUpdated + 1
                            blnResult = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "PDV:Student Loan start date added from PDV", CStr(dtmOldStartDate), CStr(dtmDate), gobjGlobalData.CurrentUser.UserName, False)
                        End If
                    End If
                ElseIf strFormType.ToUpper = "SL2" Then
                    If dtmDate <> CDate("01/01/1800") Then
                        ' A stop date is stored only for an employee already on a student loan.
                        ' Otherwise an anomaly is written but the record is not counted in
                        ' lngRejected, so such a record alone does not bring up the report.
                        If objEmployee.StudentLoan Then
                            Dim strOldStopDate As String = CStr(objEmployee.SLoanStopDate)
                            objEmployee.SLoanStopDate = dtmDate
                            If gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee) Then
                                lngUpdated = lngUpdated + 1
                                blnResult = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "PDV:Student Loan stop date added", strOldStopDate, CStr(dtmDate), gobjGlobalData.CurrentUser.UserName, False)
                            End If
                        Else
                            blnResult = InsertReportPayAnomalyRecord(strSurname, strPayrollId, "PDV:" & strNINumber & " No Student Loan is set up.", strName, strClientRef, strClientRef & " " & strName & " " & strPAYERef)
                        End If
                    End If
                End If

                ' A record without an SL1 or SL2 form type and without errors falls through every
                ' branch and is neither saved nor rejected. The error flags are cleared here, not
                ' at the start of a record, so the next record starts clean.
                blnEmployeeError = False
                blnError = False
                lngCount = lngCount + 1

                objProgress.prgProgress.Value = lngCount
                ' DoEvents lets the progress form repaint during the import, and it also processes
                ' any other pending window messages before the next record.
                Application.DoEvents()
            End While

            ' Every Exit While, including the ones for format errors, lands here, so the summary
            ' reports the counts reached so far.
            myfile.Close()
            myfile.Dispose()
            myfile = Nothing

            DisplayInformationMessage(lngUpdated & " Employees Updated. " & lngRejected & " Employees with invalid data.")

            ' Report 50 is opened with the EmployeeUpdate and PDV flags only when at least one
            ' record was rejected.
            If lngRejected > 0 Then
                objReportValues = New clsReportValues
                objReportValues.EmployeeUpdate = True
                objReportValues.PDV = True
                objReportValues.ReportId = 50

                InitReport(objReportValues)
                objReportValues = Nothing
            End If

            objProgress.Dispose()
            objProgress = Nothing

        Catch ex As Exception
            ' The reader and the progress form are released before the exception is rethrown to
            ' the caller with its original stack trace.
            If Not myfile Is Nothing Then myfile.Close()
            If Not objProgress Is Nothing Then objProgress.Dispose()
            Throw
        End Try
    End Function
#End Region

    Private Sub ElectronicP60ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ElectronicP60ToolStripMenuItem.Click
        On Error GoTo err_ElectronicP60ToolStripMenuItem_Click

        ' The False argument reaches RunReportDll as the third argument for report 172.
        ElectronicP60(False)

        Exit Sub

err_ElectronicP60ToolStripMenuItem_Click:
        With Err()
            ' Only errors whose Source is "GALNETEC", in any letter case, are relabelled with this
            ' method's name; errors from other sources keep their own.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.ElectronicP60"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub P60HandsealToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P60HandsealToolStripMenuItem.Click
        Dim objTreeView As New TreeView
        Dim objReportValues As clsReportValues
        Dim strNodeName As String
        On Error GoTo err_mnuReportsYearendP60HandSeal_Click

        ' The scope comes from the node selected in the company tree on the open frmMain. If the
        ' form, a control or a selected node is missing, the lookup throws and the handler below
        ' reports it.
        objTreeView = Application.OpenForms.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strNodeName = objTreeView.SelectedNode.Name

        objReportValues = New clsReportValues

        ' Checking the length first keeps Substring(0, 5) from throwing for short names; a "Level"
        ' node adds the values set by PopDeptDivLocForRptVal.
        If strNodeName.Length > 4 Then
            If strNodeName.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If
        ' An "Emp" node narrows the report to the current employee, and any other node to the
        ' current company. A node name shorter than three characters makes Substring throw, and
        ' the error goes to the handler.
        If strNodeName.Substring(0, 3) = "Emp" Then
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        Else
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        End If

        objReportValues.ReportId = 161

        InitReport(objReportValues)

        objReportValues = Nothing

        Exit Sub

err_mnuReportsYearendP60HandSeal_Click:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsYearendP60HandSeal_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub ElectronicP60ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ElectronicP60ToolStripMenuItem1.Click
        ' Unlike the other menu item for this report, it has no error handler of its own and
        ' relies on the one in ElectronicP60.
        ElectronicP60(False)
    End Sub

    Private Sub ElectronicP60(ByVal vblnGlobalReport As Boolean)
        Dim dstReports As New DataSet
        On Error GoTo err_ElectronicP60

        ' vblnGlobalReport is passed straight to RunReportDll together with report 172 and an
        ' empty DataSet.
        RunReportDll(172, dstReports, vblnGlobalReport)

        Exit Sub

err_ElectronicP60:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.ElectronicP60"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub mnuAdminInstallSQLServerReportViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo err_mnuAdminInstallSQLServerReportViewer_Click

        InstallSQLServerReportViewer()

        Exit Sub

err_mnuAdminInstallSQLServerReportViewer_Click:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAdminInstallSQLServerReportViewer_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub P45PlainPaperToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P45PlainPaperToolStripMenuItem1.Click
        Dim dstReports As New DataSet
        On Error GoTo err_mnuReportsEmployeeP45_Click

        ' Report 163 is run with the third argument True, whereas the electronic P60 menu items
        ' pass False.
        RunReportDll(163, dstReports, True)

        Exit Sub

err_mnuReportsEmployeeP45_Click:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeeP45_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub EmployeeEfilingDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmployeeEfilingDetailsToolStripMenuItem.Click
        Dim dstReports As New DataSet
        On Error GoTo err_EmployerCopyOfEOYDetailsFiledOnlineToolStripMenuItem_Click

        RunReportDll(174, dstReports)

        Exit Sub

err_EmployerCopyOfEOYDetailsFiledOnlineToolStripMenuItem_Click:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.EmployerCopyOfEOYDetailsFiledOnlineToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub PDVChangesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PDVChangesToolStripMenuItem1.Click
        Dim objReportValues As clsReportValues

        On Error GoTo err_PDVChanges

        ' Only the report id is set, so no company or employee is passed to InitReport.
        objReportValues = New clsReportValues
        With objReportValues
            .ReportId = 173
        End With

        InitReport(objReportValues)

        objReportValues = Nothing

        Exit Sub

err_PDVChanges:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.PDVChanges"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub P35SummaryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P35SummaryToolStripMenuItem.Click
        Dim objReportValues As clsReportValues
        On Error GoTo err_mnuReportsYearendP35Summary_Click

        objReportValues = New clsReportValues
        objReportValues = New clsReportValues
        ' Report 78 is opened as a global report for the current company.
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = 78
        objReportValues.GlobalReport = True
        InitReport(objReportValues)
        objReportValues = Nothing

        Exit Sub

err_mnuReportsYearendP35Summary_Click:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsYearendP35Summary_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub
End Class
