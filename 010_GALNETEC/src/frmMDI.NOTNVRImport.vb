' Imports a delimited NOT/NVR update file, matching each row to a company by PAYE reference and
' then to an employee by IRPR or NI number. Each matched row either changes the employee's NI
' number (NOT) or sets the NVR status to A (NVR), with an audit record written for every
' successful update. Rows that fail a check are written as pay-anomaly records and counted as
' invalid instead. The company found for one row is kept in objCompany and tried first for the
' next row. A progress form is updated as rows are read, and a summary message plus, when needed,
' an anomaly report follow at the end.
Imports System.IO
Imports CYRITO

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' lngEmployees sets the progress bar maximum, so it must be at least the number of data rows
    ''' in the file; otherwise setting the bar's Value raises an error. The return value is never
    ''' assigned, so a normal run returns False.
    ''' </summary>
    Private Function ImportNOTNVR(ByVal vstrFilePath As String, ByVal lngEmployees As Long) As Boolean

        Dim strFileLine As String
        ' Set by any failed check in a row and cleared at the end of each row; it sends the row to
        ' the anomaly branch instead of the update branch.
        Dim booError As Boolean
        ' Raised for a leaver or an unknown form type; it is cleared with booError at the end of
        ' each row.
        Dim booIsLeaver As Boolean
        ' Set only by field 3 when a company matches the PAYE reference, and read by field 8 to
        ' decide whether an employee search is made.
        Dim booFound As Boolean
        Dim lngRecords As Long ' used for updating the progress bar
        Dim lngInvalidData As Long
        Dim lngUpdateCount As Long
        Dim booIsInArrears As Boolean
        Dim booProcessFile As Boolean
        Dim booEmployeeFound As Boolean
        Dim booEmployeeChecked As Boolean
        Dim booDoNothing As Boolean
        ' First holds every company, then is passed again to the tax-reference search in field 3.
        Dim colCompanys As clsCompanys
        Dim colEmployees As clsEmployees
        Dim colPayrollStatuss As clsLUPayrollStatuss
        Dim intCounter As Integer
        Dim lngEmployeeARecord As Long
        Dim lngRefCompany As Long
        Dim intPosition As Integer
        Dim objProgress As frmProgress
        Dim objReportValues As clsReportValues
        Dim strAnomaly As String = ""
        Dim strClientNumber As String = ""
        Dim strTPPAYEReference As String = ""
        Dim strTransference As String = ""
        Dim strEmployeeNI As String = ""
        Dim strEmployeeIRPR As String = ""
        Dim strUpdateType As String = ""
        Dim strResult As String = ""
        Dim strSample As String = ""
        Dim colEmployeesForCompanys As New clsEmployeesForCompanys
        Dim objEmployee As New clsEmployee()
        ' Not reset between rows, so a company matched on one row is tested first on the next.
        Dim objCompany As New clsCompany()
        Dim strAnomalyTitle As String = ""
        Dim strEmployeeNINumber As String = ""
        Dim strClientFormNumber As String = ""
        Dim strClientNumberUpd As String = ""
        Dim strEmployeeDaysEmployed As String = ""
        Dim strEmployeeError As String = ""
        Dim strEmployeeAnomalyType As String = ""
        Dim objTaxDistricts As New clsTaxDistricts()
        Dim strTaxDistrict As String = ""
        Dim strLine As String = ""
        Dim objCompanys As New clsCompanys
        ' Comma-terminated list of matched company keys, for example "12,57,", built in field 3
        ' and consumed in field 8.
        Dim strCompanyNumber As String = ""
        Dim strEmployeeNewNI As String = ""
        Dim strAuditMessage As String = ""

        ' Any runtime error, including a failure to open the file, jumps to L0.
        On Error GoTo L0

        'open file for input
        Dim objReader As StreamReader = File.OpenText(vstrFilePath)

        ' True only for the first pass of the loop, which handles the file's opening lines.
        booProcessFile = True

        colCompanys = New clsCompanys
        ' All companies are loaded in ascending order before any row is read.
        booDoNothing = gobjCYRITO.TorteTecSelectEntities("Company", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colCompanys, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)

        ' The progress form counts processed rows from zero up to lngEmployees.
        objProgress = New frmProgress
        With objProgress.prgProgress
            .Minimum = 0
            .Maximum = lngEmployees
            .Value = 0
            .Visible = True
        End With
        objProgress.lblInfo.Text = "NOT/NVR update"
        objProgress.Show()

        'move through file
        Do Until objReader.EndOfStream

            'get a line
            strFileLine = objReader.ReadLine()

            ' On the first pass the first line is discarded unchecked and the second must contain
            ' "Submission ID"; the row after it is the first data row.
            If booProcessFile Then
                booProcessFile = False

                'get next line
                strFileLine = objReader.ReadLine()
                If Not objReader.EndOfStream Then
                    'test if it's a header
                    If strFileLine.IndexOf("Submission ID") = -1 Then
                        'if not return an error
                        DisplayValidationMessage("Invalid file format")
                        'don't loop
                        Exit Do
                    Else
                        'is a header so get next line
                        strFileLine = objReader.ReadLine()
                    End If
                Else
                    strFileLine = objReader.ReadLine()
                End If
            End If

            ' A line made only of commas, such as ",,,,", becomes empty here and is treated like a
            ' blank separator line.
            strLine = strFileLine.Replace(",", "")

            'check for header - next line blank
            If strFileLine.Length = 0 Then
                'get next line
                strFileLine = objReader.ReadLine()
                ' A separator at the end of the file ends the import without a further header
                ' check.
                If strFileLine Is Nothing Then Exit Do
                'test if it's a header
                If strFileLine.IndexOf("Submission ID") = -1 Then
                    'if not return an error
                    DisplayValidationMessage("Invalid file format")
                    'don't loop
                    Exit Do
                Else
                    'is a header so get next line
                    strFileLine = objReader.ReadLine()
                End If
            ElseIf strLine.Length = 0 Then
                'get next line
                strFileLine = objReader.ReadLine()
                If strFileLine Is Nothing Then Exit Do
                'test if it's a header
                If strFileLine.IndexOf("Submission ID") = -1 Then
                    'if not return an error
                    DisplayValidationMessage("Invalid file format")
                    'don't loop
                    Exit Do
                Else
                    'is a header so get next line
                    strFileLine = objReader.ReadLine()
                End If
            End If

            ' If the line after a new header is itself empty, one more header is expected before
            ' the data row.
            If strFileLine.Length = 0 Then
                'get next line
                strFileLine = objReader.ReadLine()
                If strFileLine Is Nothing Then Exit Do
                'test if it's a header
                If strFileLine.IndexOf("Submission ID") = -1 Then
                    'if not return an error
                    DisplayValidationMessage("Invalid file format")
                    'don't loop
                    Exit Do
                Else
                    'is a header so get next line
                    strFileLine = objReader.ReadLine()
                End If
            End If

            ' Per-row values are cleared so a field missing from this row cannot carry over a
            ' value from the previous row.
            strEmployeeDaysEmployed = ""
            strEmployeeError = ""
            strEmployeeAnomalyType = ""
            ' Cleared so an unmatched row cannot update the previous row's employee.
            objEmployee = Nothing
            strResult = ""
            strEmployeeIRPR = ""
            strEmployeeNI = ""
            strClientNumberUpd = ""
            strEmployeeNewNI = ""
            strEmployeeNINumber = ""

            'get the fields. A comma delimited string
            For intCounter = 1 To 15
                ' Each pass takes one field from the row; the form of the line's start decides
                ' which delimiter is used.
                If strFileLine.Length > 0 Then
                    ' A line holding only a comma and a quote continues on the next physical line,
                    ' where the field is taken with the quote-comma-quote delimiter.
                    If strFileLine = ",""" Then
                        'get next line
                        strFileLine = objReader.ReadLine()
                        strAnomaly = GetNextStr(strFileLine, """,""")
                    ElseIf strFileLine.Substring(0, 2) = ",," Then
                        ' A line starting with two commas has an empty unquoted field, so a plain
                        ' comma is the delimiter.
                        strAnomaly = GetNextStr(strFileLine, ",")
                    ElseIf strFileLine.StartsWith(",''") Then
                        strAnomaly = GetNextStr(strFileLine, ",")
                    Else
                        ' GetNextStr is called twice with the quote-comma-quote delimiter, and
                        ' only the second result is kept as the field.
                        strAnomaly = GetNextStr(strFileLine, """,""")
                        strAnomaly = GetNextStr(strFileLine, """,""")
                    End If
                Else
                    'get next line
                    strFileLine = objReader.ReadLine()
                    ' When the current line is used up, the next physical line is read and the
                    ' third result is kept as the field.
                    strAnomaly = GetNextStr(strFileLine, """,""")
                    strAnomaly = GetNextStr(strFileLine, """,""")
                    strAnomaly = GetNextStr(strFileLine, """,""")
                End If

                ' Fields 1, 6, 10, 11, 13, 14 and 15 are read to keep the position but are not
                ' used.
                Select Case intCounter

                    Case 1

                    ' Field 2 fills the client number shown on the progress label; field 3 may
                    ' replace it with a matched company name.
                    Case 2
                        'client number
                        booFound = False
                        strClientNumber = ""
                        strClientNumber = strAnomaly
                        objProgress.lblInfo.Text &= " " & strClientNumber

                    Case 3
                        'paye ref
                        strTPPAYEReference = strAnomaly
                        objProgress.lblInfo.Text = "Student Loan update " & strTPPAYEReference
                        strCompanyNumber = ""
                        'check if it's numeric
                        If strTPPAYEReference.Length > 0 AndAlso (strTPPAYEReference.Length < 3 OrElse Not IsNumeric(strTPPAYEReference.Substring(0, 3))) Then
                            booError = True
                            strEmployeeError = "PAYE reference is in invalid format."
                        End If

                        booFound = False
                        ' A blank reference leaves booFound False, so field 8 makes no employee
                        ' search and the row is reported by its anomaly type.
                        If strAnomaly.Length = 0 Then
                            booFound = False
                            booError = True
                            strEmployeeAnomalyType = "PAYE reference is blank."
                        Else
                            'check that new company tax matches 
                            If Not objCompany Is Nothing Then
                                If Not objCompany.TaxRef Is Nothing And Not objCompany.Closed Then
                                    strTaxDistrict = ""
                                    ' If the district lookup fails, strTaxDistrict stays empty and
                                    ' the comparison is against "/" followed by the tax reference.
                                    If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", objCompany.FKTaxDistrict, objTaxDistricts) Then
                                        strTaxDistrict = objTaxDistricts.Item(1).TaxDistrict
                                    End If
                                    If strTPPAYEReference.ToUpper = strTaxDistrict & "/" & objCompany.TaxRef.ToUpper Then
                                        booFound = True
                                        ' strCompanyNumber was emptied above, so this match gives
                                        ' a one-entry list such as "12,".
                                        strCompanyNumber = strCompanyNumber & CStr(objCompany.PKCompany) & ","
                                        strClientNumber = objCompany.CompanyName
                                        objProgress.lblInfo.Text = "Tax Code update " & strUpdateType & " " & strClientNumber
                                    End If
                                End If
                            End If

                            If Not booFound Then
                                'get the company tax district, find all companies in this district
                                intPosition = strAnomaly.IndexOf("/")
                                ' For "123/AB456" IndexOf gives 3 and the text after the slash,
                                ' "AB456", is searched; with no slash IndexOf gives -1 and the
                                ' whole reference is used.
                                strTaxDistrict = strAnomaly.Substring(intPosition + 1)
                                If gobjCYRITO.TorteTecSelectCompanyByTaxRef(strTaxDistrict, colCompanys) Then

                                End If
                                Dim objCompanyMatch As clsCompany = Nothing
                                ' The loop reuses objCompany and appends every matching company,
                                ' so two matches with keys 12 and 57 give "12,57,".
                                For Each objCompany In colCompanys.CollectionObj
                                    strTaxDistrict = ""
                                    If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", objCompany.FKTaxDistrict, objTaxDistricts) Then
                                        strTaxDistrict = objTaxDistricts.Item(1).TaxDistrict
                                    End If

                                    If strTPPAYEReference.ToUpper = strTaxDistrict & "/" & objCompany.TaxRef.ToUpper Then
                                        booFound = True
                                        strClientNumber = objCompany.CompanyName
                                        objProgress.lblInfo.Text = "NOT update " & strClientNumber
                                        strCompanyNumber = strCompanyNumber & CStr(objCompany.PKCompany) & ","
                                        objCompanyMatch = objCompany
                                    End If

                                Next
                                ' After the loop objCompany is the last matching company, or
                                ' Nothing when none matched.
                                objCompany = objCompanyMatch
                            End If

                            ' On failure objCompany is cleared, so the next row searches from
                            ' scratch instead of reusing a stale company.
                            If Not booFound Then
                                objCompany = Nothing
                                booError = True
                                strEmployeeError = "Tax District reference " & strTPPAYEReference & " can not be found."
                            End If
                        End If

                    Case 4
                        strClientFormNumber = strAnomaly

                    Case 5
                        strTransference = strAnomaly

                    Case 6

                    Case 7
                        strEmployeeNI = strAnomaly

                    Case 8
                        strEmployeeIRPR = strAnomaly
                        booEmployeeFound = False
                        booEmployeeChecked = False
                        ' The employee search runs only when field 3 found at least one company.
                        If booFound Then
                            colEmployees = New clsEmployees
                            'if there are more companies
                            Do While strCompanyNumber.Length <> 0
                                strClientNumberUpd = ""

                                lngRefCompany = CLng(GetNextStr(strCompanyNumber, ","))

                                If gobjCYRITO.TorteTecSelectEntity("Company", lngRefCompany, objCompanys) Then
                                    strClientNumberUpd = objCompanys.Item(1).ClientNumber
                                End If

                                ' Closed companies are skipped, so their employees are never
                                ' matched.
                                If Not objCompanys.Item(1).Closed Then
                                    If gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", lngRefCompany, colEmployees, "") Then
                                        For lngEmployeeARecord = 1 To colEmployees.Count
                                            booEmployeeFound = False
                                            ' An IRPR match is tested before an NI match on each
                                            ' employee. An empty IRPR never matches, so those rows
                                            ' fall through to the NI comparison, where an empty NI
                                            ' never matches either.
                                            If strEmployeeIRPR = colEmployees.Item(lngEmployeeARecord).IRPRNumber And Not strEmployeeIRPR = "" Then
                                                objEmployee = colEmployees.Item(lngEmployeeARecord)
                                                booEmployeeFound = True
                                                'check the employee status
                                                colPayrollStatuss = New clsLUPayrollStatuss
                                                If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", objEmployee.FKLUPayrollStatus, colPayrollStatuss) Then
                                                    ' A matched employee whose payroll status is
                                                    ' "Leaver" is flagged, reported below and not
                                                    ' updated.
                                                    If colPayrollStatuss.Item(1).PayrollStatus = "Leaver" Then
                                                        booIsLeaver = True
                                                        strAnomalyTitle = "Employee is a leaver."
                                                    End If
                                                End If

                                                Exit For

                                            ElseIf strEmployeeNI = colEmployees.Item(lngEmployeeARecord).NINumber And Not strEmployeeNI = "" Then
                                                objEmployee = colEmployees.Item(lngEmployeeARecord)
                                                booEmployeeFound = True
                                                'check the employee status
                                                colPayrollStatuss = New clsLUPayrollStatuss
                                                If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", objEmployee.FKLUPayrollStatus, colPayrollStatuss) Then
                                                    If colPayrollStatuss.Item(1).PayrollStatus = "Leaver" Then
                                                        booIsLeaver = True
                                                        strAnomalyTitle = "Employee is a leaver."
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next

                                        ' The first employee found in any company stops the
                                        ' search; later companies in the list are not examined.
                                        If booEmployeeFound Then
                                            Exit Do
                                        End If

                                    End If
                                End If

                            Loop

                            ' No match in any open company marks the row as an error with a
                            ' not-found message.
                            If Not booEmployeeFound Then
                                booError = True
                                strEmployeeNINumber = "NI Number not found."
                            End If
                        End If

                    Case 9
                        ' Field 9 holds the new NI number used by a NOT update.
                        strEmployeeNewNI = strAnomaly

                    Case 10

                    Case 11

                    Case 12
                        strUpdateType = strAnomaly
                        objProgress.lblInfo.Text &= " " & strUpdateType
                        ' A type other than NOT or NVR in any case reuses the leaver flag, so the
                        ' row is reported and skipped.
                        If strUpdateType.ToUpper <> "NOT" And strUpdateType.ToUpper <> "NVR" Then
                            booIsLeaver = True
                            strAnomalyTitle = "Form type in invalid format."
                        End If

                    Case 13

                    Case 14

                    Case 15

                End Select

                ' After each field a pending leaver or form-type message is written as an anomaly,
                ' and the title is cleared so it is written only once per row.
                If booIsLeaver Then
                    If strAnomalyTitle.Length <> 0 Then
                        booDoNothing = InsertReportPayAnomalyRecord(strClientFormNumber, strEmployeeIRPR, "PDV:" & strClientNumber & " " & strTPPAYEReference & " " & strEmployeeNI & " " & strAnomalyTitle, strClientNumber, strClientNumberUpd, strClientNumberUpd & " " & strClientNumber & " " & strTPPAYEReference)
                        strAnomalyTitle = ""
                    End If
                End If

            Next

            'test for errors here
            'if no errors then update employee 
            'if error then write to anomaly

            If booError Then
                ' The client number recorded for the anomaly comes from the matched company when
                ' one is still held.
                If Not objCompany Is Nothing Then
                    strClientNumberUpd = objCompany.ClientNumber
                End If

                ' The PAYE format message and the not-found message share strEmployeeError, so the
                ' later not-found message replaces the format one.
                If strEmployeeError.Length > 0 Then
                    booDoNothing = InsertReportPayAnomalyRecord(strClientFormNumber, strEmployeeIRPR, "PDV:" & strEmployeeNI & " " & strEmployeeError, strClientNumber, strClientNumberUpd, strClientNumberUpd & " " & strClientNumber & " " & strEmployeeError)
                End If

                ' Only one further record is written, chosen in this order: NI not found, anomaly
                ' title, days employed, anomaly type.
                If strEmployeeNINumber.Length > 0 Then
                    booDoNothing = InsertReportPayAnomalyRecord(strClientFormNumber, strEmployeeIRPR, "PDV:" & strEmployeeNI & " " & strEmployeeNINumber, strClientNumber, strClientNumberUpd, strClientNumberUpd & " " & strClientNumber & " " & strTPPAYEReference)
                ElseIf strAnomalyTitle.Length > 0 Then
                    booDoNothing = InsertReportPayAnomalyRecord(strClientFormNumber, strEmployeeIRPR, "PDV:" & strEmployeeNI & " " & strAnomalyTitle, strClientNumber, strClientNumberUpd, strClientNumberUpd & " " & strClientNumber & " " & strTPPAYEReference)
                ElseIf strEmployeeDaysEmployed.Length > 0 Then
                    booDoNothing = InsertReportPayAnomalyRecord(strClientFormNumber, strEmployeeIRPR, "PDV:" & strEmployeeNI & " " & strEmployeeDaysEmployed, strClientNumber, strClientNumberUpd, strClientNumber & " " & strClientNumberUpd & " " & strTPPAYEReference)
                ElseIf strEmployeeAnomalyType.Length > 0 Then
                    booDoNothing = InsertReportPayAnomalyRecord(strClientFormNumber, strEmployeeIRPR, "PDV:" & strEmployeeNI & " " & strEmployeeAnomalyType, strClientNumber, strClientNumberUpd, strClientNumberUpd & " " & strClientNumber & " " & strTPPAYEReference)
                End If

                ' A row with an error is counted as invalid even if it was also flagged as a
                ' leaver.
                lngInvalidData = lngInvalidData + 1

            ElseIf booIsLeaver Then
                ' Leaver and invalid-type rows were already reported in the field loop, so here
                ' they are only counted.
                lngInvalidData = lngInvalidData + 1
            Else

                ' The form type is compared in upper case, so "not" and "NOT" behave the same.
                If strUpdateType.ToUpper = "NOT" Then
                    ' A NOT row with an empty new NI number changes nothing and is not counted.
                    If strEmployeeNewNI <> "" Then
                        objEmployee.NINumber = strEmployeeNewNI
                        ' The audit message depends on whether the NI number in the file's field 7
                        ' was blank, and that file value is recorded as the old value.
                        If strEmployeeNI = "" Then
                            strAuditMessage = "PDV:NI number added"
                        Else
                            strAuditMessage = "PDV:NI number changed"
                        End If

                        ' The update count and the audit record depend on the update call
                        ' succeeding.
                        If gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee) Then
                            lngUpdateCount += 1
                            'audit record
                            booDoNothing = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, strAuditMessage, strEmployeeNI, strEmployeeNewNI, gobjGlobalData.CurrentUser.UserName, False)

                        End If
                    End If
                ElseIf strUpdateType.ToUpper = "NVR" Then
                    ' An NVR row updates only employees that already have an NVRCorrID.
                    If objEmployee.NVRCorrID.Length > 0 Then
                        objEmployee.NVRStatus = "A"
                        If gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee) Then
                            lngUpdateCount += 1
                            booDoNothing = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "NVR Status set to A", "", "A", gobjGlobalData.CurrentUser.UserName, False)
                        End If
                    End If
                End If

            End If

            ' Only the row flags are reset; booFound is set again by field 2 and field 3, while
            ' objCompany is deliberately carried to the next row.
            booIsLeaver = False
            booError = False
            booIsInArrears = False
            lngRecords += 1
            ' The bar counts processed rows, including invalid ones, and must not pass the maximum
            ' taken from lngEmployees.
            objProgress.prgProgress.Value = lngRecords

            ' Lets the progress form repaint between rows during the long loop.
            System.Windows.Forms.Application.DoEvents()

        Loop

        ' The reader is closed before any messages or reports are shown.
        objReader.Close()
        objReader.Dispose()
        objReader = Nothing
        ' The invalid count includes rows with errors as well as leaver and invalid-type rows.
        DisplayInformationMessage(lngUpdateCount & " Employees Updated. " & lngInvalidData & " Employees with invalid data.")

        ' The anomaly report is set up only when at least one row was counted as invalid.
        If lngInvalidData > 0 Then
            objReportValues = New clsReportValues()
            objReportValues.EmployeeUpdate = True
            objReportValues.PDV = True
            objReportValues.ReportId = 50
            InitReport(objReportValues, Nothing)
            objReportValues = Nothing

        End If

        ' The progress form is disposed only on the normal path here; the error path disposes it
        ' at L0.
        objProgress.Dispose()
        objProgress = Nothing

        Exit Function

L0:
        ' The handler releases the reader and the progress form before passing the error on.
        If Not objReader Is Nothing Then objReader.Close()
        If Not objProgress Is Nothing Then objProgress.Dispose()
        With Err()
            ' Errors whose source is "GALNETEC" are relabelled with this method's name before being
            ' re-raised to the caller.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.ImportNOTNVR"
            End If
            ' The error is raised again with its original number and description, so the caller
            ' receives it.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Return ImportNOTNVR

    End Function

End Class
