' Imports a comma-separated tax code notice file and applies each record's new tax code, tax basis
' and P45 amounts to the matching employee, reporting the rows it cannot apply. The method reads
' the file line by line, skipping heading and blank section lines, and splits each record into up
' to 16 columns held in local variables. Column 4's PAYE reference is matched against each
' company's tax district code plus "/" plus its tax reference. Column 8 then finds the employee by
' payroll ID, or failing that by NI number, in every matching company. P9 rows only set the new
' tax code, while P6 and P6B rows also set the tax basis and create or update a previous
' employment record; each successful write through gobjCYRITO is followed by an audit record.
' Failed rows become anomaly records, and a summary message and a report follow once the file is
' done.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports System.IO

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region " PENDING Methods"

    ''' <summary>
    ''' lngEmployees only sets the progress bar's maximum and is never compared with the rows read.
    ''' Row state lives in the locals below, and much of it survives from one row to the next, so
    ''' the resets at the top and the bottom of the main loop matter.
    ''' </summary>
    Private Function ImportPortalTaxCodeChanges(ByVal vstrFilePath As String, ByVal lngEmployees As Long) As Boolean
        Dim blnFirstEmp As Boolean
        Dim blnNewPrevEmployment As Boolean
        Dim blnEmpFound As Boolean
        Dim objStreamReader As StreamReader
        Dim blnCompanyFound As Boolean
        Dim collCompany, collNewCompany As clsCompanys
        Dim collEmployee As clsEmployees
        Dim collEmployeeCos As clsEmployeesForCompanys
        Dim collTaxDistricts As clsTaxDistricts
        Dim collStatus As clsLUPayrollStatuss
        Dim collPreviousEmployments As clsPreviousEmployments
        Dim collTaxDistricts1 As clsTaxDistricts
        Dim objTaxDistrict As clsTaxDistrict
        Dim strClientNumber As String
        Dim strFileLine As String
        Dim blnOK As Boolean
        Dim intColumn As Integer
        Dim blnInvalidRow As Boolean
        Dim lngRead As Long
        Dim datEffective, datEnd, datBegin As Date
        Dim dblP45GP, dblP45Tax As Double
        Dim lngInvalid As Long
        Dim objcmpCompany As clsCompany
        Dim objcmpNewCompany As clsCompany
        Dim objempEmployee As clsEmployee
        Dim lngCoID As Long
        Dim lngNoneTaxDistrict As Long
        Dim intEmpID As Integer
        Dim lngUpdated As Long
        Dim blnExit As Boolean
        Dim objprgProgress As frmProgress
        Dim objreport As clsReportValues
        Dim objPreviousEmployment As clsPreviousEmployment
        ' Holds the raw value of whichever column is being parsed, not only the surname; each Case
        ' below reads it for its own column.
        Dim strSurname As String = ""
        Dim strCompanyName As String = ""
        Dim strTaxRef As String = ""
        Dim strLastName As String = ""
        Dim strNINumber As String = ""
        Dim strEmplPayrollID As String = ""
        Dim strP11CStatus As String = ""
        Dim strP11CTaxCode As String = ""
        Dim strAdjMarker As String = ""
        Dim strErrorMessage As String
        Dim strPayrollID As String
        Dim strWarningMessage As String
        Dim strInvalidMessage As String
        Dim strBlankMessage As String
        Dim strValue As String
        Dim strNewValue As String
        Dim strTaxCode As String
        Dim strFirstName As String
        ' Comma-terminated list of the company PKs whose PAYE reference matches the current row,
        ' such as "12,15,". It is built in column 4 and consumed one ID at a time in column 8.
        Dim strPDVAnomalies As String
        Dim strP11CTaxCodeString As String
        Dim strForm As String

        collEmployeeCos = New clsEmployeesForCompanys
        objempEmployee = New clsEmployee
        collCompany = New clsCompanys
        ' objcmpCompany carries the company matched on one row into the next, so column 4 can test
        ' it before searching the companies again. It becomes Nothing when a row's reference
        ' matches nothing.
        objcmpCompany = New clsCompany
        objcmpNewCompany = New clsCompany
        strErrorMessage = ""
        strPayrollID = ""
        strClientNumber = ""
        blnNewPrevEmployment = False
        strWarningMessage = ""
        strInvalidMessage = ""
        strBlankMessage = ""
        collTaxDistricts = New clsTaxDistricts
        objPreviousEmployment = New clsPreviousEmployment
        collPreviousEmployments = New clsPreviousEmployments
        collTaxDistricts1 = New clsTaxDistricts
        strValue = ""
        strPDVAnomalies = ""
        strP11CTaxCodeString = ""
        strFirstName = ""

        Try
            ' File.OpenText reads the file as UTF-8. If it throws, objStreamReader is still
            ' Nothing, so the Finally block skips closing it.
            objStreamReader = File.OpenText(vstrFilePath)
            blnFirstEmp = True
            collNewCompany = New clsCompanys

            ' Loads the key fields of every company into collNewCompany. The same collection is
            ' later passed to TorteTecSelectCompanyByTaxRef, so after the first lookup it may hold
            ' what that call leaves in it rather than this full list.
            blnOK = gobjCYRITO.TorteTecSelectEntities("Company", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, collNewCompany, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)

            objprgProgress = New frmProgress
            With objprgProgress.prgProgress
                .Minimum = 0
                ' The maximum is the expected employee count. Value is capped at the end of each
                ' row, because a ProgressBar throws when Value goes above Maximum.
                .Maximum = lngEmployees
                .Value = 0
                .Visible = True
            End With
            objprgProgress.lblInfo.Text = "Tax Code update"
            objprgProgress.Show()

            ' Finds the PK of the "(None)" tax district, which new or reset previous employment
            ' records receive; it stays 0 if no such district is found. The first item is tested
            ' by its Description, and only when that fails are all items scanned by their
            ' TaxDistrict value.
            If gobjCYRITO.TorteTecSelectEntities("taxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, collTaxDistricts, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending) Then
                If collTaxDistricts.Item(1).Description = "(None)" Then
                    lngNoneTaxDistrict = collTaxDistricts.Item(1).PKTaxDistrict
                Else
                    For Each objTaxDistrict In collTaxDistricts.CollectionObj
                        If objTaxDistrict.TaxDistrict = "(None)" Then
                            lngNoneTaxDistrict = objTaxDistrict.PKTaxDistrict
                        End If
                    Next
                End If
            End If

            ' Each pass handles one employee record. A record normally starts on the line read
            ' here, but the column loop may read further lines for it.
            Do While Not objStreamReader.EndOfStream
                strFileLine = objStreamReader.ReadLine
                ' The first line must be a heading that contains "Tax code" or "Effective date",
                ' and a one-line file skips this test. Anything else is reported once and reading
                ' stops, though the summary message still follows.
                If blnFirstEmp Then
                    blnFirstEmp = False
                    If Not objStreamReader.EndOfStream Then
                        If Not strFileLine.Contains("Tax code") And Not strFileLine.Contains("Effective date") Then
                            DisplayValidationMessage("Invalid file format")
                            Exit Do
                        End If
                    End If
                End If
                ' A blank line separates sections, so the next line must again be a heading and
                ' the record is taken from the line after it. If the file ends right after the
                ' blank line, reading stops.
                If strFileLine.Length = 0 Then
                    strFileLine = objStreamReader.ReadLine
                    If strFileLine Is Nothing Then Exit Do
                    If Not strFileLine.Contains("Tax code") And Not strFileLine.Contains("Effective date") Then
                        DisplayValidationMessage("Invalid file format")
                        Exit Do
                    Else
                        strFileLine = objStreamReader.ReadLine
                    End If
                End If
                ' Repeated so that a second blank line before a heading is handled the same way.
                If strFileLine.Length = 0 Then
                    strFileLine = objStreamReader.ReadLine
                    If strFileLine Is Nothing Then Exit Do
                    If Not strFileLine.Contains("Tax code") And Not strFileLine.Contains("Effective date") Then
                        DisplayValidationMessage("Invalid file format")
                        Exit Do
                    Else
                        strFileLine = objStreamReader.ReadLine
                    End If
                End If
                ' blnFirstEmp is already False at this point, so only the column-title line
                ' triggers this skip to the next line.
                If blnFirstEmp = True Or strFileLine.Contains("Event sequence number,Tax year,Employer name,Employer reference") = True Then
                    strFileLine = objStreamReader.ReadLine
                End If
                ' Per-row values are cleared here, but blnExit and blnInvalidRow are cleared at
                ' the end of the pass. strTaxRef, strCompanyName, strAdjMarker and datBegin keep
                ' the previous row's values until their columns overwrite them. Clearing
                ' objempEmployee lets column 8 detect that no employee was found.
                strWarningMessage = ""
                strInvalidMessage = ""
                strBlankMessage = ""
                objempEmployee = Nothing
                strP11CTaxCode = ""
                dblP45GP = 0.0
                dblP45Tax = 0.0
                strEmplPayrollID = ""
                strNINumber = ""
                strClientNumber = ""
                intEmpID = 0
                strP11CStatus = ""
                Try
                    ' Each pass takes one column value into strSurname. blnExit does not stop this
                    ' loop, so after an error the remaining columns, including any continuation
                    ' lines, are still read before the next record.
                    For intColumn = 1 To 16
                        If strFileLine.Length > 0 Then
                            ' A line that is exactly a comma followed by a double quote means a
                            ' quoted value continues on the next line. That line is read and its
                            ' value is split on a quote-comma-quote delimiter, and the progress
                            ' maximum is raised by 10.
                            If strFileLine = Chr(44) & Chr(34) Then
                                strFileLine = objStreamReader.ReadLine
                                strSurname = GetNextStr(strFileLine, Chr(34) & Chr(44) & Chr(34))
                                objprgProgress.prgProgress.Maximum = lngEmployees + 10
                            ElseIf strFileLine = Chr(34) Then
                                strFileLine = objStreamReader.ReadLine
                                Exit For
                            ElseIf strFileLine.Substring(0, 2) = ",," Then
                                strSurname = GetNextStr(strFileLine, ",")
                            ElseIf strFileLine.Substring(0, 2) = ",''" Then
                                strSurname = GetNextStr(strFileLine, ",")
                            Else
                                ' Quotes are turned into spaces and trimmed away, so a quoted
                                ' "120/AB456" becomes 120/AB456.
                                strSurname = GetNextStr(strFileLine, ",")
                                strSurname = Trim(strSurname.Replace(Chr(34), " "))
                            End If
                        Else
                            If intColumn = 16 Then 'The last 2 records are part of the previous employee's record
                            End If
                            ' An empty line means the record continues on the next physical line.
                            strFileLine = objStreamReader.ReadLine
                        End If


                        Select Case intColumn
                            Case 1
                                ' A non-numeric sequence number stops column parsing. No flag is
                                ' set and the form type is still empty, so the row is neither
                                ' updated nor counted as invalid.
                                If Not IsNumeric(strSurname) Then
                                    DisplayValidationMessage("Invalid file format. File may have been opened and resaved.")
                                    Exit For
                                End If
                            Case 2
                                strForm = strSurname
                            Case 3
                                blnCompanyFound = False
                                strCompanyName = ""
                                strCompanyName = strSurname
                                objprgProgress.lblInfo.Text = "Tax Code update " & strP11CStatus & " " & strCompanyName
                            Case 4
                                strTaxRef = strSurname
                                objprgProgress.lblInfo.Text = objprgProgress.lblInfo.Text & " " & strTaxRef
                                strPDVAnomalies = ""
                                ' A non-blank reference needs at least three characters, and its
                                ' first three must be numeric: "120/AB456" passes, "AB/456" fails.
                                ' The row is marked invalid, but matching still runs so that the
                                ' company name and client number can go into the report.
                                If strTaxRef.Length > 0 AndAlso (strTaxRef.Length < 3 OrElse Not IsNumeric(strTaxRef.Substring(0, 3))) Then
                                    blnInvalidRow = True
                                    strInvalidMessage = "PAYE reference is in invalid format."
                                End If
                                blnCompanyFound = False
                                If strSurname.Length = 0 Then
                                    blnCompanyFound = False
                                    blnInvalidRow = True
                                    strBlankMessage = "PAYE reference is blank."
                                Else
                                    ' Fast path: the previous row's company is tested first, if it
                                    ' is open and has a tax reference. Its key is the district
                                    ' code, "/", then its upper-cased TaxRef, so district 120 with
                                    ' TaxRef ab456 gives 120/AB456. That key is compared with the
                                    ' upper-cased file value.
                                    If Not objcmpCompany Is Nothing Then
                                        If Not objcmpCompany.TaxRef Is Nothing And objcmpCompany.Closed = False Then
                                            strValue = ""
                                            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", objcmpCompany.FKTaxDistrict, collTaxDistricts1) Then
                                                strValue = collTaxDistricts1.Item(1).TaxDistrict
                                            End If
                                            If strTaxRef.ToUpper = strValue & "/" & objcmpCompany.TaxRef.ToUpper Then
                                                blnCompanyFound = True
                                                strCompanyName = objcmpCompany.CompanyName
                                                objprgProgress.lblInfo.Text = "Tax Code update " & strP11CStatus & " " & strCompanyName
                                                strPDVAnomalies = strPDVAnomalies & objcmpCompany.PKCompany & ","
                                                objcmpNewCompany = New clsCompany
                                                ' Column 8 searches every listed company for the
                                                ' employee, which is why this scan is needed. It
                                                ' runs only when collNewCompany holds more than one
                                                ' company.
                                                If collNewCompany.Count > 1 Then
                                                    For Each objcmpNewCompany In collNewCompany.CollectionObj
                                                        ' The leading comma stops partial matches: with
                                                        ' "12," already listed, PK 2 is tested as ",2,"
                                                        ' against ",12," and is correctly not found. Other
                                                        ' companies with the same district and reference
                                                        ' are added as well.
                                                        If strTaxRef.ToUpper = strValue & "/" & objcmpNewCompany.TaxRef.ToUpper And objcmpNewCompany.FKTaxDistrict = objcmpCompany.FKTaxDistrict And ("," & strPDVAnomalies).Contains("," & objcmpNewCompany.PKCompany & ",") = False Then
                                                            strPDVAnomalies = strPDVAnomalies & objcmpNewCompany.PKCompany & ","
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If
                                    End If
                                    If blnCompanyFound = False Then
                                        ' Slow path: the part after "/" is the company's tax
                                        ' reference, so 120/AB456 gives AB456. Without a "/",
                                        ' IndexOf returns -1 and the whole value is used. The loop
                                        ' below then scans whatever collNewCompany holds.
                                        Dim intPosition As Integer = strSurname.IndexOf("/")
                                        strValue = strSurname.Substring(intPosition + 1)
                                        If gobjCYRITO.TorteTecSelectCompanyByTaxRef(strValue, collNewCompany) Then
                                        End If

                                        Dim objcmpMatch As clsCompany = Nothing
                                        ' Every company whose district and reference match is
                                        ' listed, closed ones included, since column 8 skips
                                        ' closed companies. The last match becomes objcmpMatch.
                                        ' The For Each reuses objcmpCompany, so the match is put
                                        ' back into it afterwards to serve as the next row's fast
                                        ' path.
                                        For Each objcmpCompany In collNewCompany.CollectionObj
                                            strValue = ""
                                            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", objcmpCompany.FKTaxDistrict, collTaxDistricts1) Then
                                                strValue = collTaxDistricts1.Item(1).TaxDistrict
                                            End If
                                            If strTaxRef.ToUpper = strValue & "/" & objcmpCompany.TaxRef.ToUpper Then
                                                blnCompanyFound = True
                                                strCompanyName = objcmpCompany.CompanyName
                                                objprgProgress.lblInfo.Text = "Tax Code update " & strP11CStatus & " " & strCompanyName
                                                strPDVAnomalies = strPDVAnomalies & objcmpCompany.PKCompany & ","
                                                objcmpMatch = objcmpCompany
                                            End If
                                        Next
                                        objcmpCompany = objcmpMatch
                                    End If

                                    ' With no match the cached company is cleared, so the next row
                                    ' goes straight to the slow path.
                                    If blnCompanyFound = False Then
                                        objcmpCompany = Nothing
                                        blnInvalidRow = True
                                        strInvalidMessage = "Tax District reference " & strTaxRef & " can not be found."
                                    End If
                                End If
                            Case 5
                                strLastName = strSurname
                            Case 6
                                strFirstName = strSurname
                                ' Built as "Last , First"; this label names the row in every
                                ' anomaly record.
                                strPayrollID = strLastName & " , " & strSurname
                            Case 7
                                strNINumber = strSurname
                            Case 8
                                If IsNumeric(strSurname) Then
                                    strEmplPayrollID = strSurname
                                Else
                                    strEmplPayrollID = strSurname
                                End If
                                blnEmpFound = False
                                ' Runs only when column 4 matched a company; otherwise the row is
                                ' already marked invalid.
                                If blnCompanyFound = True Then
                                    collEmployee = New clsEmployees
                                    ' The loop ends only when strPDVAnomalies is empty, so each
                                    ' GetNextStr call must remove the ID it returns. For each
                                    ' listed company that is open, the payroll ID is tried first
                                    ' and the NI number only if that gives no PK. When several
                                    ' companies hold the employee, the last one found is kept.
                                    Do While strPDVAnomalies.Length <> 0
                                        lngCoID = CLng(GetNextStr(strPDVAnomalies, ","))
                                        If gobjCYRITO.TorteTecSelectEntity("Company", lngCoID, collCompany) Then
                                            strClientNumber = collCompany.Item(1).ClientNumber
                                        End If

                                        If collCompany.Item(1).Closed = False Then
                                            intEmpID = gobjCYRITO.TorteTecReturnEmployeePKFromIRPRNumber(strEmplPayrollID, lngCoID)
                                            If intEmpID < 1 Then
                                                intEmpID = gobjCYRITO.TorteTecReturnEmployeePKFromNINumber(strNINumber, lngCoID)
                                            End If
                                            If intEmpID > 0 Then
                                                collEmployee = New clsEmployees
                                                If gobjCYRITO.TorteTecSelectEntity("Employee", intEmpID, collEmployee) Then
                                                    objempEmployee = collEmployee.Item(1)
                                                End If

                                                collStatus = New clsLUPayrollStatuss
                                                ' A leaver sets blnExit. The message is reported
                                                ' right after this column, and the row is later
                                                ' counted as invalid with no update.
                                                If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", objempEmployee.FKLUPayrollStatus, collStatus) Then
                                                    If collStatus.Item(1).PayrollStatus = "Leaver" Then
                                                        blnExit = True
                                                        strErrorMessage = "Employee is a leaver."
                                                    End If
                                                End If
                                            End If

                                        End If
                                    Loop
                                    ' objempEmployee was cleared at the start of the row, so
                                    ' Nothing here means no listed company produced an employee.
                                    If objempEmployee Is Nothing Then
                                        blnExit = True
                                        strErrorMessage = "Could not identify Employee by Payroll ID or NI Number."
                                    End If

                                End If
                            Case 9
                                ' 1 January 1800 is the value kept when the column is empty or not
                                ' a date.
                                datEffective = CDate("01/01/1800")
                                If strSurname.Length > 0 Then
                                    If IsDate(strSurname) Then
                                        datEffective = CDate(strSurname)
                                    End If
                                End If
                            Case 10
                                strP11CStatus = strSurname.ToUpper

                                'P9 form: the only field that can change (through their website) is the New Tax Code
                                'P6 form can change 'Please move employee to basic Tax Code, change to W1M1 [Tax Basis Indicator] to Cumulative.

                                If (strP11CStatus.ToUpper <> "P6") And (strP11CStatus.ToUpper <> "P6B") And (strP11CStatus.ToUpper <> "P9") Then
                                    blnExit = True
                                    strErrorMessage = "Form type in invalid format."
                                End If
                            Case 11
                                strP11CTaxCode = strSurname
                            Case 12
                                strAdjMarker = strSurname
                            Case 13
                                strP11CTaxCodeString = Trim(strSurname)
                                ' Column 13's prefix goes in front of column 11's code, so prefix
                                ' S with code 1257L gives S1257L.
                                strP11CTaxCode = strP11CTaxCodeString & strP11CTaxCode
                            Case 14
                                dblP45GP = 0.0
                                ' Non-numeric P45 amounts stay 0, and only positive amounts are
                                ' applied later.
                                If IsNumeric(strSurname) Then
                                    If strSurname.Length > 0 Then
                                        dblP45GP = CDbl(strSurname)
                                    End If
                                End If
                            Case 15
                                dblP45Tax = 0.0
                                If IsNumeric(strSurname) And (strSurname.Length > 0) Then
                                    dblP45Tax = CDbl(strSurname)
                                End If
                            Case 16
                                datBegin = CDate("01/01/1800")
                                ' datBegin becomes the new tax code's effective date in both the
                                ' P9 and P6 branches. Exit For ends the record after this column.
                                If IsDate(strSurname) Then
                                    datBegin = CDate(strSurname)
                                End If
                                Exit For
                        End Select

                        ' The message is reported as soon as its column is read and then cleared,
                        ' so the invalid-row block below does not report it a second time.
                        If blnExit = True Then
                            If strErrorMessage.Length <> 0 Then
                                blnOK = InsertReportPayAnomalyRecord(strPayrollID, strEmplPayrollID, "PDV:" & strNINumber & " " & strErrorMessage,
                                                                     strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                                strErrorMessage = ""

                            End If
                        End If

                    Next
                Catch ex As Exception
                    ' Gets here if taxcode field contains an unidentified string so update line has to be excluded.
                    blnOK = InsertReportPayAnomalyRecord(strPayrollID, strEmplPayrollID, "PDV:" & strNINumber & " Column " & intColumn & " " & strSurname & " is in an invalid format.",
                                                                     strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                    ' Exceptions from the columns land here, such as a failed CDbl or CDate or a
                    ' too-short line. The rest of the current line is dropped, and clearing the
                    ' form type keeps the P9 and P6 branches from running for this row.
                    lngInvalid = lngInvalid + 1
                    strP11CStatus = ""

                End Try
                ' An invalid row is reported with any error message still set, then with the first
                ' non-empty one of the invalid, warning and blank messages, in that order. Nothing
                ' is updated.
                If blnInvalidRow = True Then
                    If Not objcmpCompany Is Nothing Then
                        strClientNumber = objcmpCompany.ClientNumber
                    End If

                    If strErrorMessage.Length > 0 Then
                        blnOK = InsertReportPayAnomalyRecord(strPayrollID, strEmplPayrollID, "PDV:" & strNINumber & " " & strErrorMessage,
                                                                         strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                    End If

                    If strInvalidMessage.Length > 0 Then
                        ' Invalid-reference reports put the client number before the company name,
                        ' and they end with the message instead of the tax reference.
                        blnOK = InsertReportPayAnomalyRecord(strPayrollID, strEmplPayrollID, "PDV:" & strNINumber & " " & strInvalidMessage,
                                                                         strClientNumber & " " & strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strInvalidMessage)
                    ElseIf strWarningMessage.Length > 0 Then
                        blnOK = InsertReportPayAnomalyRecord(strPayrollID, strEmplPayrollID, "PDV:" & strNINumber & " " & strWarningMessage,
                                                                         strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                    ElseIf strBlankMessage.Length > 0 Then
                        blnOK = InsertReportPayAnomalyRecord(strPayrollID, strEmplPayrollID, "PDV:" & strNINumber & " " & strBlankMessage,
                                                                   strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                    End If
                    lngInvalid = lngInvalid + 1
                Else
                    ' blnExit rows were already reported column by column, so here they are only
                    ' counted.
                    If blnExit = True Then
                        lngInvalid = lngInvalid + 1
                    Else
                        ' A form type set at this point means columns 4 and 8 matched a company
                        ' and found an employee who is not a leaver, since any other outcome sets
                        ' blnInvalidRow or blnExit; so objempEmployee is set.
                        If strP11CStatus = "P9" Then
                            ' P9 only replaces the new tax code. The basis is set to cumulative
                            ' (True), the effective date comes from column 16, and the audit pairs
                            ' the current code with the new code and date. An empty code leaves
                            ' the row neither updated nor counted as invalid.
                            If strP11CTaxCode.Length > 0 Then
                                strTaxCode = objempEmployee.CurTaxCode
                                objempEmployee.NewTaxCode = strP11CTaxCode
                                objempEmployee.NewTaxCodeTaxBasis = True
                                datEnd = objempEmployee.NewTaxCodeEffectiveDate
                                objempEmployee.NewTaxCodeEffectiveDate = datBegin
                                If gobjCYRITO.TorteTecUpdateEntity("Employee", objempEmployee) Then
                                    lngUpdated = lngUpdated + 1
                                    blnOK = InsertAuditRecord(objempEmployee.FKCompany, objempEmployee.PKEmployee,
                                                                       "PDV:New Tax Code added",
                                                                       strTaxCode, strP11CTaxCode & " " & datBegin, gobjGlobalData.CurrentUser.UserName, False)
                                End If
                            End If
                        ElseIf strP11CStatus = "P6" Or (strP11CStatus = "P6B") Then
                            ' P6 and P6B apply the effective date and the tax basis even when the
                            ' row carries no tax code.
                            strTaxCode = ""
                            If strP11CTaxCode.Length > 0 Then
                                strTaxCode = objempEmployee.CurTaxCode
                                objempEmployee.NewTaxCode = strP11CTaxCode
                            End If
                            datEnd = objempEmployee.NewTaxCodeEffectiveDate
                            objempEmployee.NewTaxCodeEffectiveDate = datBegin
                            ' Marker X switches to W1M1 (basis False), and any other value
                            ' switches to cumulative (True). A note is added to the audited value
                            ' only when the basis actually changes, so 1257L becomes "1257L Tax
                            ' Basis Changed to W1M1".
                            If strAdjMarker = "X" Then
                                If objempEmployee.NewTaxCodeTaxBasis Then
                                    strP11CTaxCode = strP11CTaxCode & " Tax Basis Changed to W1M1"
                                End If
                                objempEmployee.NewTaxCodeTaxBasis = False
                            Else
                                If objempEmployee.NewTaxCodeTaxBasis = False Then
                                    strP11CTaxCode = strP11CTaxCode & " Tax Basis Changed to Cumulative"
                                End If
                                objempEmployee.NewTaxCodeTaxBasis = True
                            End If
                            'Do not update the tax district from the import
                            Dim strOldTaxCode As String = strTaxCode

                            ' The current code was saved in strOldTaxCode because strTaxCode is
                            ' reused below for the previous employment audit text. This step runs
                            ' only when at least one P45 amount is positive. If the lookup fails
                            ' or finds no record, a new record is created instead.
                            If dblP45GP > 0.0 Or dblP45Tax > 0.0 Then
                                If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", objempEmployee.PKEmployee,
                                                                                collPreviousEmployments, "") Then
                                    ' Only the first existing record is updated. Each positive
                                    ' amount overwrites its field and is audited as old and new
                                    ' text, such as P45GP 1000 then P45GP 2500. When both amounts
                                    ' are positive, the record is also given the "(None)"
                                    ' district, blanked reference fields, and the employee's new
                                    ' code and basis.
                                    If collPreviousEmployments.Count = 0 Then
                                        blnNewPrevEmployment = True
                                    Else
                                        strTaxCode = ""
                                        strNewValue = ""
                                        If dblP45GP > 0.0 Then
                                            strTaxCode = "P45GP " & collPreviousEmployments.Item(1).P45GP
                                            collPreviousEmployments.Item(1).P45GP = dblP45GP
                                            strNewValue = "P45GP " & collPreviousEmployments.Item(1).P45GP
                                            objempEmployee.P45GP = dblP45GP
                                        End If
                                        If dblP45Tax > 0.0 Then
                                            strTaxCode = strTaxCode & " P45Tax " & collPreviousEmployments.Item(1).P45Tax
                                            collPreviousEmployments.Item(1).P45Tax = dblP45Tax
                                            strNewValue = strNewValue & " P45Tax " & collPreviousEmployments.Item(1).P45Tax
                                            objempEmployee.P45Tax = dblP45Tax
                                        End If
                                        If dblP45GP > 0.0 And dblP45Tax > 0.0 Then
                                            objempEmployee.P6Details = True
                                            collPreviousEmployments.Item(1).DateLeft = CDate("01/01/1800")
                                            collPreviousEmployments.Item(1).EOYP45Part3Error = ""
                                            collPreviousEmployments.Item(1).FKTaxDistrict = lngNoneTaxDistrict
                                            collPreviousEmployments.Item(1).LastPayPeriod = 0
                                            collPreviousEmployments.Item(1).NoPayUntilApril = False
                                            collPreviousEmployments.Item(1).P11Tax = dblP45Tax
                                            collPreviousEmployments.Item(1).P453CorrelationID = ""
                                            collPreviousEmployments.Item(1).P453Status = ""
                                            collPreviousEmployments.Item(1).CumulativeTaxBasis = objempEmployee.NewTaxCodeTaxBasis
                                            collPreviousEmployments.Item(1).StudentLoan = False
                                            collPreviousEmployments.Item(1).TaxCode = objempEmployee.NewTaxCode
                                            collPreviousEmployments.Item(1).TaxRef = ""
                                        End If

                                        ' This write counts towards lngUpdated on its own, and so
                                        ' does the employee write below, so one P6 row can add two
                                        ' to the updated total.
                                        If gobjCYRITO.TorteTecUpdateEntity("PreviousEmployment", collPreviousEmployments.Item(1)) Then
                                            lngUpdated = lngUpdated + 1
                                            blnOK = InsertAuditRecord(objempEmployee.FKCompany, objempEmployee.PKEmployee,
                                                                           "Previous Employment value added",
                                                                           strTaxCode, strNewValue, gobjGlobalData.CurrentUser.UserName, False)
                                        End If
                                    End If
                                Else
                                    blnNewPrevEmployment = True
                                End If
                            End If
                            If blnNewPrevEmployment Then
                                strTaxCode = ""
                                strNewValue = ""

                                ' objPreviousEmployment is a single instance created before the
                                ' loop and reused for every insert, with its main fields set again
                                ' here. P6Details is set even when only one amount is positive.
                                objPreviousEmployment.P45GP = dblP45GP
                                If dblP45GP > 0.0 Then
                                    strNewValue = strNewValue & " P45GP " & dblP45GP
                                    objempEmployee.P45GP = dblP45GP
                                End If
                                objPreviousEmployment.P45Tax = dblP45Tax
                                If dblP45Tax > 0.0 Then
                                    strNewValue = strNewValue & " P45Tax " & dblP45Tax
                                    objempEmployee.P45Tax = dblP45Tax
                                End If

                                objempEmployee.P6Details = True

                                objPreviousEmployment.CumulativeTaxBasis = objempEmployee.NewTaxCodeTaxBasis
                                objPreviousEmployment.P45GP = dblP45GP
                                objPreviousEmployment.TaxCode = objempEmployee.NewTaxCode
                                objPreviousEmployment.P11Tax = dblP45Tax
                                objPreviousEmployment.FKEmployee = objempEmployee.PKEmployee

                                objPreviousEmployment.FKTaxDistrict = lngNoneTaxDistrict

                                If gobjCYRITO.TorteTecInsertEntity("PreviousEmployment", objPreviousEmployment, -1) Then
                                    lngUpdated = lngUpdated + 1
                                    blnOK = InsertAuditRecord(objempEmployee.FKCompany, objempEmployee.PKEmployee,
                                                                   "PDV:Previous Employment value added",
                                                                    "", strNewValue, gobjGlobalData.CurrentUser.UserName, False)
                                End If
                                ' blnNewPrevEmployment is declared outside the loop, so it must be
                                ' cleared here or the next P6 row would insert again.
                                blnNewPrevEmployment = False
                            End If

                            ' The employee is always written for P6 and P6B. The audit pairs the
                            ' old code and the previous effective date with the new code, any
                            ' basis note and the new date.
                            If gobjCYRITO.TorteTecUpdateEntity("Employee", objempEmployee) Then
                                lngUpdated = lngUpdated + 1
                                blnOK = InsertAuditRecord(objempEmployee.FKCompany, objempEmployee.PKEmployee,
                                                                   "PDV:New Tax Code added",
                                                                   strOldTaxCode & " " & datEnd, strP11CTaxCode & " " & datBegin, gobjGlobalData.CurrentUser.UserName, False)
                            End If

                        End If
                    End If
                End If
                blnExit = False
                blnInvalidRow = False
                lngRead = lngRead + 1
                ' Files holding more records than lngEmployees would otherwise push Value past
                ' Maximum and throw.
                If lngRead <= objprgProgress.prgProgress.Maximum Then
                    objprgProgress.prgProgress.Value = lngRead
                End If
                ' DoEvents lets the progress form repaint during the loop; other UI events can
                ' also run in the middle of the import.
                Application.DoEvents()
            Loop
            ' The reader is set to Nothing after closing, so the Finally block does not close it a
            ' second time.
            objStreamReader.Close()
            objStreamReader.Dispose()
            objStreamReader = Nothing

            ' Shown even when reading stopped early because of a bad heading.
            DisplayInformationMessage(lngUpdated & " Employees Updated. " & lngInvalid & " Employees with invalid data.")
            ' The report is opened only when some row was invalid or failed, with EmployeeUpdate
            ' and PDV set and ReportId 50.
            If lngInvalid > 0 Then
                objreport = New clsReportValues
                objreport.EmployeeUpdate = True
                objreport.PDV = True
                objreport.ReportId = 50
                InitReport(objreport, Nothing)
                objreport = Nothing
            End If
            objprgProgress.Dispose()
            objprgProgress = Nothing
        Catch exc As Exception
            ' A bare Throw keeps the original stack trace, and the Finally block still releases
            ' the reader and the progress form.
            Throw
        Finally
            ' On the normal path both were set to Nothing, so these run only when an exception
            ' left them open.
            If Not objStreamReader Is Nothing Then
                objStreamReader.Close()
            End If
            If Not objprgProgress Is Nothing Then
                objprgProgress.Dispose()
            End If
        End Try

    End Function

#End Region

End Class
