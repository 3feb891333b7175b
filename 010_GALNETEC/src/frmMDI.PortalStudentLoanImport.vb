' Reads a comma-separated student loan export, one employee notice per row, and applies SL1 start
' and SL2 stop notices to matching employee records, logging rows it cannot apply as pay
' anomalies. ImportPortalSLChanges checks for a "Plan type" header and then splits each row into
' twelve fields in a fixed order. The PAYE reference field picks the candidate companies, and the
' payroll ID field then finds the employee among them. Two flags carry a row's state across its
' fields: blnRefAnomaly for company reference problems and blnAnomaly for the rest, and either one
' stops the update. After the loop a summary is shown, and when any row was counted invalid an
' anomaly report is started.
Imports CYRITO.clsQTACBL
Imports GalneRen.clsShared
Imports System.ServiceProcess
Imports System.IO.Compression
Imports System.Xml.Serialization
Imports System.Security
Imports CYRITO
Imports TelreNia
Imports QPAYE1819
Imports GalneRen.Payroll
Imports Outlook = Microsoft.Office.Interop.Outlook
Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vstrFilePath is the export to read. lngEmployees only sets the progress bar maximum, so it
    ''' must be at least the number of data rows: each row advances the bar by one, and a value
    ''' above Maximum makes the assignment throw, which the outer handler rethrows.
    ''' </summary>
    Private Function ImportPortalSLChanges(ByVal vstrFilePath As String, ByVal lngEmployees As Long) As Boolean

        Dim blnOpeningLine As Boolean
        Dim msgText As String
        Dim recptCol As Outlook.Recipients
        Dim strMess As String = ""
        Dim strPresentEmployer As String = ""
        Dim strPapayeRef As String = ""
        Dim colCoEmployeesFC As New clsEmployeesForCompanys
        Dim objEmployee As New clsEmployee
        Dim objEmployees As clsEmployees
        Dim objCompany As New clsCompany
        Dim objCompanys As clsCompanys
        Dim strStartDate As String = ""
        Dim strContents As String = ""
        Dim strMessage As String = ""
        Dim strField As String = ""
        Dim blnFieldAdded As Boolean
        Dim blnOK As Boolean
        Dim strMessageType As String = ""
        Dim strLine As String = ""
        Dim errField As String = ""
        Dim recMessage As String = ""
        Dim strSQLOutcome As String = ""
        Dim strFilePath As String = ""
        Dim strEmployer As String = ""
        Dim fldCnt As Integer
        Dim dtEffectiveDate As Date
        Dim strCommand As String = ""
        Dim strValidationMessage As String = ""
        Dim clientNumber As String = ""
        Dim strTaxCode As String = ""
        Dim strPayrollId As String = ""
        Dim strName As String = ""
        Dim strTaxDistrict As String = ""
        Dim strTaxDistrictReference As String = ""
        Dim strNINumber As String = ""
        Dim taxDistrict As New clsTaxDistricts
        Dim strPayeReference As String = ""
        Dim strPayeDistrictRef As String = ""
        Dim AllCompanys As New clsCompanys
        Dim strCoPK As String = ""
        Dim Company As clsCompanys
        Dim intValidationCounter As Integer
        Dim valueTypeToLookFor As String = ""
        Dim strIRPRNumber As String
        Dim blnAnomalyInserted As Boolean
        Dim lngPKEmployee As Long
        Dim lngCoKey As Long
        Dim blnAnomaly As Boolean
        Dim blnRefAnomaly As Boolean
        Dim strErrorMessage As String = "", strFormType As String = ""
        Dim dtCeaseDate, dtEmployeeStudentLoanStartDate As Date
        Dim intCompany As Integer
        Dim objStudentLoan As clsEmployee
        Dim strStudentLoanType As String
        Dim blnImportStudentLoan As Boolean
        Dim lngPlanType As GalneRen.Payroll.Enums.StudentLoanPlanType
        Dim strPlanType As String
        Dim lngFKEmployee As Long
        Dim intEmployeePKFromPayeRef As Integer
        Dim intEmployeePK As Integer
        Dim lngTotalImports As Long
        Dim lngTotalSLUpdates As Long
        Dim lngTotalInvalidData As Long
        Dim lngCounter As Long
        Dim TotalEmployees As Long
        Dim objEmployeeToUpdate As clsEmployee
        Dim objClEmployee As clsEmployees
        Dim objPaystatus As clsLUPayrollStatuss
        Dim blnLegitEmployee As Boolean
        Dim strStartDateFromFile As String
        Dim strEmpStartDate As String
        Dim rptValues As clsReportValues
        Dim objEmployeesForCompanys As clsEmployeesForCompanys

        ' Declared before the Try so the outer Catch can dispose the reader and the progress form
        ' when anything fails.
        Dim file As System.IO.StreamReader = Nothing
        Dim frmProgress As frmProgress = Nothing

        Try

            file = System.IO.File.OpenText(vstrFilePath)

            ' Marks the first pass so the header handling below runs once.
            blnOpeningLine = True

            Dim strCounter As String
            Dim lngValidated As Long
            Dim lngTotalIncorrectRefs As Long


            Dim SLCompanys As New clsCompanys
            ' Preloads SLCompanys. Field 4 later passes it to TorteTecSelectCompanyByTaxRef and
            ' scans whatever it then holds.
            blnOK = gobjCYRITO.TorteTecSelectEntities("Company", 1, SLCompanys, Nothing, 0)

            frmProgress = New frmProgress
            With frmProgress.prgProgress
                .Minimum = 0
                .Maximum = lngEmployees
                .Value = 0
                .Visible = True
            End With

            frmProgress.lblInfo.Text = "Student Loan update"

            frmProgress.Show()


            'get line here
            Do While file.EndOfStream = False

                ' Each pass of the loop consumes one row, but on the first pass the header block
                ' may read further lines before the row is split.
                strContents = file.ReadLine

                If blnOpeningLine = True Then

                    blnOpeningLine = False

                    ' A blank first line means a header follows, and it must contain "Plan type";
                    ' anything else stops the import with a message. After an accepted header the
                    ' next line is read, and the same check runs once more in case a second blank
                    ' line and header follow.
                    If strContents.Length = 0 Then
                        strContents = file.ReadLine
                        If Not strContents.Contains("Plan type") Then
                            DisplayValidationMessage("Invalid file format." & vbCrLf & vbCrLf &
                                                     "Ensure your export files have been created using version 2.4.2 or later of the PAYE Desktop viewer.")
                            Exit Do
                        Else
                            strContents = file.ReadLine
                        End If
                    End If
                    If strContents.Length = 0 Then
                        strContents = file.ReadLine
                        If Not strContents.Contains("Plan type") Then
                            DisplayValidationMessage("Invalid file format")
                            Exit Do
                        Else
                            strContents = file.ReadLine
                        End If
                    End If
                    ' One more line is read here, so the line held at this point is skipped. With
                    ' a non-blank first line this simply drops that line; after a header it drops
                    ' the line that follows the header.
                    If Not file.EndOfStream Then strContents = file.ReadLine
                End If

                ' Per-row values are cleared so the previous row cannot leak into messages or
                ' matching. blnAnomaly and blnRefAnomaly are cleared at the end of each row
                ' instead, and objCompany is not cleared, so the company matched on the previous
                ' row is tried first in field 4.
                strStartDate = ""
                errField = ""
                strValidationMessage = ""
                objEmployee = Nothing
                strLine = ""
                strPayrollId = ""
                strNINumber = ""
                strPresentEmployer = ""
                lngPlanType = 0

                Try

                    'Make the counter 1 as the first field after the initial blank will be the date sent.
                    fldCnt = 1

                    ' Fields are taken strictly in order 1 to 12, and later cases rely on earlier
                    ' ones: field 8 uses blnOK and strCoPK from field 4, and anomaly records use
                    ' values gathered in fields 3 to 7. The loop depends on GetNextStr handing
                    ' back the next field from strContents on each call.
                    Do While fldCnt <= 12

                        'get the first string which should be a blank followed by ,
                        If strContents.Length > 0 Then
                            'If 2nd value is blank then next value starts with ",
                            If strContents = ",""" Then
                                ' A row holding only a comma and a quote continues on the next
                                ' physical line, whose fields are quoted and are split on ","
                                ' instead of a bare comma.
                                strContents = file.ReadLine
                                strField = GetNextStr(strContents, """,""")
                            ElseIf strContents.Length = 1 Then
                                'deal with last value
                                strField = GetNextStr(strContents, ",")
                            ElseIf strContents.Substring(0, 2) = ",," Then
                                strField = GetNextStr(strContents, ",")
                            ElseIf strContents.Substring(0, 2) = ",''" Then
                                strField = GetNextStr(strContents, ",")
                            Else
                                ' Ordinary fields lose their quotes: each quote becomes a space
                                ' and the result is trimmed, so "AB123" gives AB123.
                                strField = GetNextStr(strContents, ",")
                                strField = Trim(strField.Replace("""", " "))
                            End If
                        Else
                            ' Once the row text is used up, the remaining fields are empty strings
                            ' and are validated as such.
                            strField = ""
                        End If

                        Select Case fldCnt
                            Case 1
                                'first field can be ignore as it is blank field

                            Case 2
                                ' Stored, but not read again below.
                                strFilePath = strField
                            Case 3          'client name

                                blnOK = False
                                clientNumber = ""

                                clientNumber = strField
                                ' Appended to the progress caption; field 4 then replaces the
                                ' caption with the PAYE reference.
                                frmProgress.lblInfo.Text = frmProgress.lblInfo.Text & " " & clientNumber

                            Case 4

                                strPayeDistrictRef = strField
                                frmProgress.lblInfo.Text = "Student Loan update " & strPayeDistrictRef
                                strCoPK = ""

                                'test to see if PAYE ref is in correct format - if not reject
                                If strPayeDistrictRef.Length > 0 AndAlso (strPayeDistrictRef.Length < 3 OrElse Not IsNumeric(strPayeDistrictRef.Substring(0, 3))) Then
                                    blnRefAnomaly = True
                                    errField = "PAYE reference is in invalid format."
                                End If
                                blnOK = False
                                ' A blank reference only sets strValidationMessage, which the
                                ' blnRefAnomaly branch records after the row.
                                If strField.Length = 0 Then
                                    blnOK = False
                                    blnRefAnomaly = True
                                    strValidationMessage = "PAYE reference is blank."
                                Else

                                    'look in the companies object to see if paye ref is contained in 
                                    'Or test scheme ref

                                    If Not objCompany Is Nothing Then
                                        ' The previous row's company is tried first and is skipped
                                        ' when it is closed or has no tax reference. Because And
                                        ' does not short-circuit, Closed is read even when TaxRef
                                        ' is Nothing.
                                        If Not objCompany.TaxRef Is Nothing And Not objCompany.Closed Then

                                            strTaxDistrictReference = ""

                                            'get the tax district reference before looking for comparison
                                            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", CInt(objCompany.FKTaxDistrict), taxDistrict) = True Then
                                                strTaxDistrictReference = taxDistrict(1).TaxDistrict
                                            End If

                                            ' A match needs district, then "/", then the tax
                                            ' reference. The file value and TaxRef are upper-cased
                                            ' but the district text is not, so district 123 with
                                            ' TaxRef ab456 matches a file value of 123/AB456. A
                                            ' match adds the company key to strCoPK, a comma-ended
                                            ' list such as "12,".
                                            If strPayeDistrictRef.ToUpper = strTaxDistrictReference & "/" & objCompany.TaxRef.ToUpper Then
                                                blnOK = True
                                                strCoPK = strCoPK & objCompany.PKCompany & ","
                                                clientNumber = objCompany.CompanyName
                                                frmProgress.lblInfo.Text = "Tax Code update " & strFormType & " " & clientNumber

                                            End If
                                        End If

                                    End If

                                    ' On a cache miss, the companies are searched in the database
                                    ' by the tax reference part of the value.
                                    If blnOK = False Then
                                        'if scheme ID is not in the object above 
                                        'go to database and get it from the scheme ID
                                        intValidationCounter = strPayeDistrictRef.IndexOf("/")

                                        ' Takes the text after the first slash. With no slash,
                                        ' IndexOf gives -1, so the whole value is used.
                                        strPayeReference = strPayeDistrictRef.Substring(intValidationCounter + 1)

                                        ' The result of this call is not checked. The loop below
                                        ' scans whatever SLCompanys then holds, and only the
                                        ' district-and-reference comparison decides a match.
                                        If gobjCYRITO.TorteTecSelectCompanyByTaxRef(strPayeReference, SLCompanys) = True Then
                                        End If

                                        ' Every company sharing the tax reference is checked,
                                        ' because only the district part tells them apart.
                                        ' objCompany is left as the last matching company,
                                        ' which becomes the cache for the next row.
                                        Dim objCompanyMatch As clsCompany = Nothing
                                        For Each objCompany In SLCompanys.CollectionObj


                                            strTaxDistrictReference = ""

                                            'get the tax district reference before looking for comparison
                                            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", CInt(objCompany.FKTaxDistrict), taxDistrict) = True Then
                                                strTaxDistrictReference = taxDistrict(1).TaxDistrict
                                            End If

                                            If strPayeDistrictRef.ToUpper = strTaxDistrictReference & "/" & objCompany.TaxRef.ToUpper Then
                                                blnOK = True
                                                clientNumber = objCompany.CompanyName
                                                frmProgress.lblInfo.Text = "Tax Code update " & strFormType & " " & clientNumber

                                                ' Several companies can match, giving a list such as
                                                ' "12,34,", and field 8 searches each of them for
                                                ' the employee.
                                                strCoPK = strCoPK & objCompany.PKCompany & ","
                                                objCompanyMatch = objCompany
                                            End If

                                        Next 'objcompany
                                        objCompany = objCompanyMatch
                                    End If
                                    ' When no company matched, the cache is cleared so the next
                                    ' row goes straight to the database, and the row is marked as
                                    ' a reference anomaly.
                                    If blnOK = False Then
                                        objCompany = Nothing
                                        blnRefAnomaly = True
                                        errField = "Tax District reference " & strPayeDistrictRef & " can not be found."
                                    End If
                                End If

                            Case 5

                                strPapayeRef = strField

                            Case 6          'Employer name

                                strEmployer = strField
                                ' strCommand is the first value passed to every anomaly record for
                                ' the row. It is not cleared per row, so an error raised before
                                ' field 6 still carries the previous row's value.
                                strCommand = strEmployer & " " & strPapayeRef


                            Case 7

                                strNINumber = strField

                            Case 8

                                If IsNumeric(strField) Then
                                    ' Both branches keep the field as it stands, so any payroll ID
                                    ' text is accepted.
                                    strPayrollId = strField
                                Else
                                    strPayrollId = strField
                                End If

                                blnLegitEmployee = False
                                blnFieldAdded = False


                                ' Employee matching runs only when field 4 found a company. blnOK
                                ' still holds that result because fields 5 to 7 do not touch it.
                                If blnOK Then

                                    objEmployees = New clsEmployees
                                    Do While strCoPK.Length <> 0

                                        strPresentEmployer = ""
                                        ' Keys are taken from strCoPK one at a time until the list
                                        ' is empty.
                                        lngCoKey = CLng(GetNextStr(strCoPK, ","))

                                        'get Employers PAYE reference
                                        If gobjCYRITO.TorteTecSelectEntity("Company", CInt(lngCoKey), AllCompanys) = True Then
                                            strPresentEmployer = AllCompanys(1).ClientNumber
                                        End If

                                        ' Closed companies are skipped. AllCompanys(1) is read
                                        ' whether or not the select above succeeded.
                                        If AllCompanys(1).Closed = False Then

                                            'First see if payrollID can be matched on employer 
                                            intEmployeePKFromPayeRef = gobjCYRITO.TorteTecReturnEmployeePKFromIRPRNumber(strPayrollId, CInt(lngCoKey))

                                            'if not get the employee using the NI Number
                                            If intEmployeePKFromPayeRef < 1 Then
                                                intEmployeePKFromPayeRef = gobjCYRITO.TorteTecReturnEmployeePKFromNINumber(strNINumber, CInt(lngCoKey))
                                            End If

                                            If intEmployeePKFromPayeRef > 0 Then

                                                objEmployees = New clsEmployees
                                                ' When several companies yield an employee,
                                                ' objEmployee ends as the last one found.
                                                If gobjCYRITO.TorteTecSelectEntity("Employee", intEmployeePKFromPayeRef, objEmployees) = True Then
                                                    objEmployee = objEmployees(1)
                                                End If

                                                objPaystatus = New clsLUPayrollStatuss

                                                ' A leaver is recorded as an anomaly, so no student
                                                ' loan change is applied to them.
                                                If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", CInt(objEmployee.FKLUPayrollStatus), objPaystatus) = True Then
                                                    If objPaystatus(1).PayrollStatus = "Leaver" Then
                                                        blnAnomaly = True
                                                        strErrorMessage = "Employee is a leaver."
                                                    End If
                                                End If

                                            End If

                                        End If

                                    Loop

                                    ' objEmployee was set to Nothing at the start of the row, so
                                    ' Nothing here means no company gave a match.
                                    If objEmployee Is Nothing Then
                                        blnAnomaly = True
                                        strErrorMessage = "Could not identify Employee by Payroll ID or NI Number."
                                    End If

                                End If

                            Case 9
                                ' 01/01/1800 stands for no date, the same value the employee start
                                ' date is compared with below. A missing or unparsable start date
                                ' keeps that value and raises no anomaly.
                                dtEmployeeStudentLoanStartDate = CDate("01/01/1800")
                                If strField.Length > 0 Then
                                    If IsDate(strField) Then
                                        dtEmployeeStudentLoanStartDate = CDate(strField)
                                    End If
                                End If


                            Case 10
                                strFormType = strField
                                frmProgress.lblInfo.Text = frmProgress.lblInfo.Text & " " & strFormType

                                ' The type only has to contain SL1 or SL2, so text around the code
                                ' is allowed. It later decides between setting a start date and
                                ' setting a stop date.
                                If Not strFormType.Contains("SL1") And Not strFormType.Contains("SL2") Then
                                    blnAnomaly = True
                                    strErrorMessage = "PAYE form type in invalid format."
                                End If

                            Case 11
                                ' IsDate and CDate parse with the current culture. An invalid date
                                ' raises an anomaly, so a dtEffectiveDate left from an earlier row
                                ' is never applied.
                                If IsDate(strField) Then
                                    dtEffectiveDate = CDate(strField)
                                Else
                                    blnAnomaly = True
                                    strErrorMessage = "Effective Date :" & strField & " is in an invalid format."

                                End If

                            Case 12
                                ' A value such as ="01" reaches here as = 01 after the quote
                                ' handling. Removing the = and trimming gives 01, which maps to
                                ' plan 1. Only 1, 01, 2 and 02 are accepted.
                                strField = Trim(strField.Replace("=", ""))    'remove equals and space from field
                                If strField = "02" Or strField = "2" Then
                                    lngPlanType = Enums.StudentLoanPlanType.PlanType2
                                ElseIf strField = "01" Or strField = "1" Then
                                    lngPlanType = Enums.StudentLoanPlanType.PlanType1
                                Else
                                    blnAnomaly = True
                                    strErrorMessage = "Student Loan Plan Type : " & strField & " is in an invalid format."
                                End If


                        End Select


                        ' Each message is recorded once, straight after the field that raised it,
                        ' and is then cleared. blnAnomaly stays set for the rest of the row, so
                        ' later fields can still add their own messages but the update is skipped.
                        If blnAnomaly = True Then

                            If strErrorMessage.Length <> 0 Then
                                blnAnomalyInserted = InsertReportPayAnomalyRecord(strCommand, strPayrollId, "PDV:" & clientNumber & " " & strPayeDistrictRef & " " & strNINumber & " " & vbCrLf & strErrorMessage, clientNumber, strPresentEmployer, strPresentEmployer & " " & clientNumber & " " & strPayeDistrictRef)
                                strErrorMessage = ""
                            End If

                        End If
                        fldCnt += 1
                    Loop

                Catch exField As Exception
                    ' Any exception while splitting or matching ends field processing for this
                    ' row. The column reached and its text are recorded, and the row is treated as
                    ' invalid.
                    blnAnomalyInserted = InsertReportPayAnomalyRecord(strCommand, strPayrollId, "PDV:" & strNINumber & " Column " & fldCnt & " " & strField & " is in an invalid format.", clientNumber, strPresentEmployer, strPresentEmployer & " " & clientNumber & " " & strPayeDistrictRef)
                    blnAnomaly = True
                End Try


                ' Reference problems are reported after the row rather than per field. errField is
                ' recorded on its own; after that, only the first non-empty value among
                ' strMessage, strErrorMessage, strStartDate and strValidationMessage is recorded.
                ' The row counts once as invalid whatever was written.
                If blnRefAnomaly = True Then
                    If Not objCompany Is Nothing Then
                        ' objCompany can still hold a company from an earlier row, for example
                        ' after a blank reference, and when set it supplies the employer shown.
                        strPresentEmployer = objCompany.ClientNumber
                    End If

                    If errField.Length > 0 Then
                        blnAnomalyInserted = InsertReportPayAnomalyRecord(strCommand, strPayrollId, "PDV:" & strNINumber & " " & errField, clientNumber, strPresentEmployer, strPresentEmployer & " " & clientNumber & " " & errField)
                    End If

                    If strMessage.Length > 0 Then
                        blnAnomalyInserted = InsertReportPayAnomalyRecord(strCommand, strPayrollId, "PDV:" & strNINumber & " " & strMessage, clientNumber, strPresentEmployer, strPresentEmployer & " " & clientNumber & " " & strPayeDistrictRef)
                    Else
                        If strErrorMessage.Length > 0 Then
                            blnAnomalyInserted = InsertReportPayAnomalyRecord(strCommand, strPayrollId, "PDV:" & strNINumber & " " & strErrorMessage, clientNumber, strPresentEmployer, strPresentEmployer & " " & clientNumber & " " & strPayeDistrictRef)
                        Else
                            If strStartDate.Length > 0 Then

                                blnAnomalyInserted = InsertReportPayAnomalyRecord(strCommand, strPayrollId, "PDV:" & strNINumber & " " & strStartDate, clientNumber, strPresentEmployer, clientNumber & " " & strPresentEmployer & " " & strPayeDistrictRef)

                            Else
                                If strValidationMessage.Length > 0 Then
                                    blnAnomalyInserted = InsertReportPayAnomalyRecord(strCommand, strPayrollId, "PDV:" & strNINumber & " " & strValidationMessage, clientNumber, strPresentEmployer, strPresentEmployer & " " & clientNumber & " " & strPayeDistrictRef)
                                End If
                            End If 'strstart date

                        End If
                    End If

                    lngTotalInvalidData += 1

                Else

                    ' These anomalies were already recorded field by field, so only the count is
                    ' raised here.
                    If blnAnomaly = True Then
                        lngTotalInvalidData += 1
                    Else

                        'update student Loan
                        If strFormType.Contains("SL1") Then

                            ' SL1 turns the loan on and sets the plan type. An existing start date
                            ' is kept, and only the 01/01/1800 no-date value is replaced by the
                            ' effective date. The previous start date is held in dtCeaseDate only
                            ' to be written as the old value in the audit record.
                            If dtEffectiveDate <> CDate("01/01/1800") Then
                                objEmployee.StudentLoan = True
                                dtCeaseDate = objEmployee.StudentLoanStartDate
                                If objEmployee.StudentLoanStartDate = CDate("01/01/1800") Then
                                    objEmployee.StudentLoanStartDate = dtEffectiveDate
                                End If
                                objEmployee.enmStudentLoanPlanType = lngPlanType

                                blnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)
                                If blnOK Then
                                    lngTotalSLUpdates += 1
                                    ' The audit record is written only after the employee update
                                    ' succeeds, and the count covers updates, not audits.
                                    blnOK = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "PDV:Student Loan start date added from PDV", dtCeaseDate, dtEffectiveDate, gobjGlobalData.CurrentUser.UserName, False)
                                End If

                            End If

                        ElseIf strFormType.Contains("SL2") Then
                            ' SL2 sets the stop date only when the employee already has a student
                            ' loan. The previous stop date is held in dtCeaseDate for the audit
                            ' record.
                            If dtEffectiveDate <> CDate("01/01/1800") Then

                                If objEmployee.StudentLoan = True Then
                                    dtCeaseDate = objEmployee.SLoanStopDate
                                    objEmployee.SLoanStopDate = dtEffectiveDate

                                    blnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)
                                    If blnOK Then
                                        lngTotalSLUpdates += 1

                                        blnOK = InsertAuditRecord(objEmployee.FKCompany, objEmployee.PKEmployee, "PDV:Student Loan stop date added", dtCeaseDate, dtEffectiveDate, gobjGlobalData.CurrentUser.UserName, False)

                                    End If

                                Else
                                    ' This case is recorded as an anomaly but is not added to
                                    ' lngTotalInvalidData, so on its own it does not start the
                                    ' report below.
                                    blnOK = InsertReportPayAnomalyRecord(strCommand, strPayrollId, "PDV:" & strNINumber & " No Student Loan is set up.", clientNumber, strPresentEmployer, strPresentEmployer & " " & clientNumber & " " & strPayeDistrictRef)

                                End If
                            End If

                        End If

                    End If

                End If


                ' Cleared here because they are not reset at the start of a row.
                blnAnomaly = False
                blnRefAnomaly = False
                'increment counter so that you can reset the date table
                lngCounter += 1

                frmProgress.prgProgress.Value = lngCounter
                ' Lets the progress form repaint and the window respond while the import runs on
                ' the UI thread.
                Application.DoEvents()

            Loop

            ' The file is closed before the summary and report, so it is released even if the
            ' report fails.
            file.Close()
            file.Dispose()
            file = Nothing
            DisplayInformationMessage(lngTotalSLUpdates & " Employees Updated. " & lngTotalInvalidData & " Employees with Invalid Data.")

            ' The report is started only when at least one row was counted invalid. It is given
            ' report id 50 with the EmployeeUpdate and PDV flags set.
            If lngTotalInvalidData > 0 Then
                'print report as there have been changes to data which will prevent student loan update
                rptValues = New clsReportValues
                rptValues.EmployeeUpdate = True
                rptValues.PDV = True
                rptValues.ReportId = 50
                InitReport(rptValues, Nothing)
                rptValues = Nothing
            End If

            frmProgress.Dispose()
            frmProgress = Nothing

        Catch ex As Exception
            ' Releases the reader and the progress form, then Throw passes the same exception on
            ' to the caller with its stack trace intact.
            If Not file Is Nothing Then file.Dispose()
            If Not frmProgress Is Nothing Then frmProgress.Dispose()
            Throw
        End Try

    End Function


End Class
