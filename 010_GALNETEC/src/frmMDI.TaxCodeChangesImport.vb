' Reads a comma-separated export of employee tax code notices and applies each row to the matching
' employee. ImportTaxCodeChanges walks the file line by line and checks the header rows. It splits
' each data row into up to 19 fields, finds the company from the PAYE reference and the employee
' from payroll ID or NI number. It then saves the new tax code, effective date and tax basis, plus
' previous-employment pay and tax for P6/P6B rows. Rows that cannot be matched or parsed become
' pay anomaly records instead, and the counts of saved records and failed rows drive a closing
' message and, when any row failed, report 50.
Imports CYRITO.clsQTACBL
Imports CYRITO.modGlobals
Imports IXVENOR.modGlobals
Imports GalneRen.modDefaults
Imports GalneRen.modEnumerations

Imports System.IO
Imports CYRITO

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vstrFilePath must name a readable text file; a failure to open it reaches the outer Catch
    ''' and is rethrown. lngEmployees only sets the progress bar's maximum and does not limit how
    ''' many rows are read.
    ''' </summary>
    Private Function ImportTaxCodeChanges(ByVal vstrFilePath As String, ByVal lngEmployees As Long) As Boolean

        Dim blnUpdated As Boolean
        Dim sInputLine As String
        Dim objReader As System.IO.StreamReader
        Dim blnFirstRecord As Boolean
        Dim strValue As String
        Dim colCompanys As clsCompanys
        Dim colAllCompanys As clsCompanys
        Dim colEmployees As clsEmployees
        Dim colEmployeesForCompanys As clsEmployeesForCompanys
        Dim colTaxDistricts As clsTaxDistricts
        Dim colPayrollStatuss As clsLUPayrollStatuss
        Dim objPreviousEmployments As clsPreviousEmployments
        Dim colTaxDistricts2 As clsTaxDistricts
        Dim dtmReceivedDate As Date
        Dim dtmEffectiveDate As Date
        Dim dtmDateAssigned As Date
        Dim sgYearsGross As Double
        Dim sgTaxPaidInYear As Double
        Dim lngTotalGrossYTD As Long
        Dim lngTotalTaxYTD As Long
        Dim i As Integer
        Dim T As System.Exception
        Dim objCompany As clsCompany
        Dim objCompany2 As clsCompany
        Dim objEmployee As clsEmployee
        Dim objProgress As frmProgress
        Dim objReportValues As clsReportValues
        Dim objPreviousEmployment As clsPreviousEmployment
        Dim objTaxDistrict As clsTaxDistrict
        Dim strCompanyName As String
        Dim strTaxRef As String
        Dim strFirstNames As String
        Dim strEmployeeNINumber As String
        Dim strEmployeeIDNumber As String
        Dim strFormType As String
        Dim strNewTaxCode As String
        Dim strNewTaxBasisDesc As String
        Dim strLastPayPeriod As String
        Dim strLeaverReason As String
        Dim strSurname As String
        Dim strClientNumber As String
        Dim strGetTaxCode As String
        Dim strInvalidDataReason As String
        Dim strInvalidTaxReason As String
        Dim strDateApp As String
        Dim strDontTest As String
        Dim strCompanyPK As String
        Dim strOldTaxCode As String
        Dim strOtherSurname As String
        Dim strAuditDetailsOld As String
        Dim strTaxCodeAuditOld As String
        Dim strValuesFromPD As String
        Dim blnInvalidData As Boolean
        Dim blnLeaver As Boolean
        Dim blnFound As Boolean
        Dim blnEmploymentFound As Boolean
        Dim blnFoundEmployment As Boolean
        Dim blnSuccess As Boolean
        Dim iPos As Integer
        Dim lngCompanyProgress As Long
        Dim lngFailedUpdates As Long
        Dim lngTaxDistrict2 As Long
        Dim lngCompanyPK As Long
        Dim lngRecordsUpdated As Long
        Dim lngEmployeeId As Integer
        Dim intCount As Integer

        ' Strings start empty so that the .Length tests further down never run on Nothing; the
        ' per-row values are cleared again at the top of each row.
        strValue = ""
        strCompanyName = ""
        strTaxRef = ""
        strFirstNames = ""
        strEmployeeNINumber = ""
        strEmployeeIDNumber = ""
        strFormType = ""
        strNewTaxCode = ""
        strNewTaxBasisDesc = ""
        strLastPayPeriod = ""

        ' objCompany is kept from row to row and is tried first as the company for the next row's
        ' PAYE reference, so it must not be reset per row.
        colEmployeesForCompanys = New clsEmployeesForCompanys
        objEmployee = New clsEmployee
        colCompanys = New clsCompanys
        objCompany = New clsCompany
        objCompany2 = New clsCompany
        strLeaverReason = ""
        strSurname = ""
        strClientNumber = ""

        blnFoundEmployment = False

        strGetTaxCode = ""
        strInvalidDataReason = ""
        strInvalidTaxReason = ""
        colTaxDistricts = New clsTaxDistricts
        objPreviousEmployment = New clsPreviousEmployment
        objPreviousEmployments = New clsPreviousEmployments
        colTaxDistricts2 = New clsTaxDistricts

        strDateApp = ""
        strDontTest = ""
        strCompanyPK = ""
        strOldTaxCode = ""

        Try
            ' The file is opened first so that a missing file goes straight to the outer Catch,
            ' which closes only what was created.
            objReader = File.OpenText(vstrFilePath)
            blnFirstRecord = True

            colAllCompanys = New clsCompanys
            ' colAllCompanys holds every company for the sibling search at field 4; the fallback
            ' lookup there refills this same collection, so later rows search whatever that lookup
            ' last returned.
            blnSuccess = gobjCYRITO.TorteTecSelectEntities("Company", TorteTecFieldSelectionEnum.qgFieldsAll, colAllCompanys, Nothing, TorteTecSortOrderEnum.qgAscending)

            'Initialise the progress bar
            objProgress = New frmProgress
            ' The bar runs from 0 to the caller's employee count, one step per data row; the value
            ' set at the end of each row is capped at Maximum.
            With objProgress.prgProgress
                .Minimum = 0
                .Maximum = lngEmployees
                .Value = 0
                .Visible = True
            End With

            objProgress.lblInfo.Text = "Tax Code update"

            objProgress.Show()

            ' lngTaxDistrict2 becomes the key of the '(None)' tax district and is used as
            ' FKTaxDistrict on previous-employment records; it stays 0 if the select fails or no
            ' such district exists.
            If gobjCYRITO.TorteTecSelectEntities("taxDistrict", TorteTecFieldSelectionEnum.qgFieldsAll, colTaxDistricts, Nothing, TorteTecSortOrderEnum.qgAscending) Then
                ' The first entry is tested by Description, the scan below by TaxDistrict; if
                ' several entries match in the scan, the last one wins.
                If colTaxDistricts(1).Description = "(None)" Then
                    lngTaxDistrict2 = colTaxDistricts(1).PKTaxDistrict
                Else
                    For Each objTaxDistrict In colTaxDistricts.CollectionObj
                        If objTaxDistrict.TaxDistrict = "(None)" Then
                            lngTaxDistrict2 = objTaxDistrict.PKTaxDistrict
                        End If
                    Next
                End If
            End If

            ' Each pass handles one data row; header and continuation lines are taken inside the
            ' pass by extra ReadLine calls, so one row can span several physical lines.
            Do Until objReader.EndOfStream

                sInputLine = objReader.ReadLine

                ' Expected layout: the first line is ignored, the second must be a header, and the
                ' third is the first data row.
                If blnFirstRecord = True Then
                    blnFirstRecord = False
                    sInputLine = objReader.ReadLine

                    If objReader.EndOfStream = False Then
                        ' The header is rejected only when it has neither phrase, since both
                        ' IndexOf results must be -1. Exit Do jumps to the summary message, which
                        ' then reports zero updates.
                        If sInputLine.IndexOf("Tax code") = -1 And sInputLine.IndexOf("Effective date") = -1 Then
                            Call DisplayValidationMessage("Invalid file format")
                            Exit Do
                        End If
                        ' The header must also name a TAX REGIME column, in any letter case; files
                        ' without it are refused with guidance on how the export was made.
                        If UCase(sInputLine).IndexOf(UCase("TAX REGIME")) = -1 Then
                            Call DisplayValidationMessage("Invalid file format." & vbCrLf & vbCrLf & "Ensure your export files have been created using version 2.4.2 or later of the PAYE Desktop viewer.")
                            Exit Do
                        End If
                        ' Moves past the header so the rest of the pass works on the first data
                        ' row.
                        sInputLine = objReader.ReadLine
                    Else
                        ' If the stream ended right after the header, this read returns Nothing
                        ' and the checks below leave the loop.
                        sInputLine = objReader.ReadLine
                    End If
                End If

                'Remove any commas from the record:
                If sInputLine Is Nothing Then Exit Do
                ' strDontTest only serves to spot a line made of commas alone. Such a line, like
                ' an empty one, starts a new section: the next line must be another header and the
                ' one after it is the data row.
                strDontTest = sInputLine.Replace(",", "")
                If sInputLine.Length = 0 Then
                    sInputLine = objReader.ReadLine
                    If sInputLine Is Nothing Then Exit Do
                    If sInputLine.IndexOf("Tax code") = -1 And sInputLine.IndexOf("Effective date") = -1 Then
                        Call DisplayValidationMessage("Invalid file format")
                        Exit Do
                    End If
                    sInputLine = objReader.ReadLine
                Else
                    If strDontTest.Length = 0 Then
                        sInputLine = objReader.ReadLine
                        If sInputLine Is Nothing Then Exit Do
                        If sInputLine.IndexOf("Tax code") = -1 And sInputLine.IndexOf("Effective date") = -1 Then
                            Call DisplayValidationMessage("Invalid file format")
                            Exit Do
                        End If
                        sInputLine = objReader.ReadLine
                    End If
                End If

                If sInputLine Is Nothing Then Exit Do
                ' A second blank line straight after a section break gets the same header test, so
                ' at most two breaks in a row are absorbed per pass.
                If sInputLine.Length = 0 Then
                    sInputLine = objReader.ReadLine
                    If sInputLine Is Nothing Then Exit Do
                    If sInputLine.IndexOf("Tax code") = -1 And sInputLine.IndexOf("Effective date") = -1 Then
                        Call DisplayValidationMessage("Invalid file format")
                        Exit Do
                    End If
                    sInputLine = objReader.ReadLine
                    If sInputLine Is Nothing Then Exit Do
                End If

                ' Per-row values are cleared here, while blnLeaver and blnInvalidData are cleared
                ' at the end of the row and strLeaverReason only when it is reported.
                strGetTaxCode = ""
                strInvalidDataReason = ""
                strInvalidTaxReason = ""
                objEmployee = Nothing
                strNewTaxCode = ""
                sgYearsGross = 0
                sgTaxPaidInYear = 0
                strEmployeeIDNumber = ""
                strEmployeeNINumber = ""
                strClientNumber = ""

                ' Any exception while splitting or converting fields lands in the Catch below,
                ' which records column i and the last value, marks the row invalid and skips the
                ' remaining fields.
                Try
                    ' Fields are numbered 1 to 19 in file order; a row can end early on a lone
                    ' quote line or on an empty line at field 17.
                    For i = 1 To 19

                        If sInputLine.Length > 0 Then
                            ' A line that is exactly a comma and a quote means the field continues
                            ' on the next line. Maximum is set, not added to, as the employee
                            ' count plus 10, so repeated split fields keep the same fixed margin.
                            If sInputLine = ",""" Then
                                'Null field so read the next line and then get the next value:
                                sInputLine = objReader.ReadLine
                                strValue = GetNextStr(sInputLine, """,""")
                                objProgress.prgProgress.Maximum = lngEmployees + 10
                            ElseIf sInputLine = """" Then
                                sInputLine = objReader.ReadLine
                                Exit For

                            Else
                                ' Substring(0, 2) throws on a one-character line other than a
                                ' quote, which the Catch reports as a column format error. Lines
                                ' starting with two commas or with a comma and two apostrophes are
                                ' split on a plain comma; other lines use the quote-comma-quote
                                ' delimiter.
                                If sInputLine.Substring(0, 2) = ",," Then
                                    strValue = GetNextStr(sInputLine, ",")
                                Else
                                    If sInputLine.StartsWith(",''") Then
                                        strValue = GetNextStr(sInputLine, ",")
                                    Else
                                        ' GetNextStr is called twice and only the second result is
                                        ' kept, so each field on a quoted line takes two delimited
                                        ' pieces from sInputLine.
                                        strValue = GetNextStr(sInputLine, """,""")
                                        strValue = GetNextStr(sInputLine, """,""")
                                    End If
                                End If
                            End If
                        Else
                            ' An empty line at field 17 ends the row. At any other field the next
                            ' line is read and three pieces are taken from it, the third being
                            ' kept.
                            If i = 17 Then
                                'We are at the end of the row:
                                Exit For
                            Else
                                sInputLine = objReader.ReadLine
                                strValue = GetNextStr(sInputLine, """,""")
                                strValue = GetNextStr(sInputLine, """,""")
                                strValue = GetNextStr(sInputLine, """,""")
                            End If
                        End If

                        ' Values are stored by position; the form type from field 11 decides how
                        ' fields 14 to 18 are read, so a row whose type is not P6, P6B or P9
                        ' leaves those fields unused.
                        Select Case i
                            Case 1
                                'Blank field
                            Case 2
                                strOtherSurname = strValue
                            Case 3
                                ' blnFound is reset here and again at field 4, so a row never
                                ' inherits a company match from the previous row even though
                                ' objCompany itself is kept.
                                blnFound = False
                                strCompanyName = ""
                                strCompanyName = strValue

                                ' strFormType still holds the previous row's value here because
                                ' field 11 is read later.
                                objProgress.lblInfo.Text = "Tax Code update " & strFormType & " " & strCompanyName

                            Case 4
                                strTaxRef = strValue
                                objProgress.lblInfo.Text = objProgress.lblInfo.Text & " " & strTaxRef

                                strCompanyPK = ""
                                ' The tax reference is expected as district/reference with a
                                ' numeric district, e.g. "123/AB456". A blank value is reported
                                ' as blank below.
                                If strTaxRef.Length > 0 AndAlso (strTaxRef.Length < 3 OrElse IsNumeric(strTaxRef.Substring(0, 3)) = False) Then
                                    ' Parsing carries on after an invalid mark so every field is
                                    ' still read; the reason is reported once the row ends.
                                    blnInvalidData = True
                                    strInvalidDataReason = "PAYE reference is in invalid format."
                                End If

                                'It is possible that a tax ref can be reused for example a split which no longer exists. As such, a closed company may exist for the PD/Tax Ref combination
                                'Search for an open company first:
                                blnFound = False
                                ' A blank reference stores its reason in strInvalidTaxReason,
                                ' which is reported only when no invalid-data reason exists.
                                If strValue.Length = 0 Then
                                    blnFound = False
                                    blnInvalidData = True
                                    strInvalidTaxReason = "PAYE reference is blank."
                                Else
                                    ' objCompany here is the company matched on an earlier row;
                                    ' reusing it avoids the reference lookup when consecutive rows
                                    ' share an employer.
                                    If objCompany IsNot Nothing Then
                                        If (objCompany.TaxRef Is Nothing = False) And (objCompany.Closed = False) Then
                                            strDateApp = ""
                                            ' strDateApp is reused to hold the district text; the
                                            ' reference compared is district, slash, company
                                            ' TaxRef, upper-cased on both sides. Example: district
                                            ' '123' and TaxRef 'ab456' give '123/AB456'.
                                            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", objCompany.FKTaxDistrict, colTaxDistricts2) Then
                                                strDateApp = colTaxDistricts2(1).TaxDistrict
                                            End If
                                            If strTaxRef.ToUpper = strDateApp & "/" & objCompany.TaxRef.ToUpper Then
                                                'We have found the company from the Tax ref:
                                                blnFound = True
                                                strCompanyName = objCompany.CompanyName

                                                objProgress.lblInfo.Text = "Tax Code update " & strFormType & " " & strCompanyName

                                                ' strCompanyPK is a comma-terminated list of company
                                                ' keys, such as '12,'; field 9 consumes it to look
                                                ' for the employee in each listed company.
                                                strCompanyPK = strCompanyPK & CStr(objCompany.PKCompany) & ","
                                                'Now search for any other companies with the same tax ref and add the companyPKs to strCompanyPK - ensuring the owning company is not duplicated:
                                                objCompany2 = New clsCompany
                                                If colAllCompanys.Count > 1 Then
                                                    For Each objCompany2 In colAllCompanys.CollectionObj
                                                        ' Prefixing a comma makes Contains match whole keys
                                                        ' only. Example: with strCompanyPK '12,', key 2 is
                                                        ' tested as ',2,' against ',12,' and is added, while
                                                        ' key 12 finds ',12,' and is skipped. Siblings must
                                                        ' share both the reference text and FKTaxDistrict.
                                                        If (strTaxRef.ToUpper = strDateApp & "/" & objCompany2.TaxRef.ToUpper) And (objCompany2.FKTaxDistrict = objCompany.FKTaxDistrict) And (("," & strCompanyPK).Contains("," & CStr(objCompany2.PKCompany) & ",") = False) Then
                                                            strCompanyPK = strCompanyPK & CStr(objCompany2.PKCompany) & ","
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If
                                    End If
                                    If blnFound = False Then
                                        ' The text after the slash is passed to the lookup; with
                                        ' no slash iPos is -1 and the whole value is used.
                                        iPos = strValue.IndexOf("/")
                                        strDateApp = strValue.Substring(iPos + 1)
                                        'Now get the open company with this taxref from the master data file:
                                        Call gobjCYRITO.TorteTecSelectCompanyByTaxRef(strDateApp, colAllCompanys)
                                        Dim objCompanyMatch As clsCompany = Nothing
                                        ' Every match adds its key, so several companies may be
                                        ' searched for the employee; objCompanyMatch keeps the
                                        ' last match so objCompany ends as a matched company, or
                                        ' Nothing, rather than the last one iterated.
                                        For Each objCompany In colAllCompanys.CollectionObj

                                            strDateApp = ""
                                            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", objCompany.FKTaxDistrict, colTaxDistricts2) Then
                                                strDateApp = colTaxDistricts2(1).TaxDistrict
                                            End If
                                            ' Same district/reference comparison as above, now
                                            ' over the companies the lookup returned; closed
                                            ' companies are not excluded here but are skipped at
                                            ' field 9.
                                            If strTaxRef.ToUpper = strDateApp & "/" & objCompany.TaxRef.ToUpper Then
                                                'We have found the company from the Tax ref:
                                                blnFound = True
                                                strCompanyName = objCompany.CompanyName

                                                objProgress.lblInfo.Text = "Tax Code update " & strFormType & " " & strCompanyName

                                                strCompanyPK = strCompanyPK & CStr(objCompany.PKCompany) & ","
                                                objCompanyMatch = objCompany
                                            End If
                                        Next
                                        objCompany = objCompanyMatch
                                    End If
                                    ' Clearing objCompany stops the next row from trying an
                                    ' unmatched company first.
                                    If blnFound = False Then
                                        objCompany = Nothing
                                        blnInvalidData = True
                                        strInvalidDataReason = "Tax District reference " & strTaxRef & " can not be found."
                                    End If
                                End If

                            Case 5
                                strSurname = strValue

                            Case 6
                                strFirstNames = strValue

                            Case 7

                            Case 8
                                strEmployeeNINumber = strValue

                            Case 9
                                If IsNumeric(strValue) = True Then
                                    strEmployeeIDNumber = strValue
                                Else
                                    strEmployeeIDNumber = strValue
                                End If

                                blnUpdated = False
                                blnEmploymentFound = False

                                ' The employee is looked up only when field 4 found a company;
                                ' otherwise the row is already marked invalid.
                                If blnFound = True Then
                                    colEmployees = New clsEmployees

                                    ' Each listed company is tried in turn; the loop relies on
                                    ' GetNextStr removing the key it returns so strCompanyPK ends
                                    ' empty, and when several open companies yield an employee the
                                    ' last one found is kept.
                                    Do Until strCompanyPK.Length = 0

                                        lngCompanyPK = CLng(GetNextStr(strCompanyPK, ","))

                                        If gobjCYRITO.TorteTecSelectEntity("Company", lngCompanyPK, colCompanys) Then
                                            strClientNumber = colCompanys(1).ClientNumber
                                        End If

                                        ' Closed companies are skipped, so a reference reused by a
                                        ' closed company does not pick up its employees.
                                        If colCompanys(1).Closed = False Then

                                            ' The payroll ID is tried first; the NI number is used
                                            ' only when the ID gives a key below 1.
                                            lngEmployeeId = gobjCYRITO.TorteTecReturnEmployeePKFromIRPRNumber(strEmployeeIDNumber, lngCompanyPK)
                                            If lngEmployeeId < 1 Then
                                                lngEmployeeId = gobjCYRITO.TorteTecReturnEmployeePKFromNINumber(strEmployeeNINumber, lngCompanyPK)
                                            End If
                                            If lngEmployeeId > 0 Then
                                                colEmployees = New clsEmployees
                                                If gobjCYRITO.TorteTecSelectEntity("Employee", lngEmployeeId, colEmployees) Then
                                                    objEmployee = colEmployees(1)
                                                End If
                                                colPayrollStatuss = New clsLUPayrollStatuss
                                                ' A matched employee whose payroll status is
                                                ' 'Leaver' is not updated; the row is counted as
                                                ' failed and the reason is reported once.
                                                If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", objEmployee.FKLUPayrollStatus, colPayrollStatuss) Then
                                                    If colPayrollStatuss(1).PayrollStatus = "Leaver" Then
                                                        blnLeaver = True
                                                        strLeaverReason = "Employee is a leaver."
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Loop
                                    ' objEmployee was set to Nothing at the start of the row, so
                                    ' Nothing here means no listed company yielded an employee.
                                    If objEmployee Is Nothing Then
                                        blnLeaver = True
                                        strLeaverReason = "Could not identify Employee by Payroll ID or NI Number."
                                    End If
                                End If
                            Case 10
                                ' The received date defaults to 01/01/1800 whenever the field is
                                ' blank or not a date.
                                dtmReceivedDate = CDate("01/01/1800")
                                If strValue.Length > 0 Then
                                    If IsDate(strValue) = True Then
                                        dtmReceivedDate = CDate(strValue)
                                    End If
                                End If
                            Case 11
                                strFormType = strValue

                                ' The test ignores case; any other type marks the row as a leaver,
                                ' so it is reported, counted as failed and not applied.
                                If strFormType.ToUpper <> "P6" And strFormType.ToUpper <> "P6B" And strFormType.ToUpper <> "P9" Then
                                    blnLeaver = True
                                    strLeaverReason = "Form type in invalid format."
                                End If

                            Case 12
                                strOldTaxCode = Trim(strValue)

                            Case 13
                                ' The tax code arrives in two fields that are joined; field 12 is
                                ' trimmed but field 13 is not. Example: ' 1257 ' and 'L' give
                                ' '1257L'.
                                strNewTaxCode = strOldTaxCode & strValue
                            Case 14
                                ' For P9 rows field 14 is the effective date; for P6 and P6B it is
                                ' the basis marker tested later, where 'X' selects week 1/month 1.
                                If strFormType.ToUpper = "P9" Then
                                    dtmEffectiveDate = CDate("01/01/1800")
                                    If IsDate(strValue) = True Then
                                        dtmEffectiveDate = CDate(strValue)
                                    End If
                                Else
                                    strNewTaxBasisDesc = strValue
                                End If
                            Case 15
                                If strFormType.ToUpper = "P9" Then
                                    strLastPayPeriod = strValue
                                Else
                                    ' The year's gross stays 0 unless the field is numeric, and 0
                                    ' means no previous-employment change for pay.
                                    sgYearsGross = 0
                                    If IsNumeric(strValue) = True Then
                                        If strValue.Length > 0 Then
                                            sgYearsGross = CDbl(strValue)
                                        End If
                                    End If
                                End If
                            Case 16
                                ' Fields 16 to 18 are read only for P6 and P6B rows.
                                If strFormType.ToUpper = "P6" Or strFormType.ToUpper = "P6B" Then
                                    sgTaxPaidInYear = 0
                                    If IsNumeric(strValue) = True And strValue.Length > 0 Then
                                        sgTaxPaidInYear = CDbl(strValue)
                                    End If
                                End If
                            Case 17
                                If strFormType.ToUpper = "P6" Or strFormType.ToUpper = "P6B" Then
                                    ' The P6/P6B effective date takes the same 01/01/1800 default
                                    ' when the field is not a date.
                                    dtmEffectiveDate = CDate("01/01/1800")
                                    If IsDate(strValue) = True Then
                                        dtmEffectiveDate = CDate(strValue)
                                    End If
                                End If
                            Case 18
                                If strFormType.ToUpper = "P6" Or strFormType.ToUpper = "P6B" Then

                                    If strValue.Length > 0 Then
                                        strLastPayPeriod = strValue
                                    Else
                                        ' A blank field 18 sets a reason but not blnLeaver, so the
                                        ' reason is reported only if the row is also marked as a
                                        ' leaver or invalid.
                                        strLeaverReason = "Actioned in invalid format."
                                    End If
                                End If
                            Case 19

                        End Select

                        ' Leaver reasons are written as soon as they arise and then cleared, so
                        ' each reason yields one anomaly record even though the field loop carries
                        ' on.
                        If blnLeaver = True Then
                            If strLeaverReason.Length <> 0 Then
                                blnSuccess = InsertReportPayAnomalyRecord(strSurname, strEmployeeIDNumber, "PDV:" & strEmployeeNINumber & " " & strLeaverReason, strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                                strLeaverReason = ""
                            End If
                        End If
                    Next i

                Catch T

                    ' i and strValue still hold the failing column and its last parsed value,
                    ' which go into the anomaly text.
                    blnSuccess = InsertReportPayAnomalyRecord(strSurname, strEmployeeIDNumber, "PDV:" & strEmployeeNINumber & " Column " & i & " " & strValue & " is in an invalid format.", strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                    blnInvalidData = True

                End Try

                ' An invalid row writes at most two records: any pending leaver reason, then the
                ' first non-empty one of the invalid-data, tax-code and invalid-tax reasons.
                If blnInvalidData = True Then
                    If objCompany IsNot Nothing Then
                        strClientNumber = objCompany.ClientNumber
                    End If
                    If strLeaverReason.Length > 0 Then
                        blnSuccess = InsertReportPayAnomalyRecord(strSurname, strEmployeeIDNumber, "PDV:" & strEmployeeNINumber & " " & strLeaverReason, strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                    End If
                    If strInvalidDataReason.Length > 0 Then
                        ' The invalid-data record passes the client number with the company name,
                        ' and the reason instead of the tax reference in the last argument.
                        blnSuccess = InsertReportPayAnomalyRecord(strSurname, strEmployeeIDNumber, "PDV:" & strEmployeeNINumber & " " & strInvalidDataReason, strClientNumber & " " & strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strInvalidDataReason)
                    Else
                        If strGetTaxCode.Length > 0 Then
                            blnSuccess = InsertReportPayAnomalyRecord(strSurname, strEmployeeIDNumber, "PDV:" & strEmployeeNINumber & " " & strGetTaxCode, strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                        Else
                            If strInvalidTaxReason.Length > 0 Then
                                blnSuccess = InsertReportPayAnomalyRecord(strSurname, strEmployeeIDNumber, "PDV:" & strEmployeeNINumber & " " & strInvalidTaxReason, strCompanyName, strClientNumber, strClientNumber & " " & strCompanyName & " " & strTaxRef)
                            End If
                        End If
                    End If

                    ' Each invalid or leaver row adds one to lngFailedUpdates, which decides
                    ' whether the anomaly report opens after the loop.
                    lngFailedUpdates = lngFailedUpdates + 1
                Else
                    If blnLeaver = True Then
                        lngFailedUpdates = lngFailedUpdates + 1
                    Else

                        ' Only valid, non-leaver rows reach this point, so objEmployee is set and
                        ' the form type is one of P9, P6 or P6B.
                        Select Case strFormType.ToUpper
                            Case "P9"
                                ' A P9 row with no tax code changes nothing and is not counted as
                                ' failed.
                                If strNewTaxCode.Length > 0 Then
                                    strAuditDetailsOld = objEmployee.CurTaxCode
                                    objEmployee.NewTaxCode = strNewTaxCode
                                    objEmployee.NewTaxCodeTaxBasis = True 'Tax basis changes to Cumulative from W1M1

                                    dtmDateAssigned = objEmployee.NewTaxCodeEffectiveDate
                                    objEmployee.NewTaxCodeEffectiveDate = dtmEffectiveDate

                                    ' The audit record is written only after the employee saves
                                    ' successfully.
                                    If gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee) Then
                                        lngRecordsUpdated = lngRecordsUpdated + 1
                                        blnSuccess = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "PDV:New Tax Code added", strAuditDetailsOld, strNewTaxCode & " " & dtmEffectiveDate, gobjGlobalData.CurrentUser.UserName, False)
                                    End If
                                End If
                            Case "P6", "P6B"
                                strAuditDetailsOld = ""
                                ' The code is replaced only when one was supplied, but the
                                ' effective date and tax basis are always set for P6 and P6B rows.
                                If strNewTaxCode.Length > 0 Then
                                    strAuditDetailsOld = objEmployee.CurTaxCode
                                    objEmployee.NewTaxCode = strNewTaxCode
                                End If
                                strTaxCodeAuditOld = strAuditDetailsOld

                                ' The old effective date is kept for the audit text written after
                                ' the employee is saved.
                                dtmDateAssigned = objEmployee.NewTaxCodeEffectiveDate
                                objEmployee.NewTaxCodeEffectiveDate = dtmEffectiveDate

                                ' Only an exact 'X' selects week 1/month 1 (False); any other
                                ' value, blank included, selects cumulative (True). When the basis
                                ' flips, a note is added to strNewTaxCode, which from here on
                                ' serves only as audit text. Example: basis True and 'X' give
                                ' '1257L Tax Basis Changed to W1M1'.
                                If strNewTaxBasisDesc = "X" Then
                                    If objEmployee.NewTaxCodeTaxBasis = True Then
                                        strNewTaxCode = strNewTaxCode & " Tax Basis Changed to W1M1"
                                    End If
                                    objEmployee.NewTaxCodeTaxBasis = False
                                Else
                                    If objEmployee.NewTaxCodeTaxBasis = False Then
                                        strNewTaxCode = strNewTaxCode & " Tax Basis Changed to Cumulative"
                                    End If
                                    objEmployee.NewTaxCodeTaxBasis = True
                                End If

                                ' Previous-employment figures are written only when gross or tax
                                ' is above 0.
                                If sgYearsGross > 0 Or sgTaxPaidInYear > 0 Then
                                    ' A failed select and an empty result both lead to the insert
                                    ' branch below; an existing record is updated in place
                                    ' instead.
                                    If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", objEmployee.PKEmployee, objPreviousEmployments, "") = True Then

                                        If objPreviousEmployments.Count = 0 Then
                                            blnFoundEmployment = True
                                        Else
                                            ' Only the first existing record is changed. The
                                            ' before and after strings list just the amounts
                                            ' supplied, e.g. gross 1000 alone gives 'P45GP' with
                                            ' the old value, then 'P45GP 1000'.
                                            strAuditDetailsOld = ""
                                            strValuesFromPD = ""
                                            'Previous employment should be equal to 1
                                            If sgYearsGross > 0 Then
                                                strAuditDetailsOld = "P45GP " & CStr(objPreviousEmployments(1).P45GP)
                                                objPreviousEmployments(1).P45GP = sgYearsGross
                                                strValuesFromPD = "P45GP " & CStr(objPreviousEmployments(1).P45GP)
                                                objEmployee.P45GP = sgYearsGross
                                            End If
                                            If sgTaxPaidInYear > 0 Then
                                                strAuditDetailsOld = strAuditDetailsOld & " P45Tax " & CStr(objPreviousEmployments(1).P45Tax)
                                                objPreviousEmployments(1).P45Tax = sgTaxPaidInYear
                                                strValuesFromPD = strValuesFromPD & " P45Tax " & CStr(objPreviousEmployments(1).P45Tax)
                                                objEmployee.P45Tax = sgTaxPaidInYear
                                            End If

                                            ' With both amounts present the first record's other
                                            ' details are reset as well: the default leave date,
                                            ' the '(None)' district, last pay period 0, blank
                                            ' references and the employee's new code and basis.
                                            If sgYearsGross > 0 And sgTaxPaidInYear > 0 Then
                                                'Set P6 checkbox on employee screen to true:
                                                objEmployee.P6Details = True
                                                'Set the previous employment details:
                                                objPreviousEmployments(1).DateLeft = CDate("01/01/1800")
                                                objPreviousEmployments(1).EOYP45Part3Error = ""
                                                objPreviousEmployments(1).FKTaxDistrict = lngTaxDistrict2
                                                objPreviousEmployments(1).LastPayPeriod = 0
                                                objPreviousEmployments(1).NoPayUntilApril = False
                                                objPreviousEmployments(1).P11Tax = sgTaxPaidInYear
                                                objPreviousEmployments(1).P453CorrelationID = ""
                                                objPreviousEmployments(1).P453Status = ""
                                                objPreviousEmployments(1).CumulativeTaxBasis = objEmployee.NewTaxCodeTaxBasis
                                                objPreviousEmployments(1).StudentLoan = False
                                                objPreviousEmployments(1).TaxCode = objEmployee.NewTaxCode
                                                objPreviousEmployments(1).TaxRef = ""

                                            End If

                                            ' The audit uses the before and after strings built
                                            ' above and is written only when the update succeeds.
                                            If gobjCYRITO.TorteTecUpdateEntity("PreviousEmployment", objPreviousEmployments(1)) Then
                                                lngRecordsUpdated = lngRecordsUpdated + 1
                                                blnSuccess = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "Previous Employment value added", strAuditDetailsOld, strValuesFromPD, gobjGlobalData.CurrentUser.UserName, False)
                                            End If
                                        End If
                                    Else
                                        blnFoundEmployment = True
                                    End If

                                End If

                                ' objPreviousEmployment is one object created before the loop and
                                ' reused for every row that needs an insert. The flag is cleared
                                ' after every insert attempt, so it never carries over to later
                                ' rows.
                                If blnFoundEmployment = True Then
                                    strAuditDetailsOld = ""
                                    strValuesFromPD = ""
                                    ' Both amounts go onto the new record even when one is 0; only
                                    ' positive amounts are copied to the employee and listed in
                                    ' the audit text.
                                    objPreviousEmployment.P45GP = sgYearsGross
                                    If sgYearsGross > 0 Then
                                        strValuesFromPD = strValuesFromPD & " P45GP " & CStr(sgYearsGross)
                                        objEmployee.P45GP = sgYearsGross
                                    End If
                                    objPreviousEmployment.P45Tax = sgTaxPaidInYear
                                    If sgTaxPaidInYear > 0 Then
                                        strValuesFromPD = strValuesFromPD & " P45Tax " & CStr(sgTaxPaidInYear)
                                        objEmployee.P45Tax = sgTaxPaidInYear
                                    End If
                                    'Set the P6 checkbox on the Main Employee screen to be ticked, so that the previousEmployments get created when the employee is imported into PayForward:
                                    objEmployee.P6Details = True

                                    objPreviousEmployment.CumulativeTaxBasis = objEmployee.NewTaxCodeTaxBasis
                                    objPreviousEmployment.P45GP = sgYearsGross
                                    objPreviousEmployment.TaxCode = objEmployee.NewTaxCode
                                    objPreviousEmployment.P11Tax = sgTaxPaidInYear
                                    objPreviousEmployment.FKEmployee = objEmployee.PKEmployee
                                    objPreviousEmployment.FKTaxDistrict = lngTaxDistrict2

                                    ' A failed insert writes no audit and is not counted, but the
                                    ' employee is still saved below.
                                    If gobjCYRITO.TorteTecInsertEntity("PreviousEmployment", objPreviousEmployment, -1) = True Then
                                        lngRecordsUpdated = lngRecordsUpdated + 1
                                        blnSuccess = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "PDV:Previous Employment value added", "", strValuesFromPD, gobjGlobalData.CurrentUser.UserName, False)

                                    End If
                                    blnFoundEmployment = False
                                End If

                                'Update the Employee record with the tax code and Tax Code Effective data and Values from PD:
                                If gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee) = True Then
                                    ' This save carries the code, effective date, basis and any
                                    ' P45 amounts; the audit pairs the old code and date with the
                                    ' annotated new code and date. lngRecordsUpdated counts saves,
                                    ' so one P6 row can add two.
                                    lngRecordsUpdated = lngRecordsUpdated + 1
                                    blnSuccess = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "PDV:New Tax Code added", strTaxCodeAuditOld & " " & dtmDateAssigned, strNewTaxCode & " " & dtmEffectiveDate, gobjGlobalData.CurrentUser.UserName, False)
                                End If
                        End Select
                    End If
                End If

                ' Clearing the flags only after the row is fully handled is what keeps a leaver or
                ' invalid mark from reaching the next row.
                blnLeaver = False
                blnInvalidData = False

                lngCompanyProgress = lngCompanyProgress + 1

                ' Rows beyond Maximum (the employee count, or that plus 10 after a split field)
                ' leave the bar full instead of raising an out-of-range error.
                If lngCompanyProgress <= objProgress.prgProgress.Maximum Then
                    objProgress.prgProgress.Value = lngCompanyProgress
                End If

                ' DoEvents lets the progress window repaint and respond while the import runs on
                ' the UI thread.
                System.Windows.Forms.Application.DoEvents()

            Loop
            ' Reached at end of file and after every Exit Do, so a rejected header still shows the
            ' summary with zero updates.
            objReader.Close() : objReader.Dispose() : objReader = Nothing

            Call DisplayInformationMessage(lngRecordsUpdated & " Employees Updated. " & lngFailedUpdates & " Employees with invalid data.")
            ' Report 50 opens with the employee-update and PDV flags only when at least one row
            ' failed.
            If lngFailedUpdates > 0 Then
                objReportValues = New clsReportValues
                objReportValues.EmployeeUpdate = True
                objReportValues.PDV = True
                objReportValues.ReportId = 50

                Call InitReport(objReportValues, Nothing)
                objReportValues = Nothing
            End If

            ' The progress window is disposed only here and in the Catch, so it stays open while
            ' the summary message and report run.
            objProgress.Dispose()
            objProgress = Nothing

        Catch O As Exception

            ' Cleanup for any failure, including a file that cannot be opened; the exception is
            ' rethrown unchanged to the caller.
            If objReader IsNot Nothing Then objReader.Close()
            If objProgress IsNot Nothing Then objProgress.Dispose()
            Throw

        End Try

    End Function

End Class
