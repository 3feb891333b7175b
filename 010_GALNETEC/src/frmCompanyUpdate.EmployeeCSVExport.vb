' Exports every employee of the current company as a comma-separated text file, with one header
' line followed by one line per employee. EmployeeCSVExport fills an ADO recordset through
' BuildrstEmployee and builds a header whose five user-defined column titles come from the
' company's labels. It then walks the recordset, turning flags, dates, codes and names into export
' text and appending each row to one in-memory string. The header and all rows go to PrintVPRecord
' in a single call, and its result becomes the function's return value. Values are never quoted,
' so several text fields have their commas turned into spaces to keep the 59 columns aligned.
Imports GalneRen.Generic.Constants

Partial Friend Class frmCompanyUpdate
    Inherits System.Windows.Forms.Form

#Region "Export Employee CSV"
    ''' <summary>
    ''' Returns PrintVPRecord's result for writing the finished text to vstrFilePath and shows the
    ''' employee count in lblInfo; a runtime error is re-raised to the caller rather than returned
    ''' as False. The header order and the per-row concatenation order must stay in step: adding,
    ''' removing or moving a column means changing both, or every later value lands under the wrong
    ''' title.
    ''' </summary>
    Private Function EmployeeCSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean

        'error handler
        On Error GoTo ErrHnd

        EmployeeCSVExport = True

        Dim rsEmployees As ADODB.Recordset
        Dim lngRowCount As Integer
        Dim strValues As String
        Dim strStaffNo As String
        Dim strTitle As String
        Dim strSurname As String
        Dim strForenames As String
        Dim strSalutation As String
        Dim strGender As String
        Dim strEmailAddress As String
        Dim strAddress1 As String
        Dim strAddress2 As String
        Dim strAddress3 As String
        Dim strAddress4 As String
        Dim strPostcode As String
        Dim strPhoneNumber As String
        Dim strMaritalStatus As String = ""
        Dim strDOB As String
        Dim strJoinDate As String
        Dim strLeaveDate As String
        Dim strDirector As String
        Dim strDirectorDate As String
        Dim strCurTaxCode As String
        Dim strCumulativeTaxBasis As String
        Dim lngCalculationType As Integer
        Dim strNINumber As String
        Dim strNICode As String
        Dim dblPayRate As Double
        Dim strSalaried As String
        Dim dblSalary As Double
        Dim strPayDate As String
        Dim dblStdHours As Double
        Dim lngLastTaxWM As Integer
        Dim strHolidayHours As String
        Dim dblHolsAllowance As Double
        Dim dblHolsTaken As Double
        Dim dblP45GP As Double
        Dim dblP45Tax As Double
        Dim lngIRPRNumber As Integer
        Dim strBankName As String
        Dim strBankSortCode As String = ""
        Dim strBankBranch As String
        Dim dblBankAccountNo As Double
        Dim strBankAccountName As String
        Dim dblBSocRollNo As Double
        Dim dblBOBSAutoPayNo As Double
        Dim strDepartment As String
        Dim strDivision As String
        Dim strLocation As String
        Dim strPayrollSatus1 As String = ""
        Dim strPaymentMethod As String = ""
        Dim strPayFrequency As String
        Dim strPaymentType As String
        Dim strUserDefinedFlag1 As String
        Dim strUserDefinedFlag2 As String
        Dim strUserDefinedFlag3 As String
        Dim strUserDefinedFlag4 As String
        Dim strUserDefinedFlag5 As String

        'Initial Values:
        Dim strValuesEmp As String = ""
        Dim strValuesNewEmp As String
        Dim strHeader As String
        Dim strPayMethod As String
        Dim strBankAccountNumberDisplay As String = ""
        Dim lngCounter As Integer

        ' The wait cursor is shown before the fetch and the string building, and set back to the
        ' default once the export has been written.
        Cursor.Current = Cursors.WaitCursor

        ' Create new recordsets.
        rsEmployees = New ADODB.Recordset
        ' The recordset is filled for the company held in gobjGlobalData.CurrentCompany. Every
        ' field name read below, such as strStaffNo, dtmDOB and blnUserDefinedFlag1, must exist in
        ' what BuildrstEmployee returns, or the first lookup raises and the handler re-raises.
        BuildrstEmployee(rsEmployees, gobjGlobalData.CurrentCompany.PKCompany)

        'Build the header line.
        strHeader = "StaffNo,Title,Surname,Forenames,Salutation,Gender,EmailAddress,Address1,Address2,Address3,Address4,Postcode,PhoneNumber,MaritalStatus,DOB,JoinDate,LeaveDate,Director,DirectorDate,CurTaxCode,CumulativeTaxBasis,CalculationType,NINumber,NICode,PayRate,Salaried,Salary,PayDate,StdHours,CurTaxPeriodWM,HolidayHours,HolsAllowance,HolsTaken,P45GP,P45Tax,PayrollID,BankName,BankSortCode,BankBranch,BankAccountNo,BankAccountName,BSocRollNo,BOBSAutopayNo,DepartmentName,DivisionName,LocationName,PayrollStatus,PaymentMethod,PayFrequency,PaymentType,"


        ' Each of the five user-defined columns takes the company's own label when one is set, and
        ' otherwise a generic "User Defined Flag n" title, so there are always five flag titles. A
        ' label that contains a comma would split into extra header cells, because it is not
        ' quoted.
        If gobjGlobalData.CurrentCompany.UserDefinedLabel1 <> "" Then
            strHeader = strHeader & gobjGlobalData.CurrentCompany.UserDefinedLabel1 & ","
        Else
            strHeader = strHeader & "User Defined Flag 1,"
        End If

        If gobjGlobalData.CurrentCompany.UserDefinedLabel2 <> "" Then
            strHeader = strHeader & gobjGlobalData.CurrentCompany.UserDefinedLabel2 & ","
        Else
            strHeader = strHeader & "User Defined Flag 2,"
        End If

        If gobjGlobalData.CurrentCompany.UserDefinedLabel3 <> "" Then
            strHeader = strHeader & gobjGlobalData.CurrentCompany.UserDefinedLabel3 & ","
        Else
            strHeader = strHeader & "User Defined Flag 3,"
        End If

        If gobjGlobalData.CurrentCompany.UserDefinedLabel4 <> "" Then
            strHeader = strHeader & gobjGlobalData.CurrentCompany.UserDefinedLabel4 & ","
        Else
            strHeader = strHeader & "User Defined Flag 4,"
        End If

        If gobjGlobalData.CurrentCompany.UserDefinedLabel5 <> "" Then
            strHeader = strHeader & gobjGlobalData.CurrentCompany.UserDefinedLabel5 & ","
        Else
            strHeader = strHeader & "User Defined Flag 5,"
        End If

        'New Tax Code with New columns to Export
        strHeader = strHeader & "NewTaxCode,"
        ' These four trailing titles follow the user-defined flags and match the last four values
        ' appended to each row.
        strHeader = strHeader & "NewTaxCodeTaxBasis,"
        strHeader = strHeader & "NewTaxCodeEffectiveDate,"
        strHeader = strHeader & "SLoanStopDate,"


        ' Every header piece ends in a comma, so this always strips the final one. That leaves 50
        ' fixed titles, five flag titles and four tax and student-loan titles, 59 columns in all.
        If RightString(strHeader, 1) = "," Then
            strHeader = LeftString(strHeader, Len(strHeader) - 1)
        End If

        ' The header carries its own line break, so the first row starts on the next line; with no
        ' employees the text is just this header and its break.
        strHeader = strHeader & vbNewLine

        ' The loop is entered only when RecordCount is positive; otherwise strValuesEmp stays
        ' empty and lngCounter stays zero.
        If rsEmployees.RecordCount > 0 Then

            While rsEmployees.EOF = False

                ' Set Gender.
                If rsEmployees.Fields("lngGender").Value = qgGenderEnum.qgGenderMale Then
                    ' Only the male enum value maps to "M"; every other stored value, not just
                    ' female, is written as "F".
                    strGender = "M"
                Else
                    strGender = "F"
                End If

                ' Set Address 1.
                If InStr(rsEmployees.Fields("strAddress1").Value, ",") > 0 Then
                    ' Commas become spaces because the output is unquoted; for example "Flat 2,
                    ' High St" becomes "Flat 2  High St" with two spaces, and the address stays in
                    ' one column. Bank branch, bank name and bank account name get the same
                    ' treatment, but names, email, postcode and phone number are written as
                    ' stored.
                    strAddress1 = Replace(rsEmployees.Fields("strAddress1").Value, ",", " ")
                Else
                    strAddress1 = rsEmployees.Fields("strAddress1").Value
                End If

                ' Set Address 2.
                If InStr(rsEmployees.Fields("strAddress2").Value, ",") > 0 Then
                    strAddress2 = Replace(rsEmployees.Fields("strAddress2").Value, ",", " ")
                Else
                    strAddress2 = rsEmployees.Fields("strAddress2").Value
                End If

                ' Set Address 3.
                If InStr(rsEmployees.Fields("strAddress3").Value, ",") > 0 Then
                    strAddress3 = Replace(rsEmployees.Fields("strAddress3").Value, ",", " ")
                Else
                    strAddress3 = rsEmployees.Fields("strAddress3").Value
                End If

                ' Set Address 4.
                If InStr(rsEmployees.Fields("strAddress4").Value, ",") > 0 Then
                    strAddress4 = Replace(rsEmployees.Fields("strAddress4").Value, ",", " ")
                Else
                    strAddress4 = rsEmployees.Fields("strAddress4").Value
                End If

                ' Set Marital Status.
                If rsEmployees.Fields("lngMaritalStatus").Value = qgMaritalStatusEnum.qgMaritalStatusDivorced Then
                    strMaritalStatus = "Divorced"
                Else
                    If rsEmployees.Fields("lngMaritalStatus").Value = qgMaritalStatusEnum.qgMaritalStatusMarried Then
                        strMaritalStatus = "Married"
                    Else
                        If rsEmployees.Fields("lngMaritalStatus").Value = qgMaritalStatusEnum.qgMaritalStatusSingle Then
                            strMaritalStatus = "Single"
                        Else
                            If rsEmployees.Fields("lngMaritalStatus").Value = qgMaritalStatusEnum.qgMaritalStatusWidowed Then
                                strMaritalStatus = "Widowed"
                            End If
                        End If
                    End If
                End If

                ' Set Date of Birth.
                If rsEmployees.Fields("dtmDOB").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    ' Dates at or below clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING are
                    ' treated as unset and written as an empty cell. Later dates go through Visual
                    ' Basic's implicit Date-to-String conversion. Join, leave, director and pay
                    ' dates use the same threshold.
                    strDOB = ""
                Else
                    strDOB = rsEmployees.Fields("dtmDOB").Value
                End If

                ' Set JoinDate.
                If rsEmployees.Fields("dtmJoinDate").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strJoinDate = ""
                Else
                    strJoinDate = rsEmployees.Fields("dtmJoinDate").Value
                End If

                ' Set LeaveDate.
                If rsEmployees.Fields("dtmLeaveDate").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strLeaveDate = ""
                Else
                    strLeaveDate = rsEmployees.Fields("dtmLeaveDate").Value
                End If

                ' Set Director.
                If rsEmployees.Fields("blnDirector").Value = True Then
                    ' This flag is written as YES or NO rather than True/False, as are cumulative
                    ' tax basis, salaried, holiday hours and the five user-defined flags.
                    strDirector = "YES"
                Else
                    strDirector = "NO"
                End If

                ' Set Director Date.
                If rsEmployees.Fields("dtmDirectorDate").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strDirectorDate = ""
                Else
                    strDirectorDate = rsEmployees.Fields("dtmDirectorDate").Value
                End If

                ' Set Cumulative Tax Basis.
                If rsEmployees.Fields("blnCumulativeTaxBasis").Value = True Then
                    strCumulativeTaxBasis = "YES"
                Else
                    strCumulativeTaxBasis = "NO"
                End If

                ' Set Salaried.
                If rsEmployees.Fields("blnSalaried").Value = True Then
                    strSalaried = "YES"
                Else
                    strSalaried = "NO"
                End If

                ' Set Pay Date.
                If rsEmployees.Fields("dtmPayDate").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strPayDate = ""
                Else
                    strPayDate = rsEmployees.Fields("dtmPayDate").Value
                End If

                ' Set Holiday Hours.
                If rsEmployees.Fields("blnHolidayHours").Value = True Then
                    strHolidayHours = "YES"
                Else
                    strHolidayHours = "NO"
                End If

                ' Set Bank Sort Code.
                If Len(rsEmployees.Fields("strBankSortCode").Value) > 0 Then
                    ' Reformats the stored sort code as characters 1-2, 3-4 and the last two,
                    ' joined by hyphens; for example "123456" becomes "12-34-56". An empty value
                    ' stays empty.
                    strBankSortCode = LeftString(rsEmployees.Fields("strBankSortCode").Value, 2) & "-" & Mid(rsEmployees.Fields("strBankSortCode").Value, 3, 2) & "-" & RightString(rsEmployees.Fields("strBankSortCode").Value, 2)
                Else
                    strBankSortCode = ""
                End If

                ' Set Payroll Status.
                If rsEmployees.Fields("strPayrollStatus").Value = "Active" Then
                    ' The stored payroll status text is shortened to a code: Active A, Left L, Due
                    ' to Leave DL, On-hold H, Deceased D, Trade Dispute T. These are exact string
                    ' comparisons, so the stored text must match these spellings.
                    strPayrollSatus1 = "A"
                Else
                    If rsEmployees.Fields("strPayrollStatus").Value = "Left" Then
                        strPayrollSatus1 = "L"
                    Else
                        If rsEmployees.Fields("strPayrollStatus").Value = "Due to Leave" Then
                            strPayrollSatus1 = "DL"
                        Else
                            If rsEmployees.Fields("strPayrollStatus").Value = "On-hold" Then
                                strPayrollSatus1 = "H"
                            Else
                                If rsEmployees.Fields("strPayrollStatus").Value = "Deceased" Then
                                    strPayrollSatus1 = "D"
                                ElseIf rsEmployees.Fields("strPayrollStatus").Value = "Trade Dispute" Then
                                    strPayrollSatus1 = "T"
                                End If
                            End If
                        End If

                    End If
                End If


                ' Set Payment Method.
                Select Case rsEmployees.Fields("strPaymentMethod").Value
                    Case "Cash"
                        ' Payment methods are exported as the numbers 1 to 10 in the order listed
                        ' here, stored into a string by implicit conversion; for example "BACS" is
                        ' written as 6.
                        strPayMethod = 1
                    Case "Cheque"
                        strPayMethod = 2
                    Case "Giro"
                        strPayMethod = 3
                    Case "BOBS"
                        strPayMethod = 4
                    Case "Autopay"
                        strPayMethod = 5
                    Case "BACS"
                        strPayMethod = 6
                    Case "Faxpay"
                        strPayMethod = 7
                    Case "Telepay"
                        strPayMethod = 8
                    Case "Pay Flow"
                        strPayMethod = 9
                    Case "N/A"
                        strPayMethod = 10
                    Case Else
                        ' Any method text not listed, including a differently spelled value, is
                        ' exported as 1, the same code as Cash.
                        strPayMethod = 1
                End Select

                ' The line break goes before every row except the first, so the text ends with the
                ' last row and has no trailing blank line.
                If lngCounter <> 0 Then
                    strValuesEmp = strValuesEmp & vbNewLine
                End If

                ' Set Bank Branch.
                If InStr(rsEmployees.Fields("strBankBranch").Value, ",") > 0 Then
                    strBankBranch = Replace(rsEmployees.Fields("strBankBranch").Value, ",", " ")
                Else
                    strBankBranch = rsEmployees.Fields("strBankBranch").Value
                End If

                ' Set Bank Name.
                If InStr(rsEmployees.Fields("strBankName").Value, ",") > 0 Then
                    strBankName = Replace(rsEmployees.Fields("strBankName").Value, ",", " ")
                Else
                    strBankName = rsEmployees.Fields("strBankName").Value
                End If

                'Set Bank Account Name
                If Not IsDBNull(rsEmployees.Fields("strBankAccountName").Value) Then
                    ' Bank account name is the one text field checked for a database null before
                    ' use; a null becomes an empty cell.
                    If InStr(rsEmployees.Fields("strBankAccountName").Value, ",") > 0 Then
                        strBankAccountName = Replace(rsEmployees.Fields("strBankAccountName").Value, ",", " ")
                    Else
                        strBankAccountName = rsEmployees.Fields("strBankAccountName").Value
                    End If
                Else
                    strBankAccountName = ""
                End If


                ' Set Payment Type.
                If rsEmployees.Fields("lngPaymentType").Value = qgPaymentType.qgSameDay Then
                    ' YES means the stored payment type equals qgPaymentType.qgSameDay; every
                    ' other value is NO.
                    strPaymentType = "YES"
                Else
                    strPaymentType = "NO"
                End If

                ' Set Department Name.
                strDepartment = rsEmployees.Fields("strDepartmentName").Value
                ' An empty department, location or division name is written as "(None)", so these
                ' three columns are never blank.
                If strDepartment = "" Then
                    strDepartment = "(None)"
                End If

                'Set Location
                strLocation = rsEmployees.Fields("strLocationName").Value
                If strLocation = "" Then
                    strLocation = "(None)"
                End If

                'Set Division.
                strDivision = rsEmployees.Fields("strDivisionName").Value
                If strDivision = "" Then
                    strDivision = "(None)"
                End If

                ' Set User Defined Field 1.
                If rsEmployees.Fields("blnUserDefinedFlag1").Value = True Then
                    strUserDefinedFlag1 = "YES"
                Else
                    strUserDefinedFlag1 = "NO"
                End If

                ' Set User Defined Field 2.
                If rsEmployees.Fields("blnUserDefinedFlag2").Value = True Then
                    strUserDefinedFlag2 = "YES"
                Else
                    strUserDefinedFlag2 = "NO"
                End If

                ' Set User Defined Field 3.
                If rsEmployees.Fields("blnUserDefinedFlag3").Value = True Then
                    strUserDefinedFlag3 = "YES"
                Else
                    strUserDefinedFlag3 = "NO"
                End If

                ' Set User Defined Field 4.
                If rsEmployees.Fields("blnUserDefinedFlag4").Value = True Then
                    strUserDefinedFlag4 = "YES"
                Else
                    strUserDefinedFlag4 = "NO"
                End If

                ' Set User Defined Field 5.
                If rsEmployees.Fields("blnUserDefinedFlag5").Value = True Then
                    strUserDefinedFlag5 = "YES"
                Else
                    strUserDefinedFlag5 = "NO"
                End If

                'Get existing employee values first.
                strValuesEmp = strValuesEmp & rsEmployees.Fields("strStaffNo").Value & "," & rsEmployees.Fields("strTitle").Value & "," & rsEmployees.Fields("strSurname").Value & "," & rsEmployees.Fields("strForenames").Value & "," & rsEmployees.Fields("strSalutation").Value & "," & strGender & "," & rsEmployees.Fields("strEmailAddress").Value & "," & strAddress1 & "," & strAddress2 & "," & strAddress3 & "," & strAddress4 & "," & rsEmployees.Fields("strPostcode").Value & "," & rsEmployees.Fields("strPhoneNumber").Value & "," & strMaritalStatus & "," & strDOB & "," & strJoinDate & "," & strLeaveDate & "," & strDirector & "," & strDirectorDate & "," & rsEmployees.Fields("strCurTaxCode").Value & "," & strCumulativeTaxBasis & "," & rsEmployees.Fields("lngCalculationType").Value & "," & rsEmployees.Fields("strNINumber").Value & "," & rsEmployees.Fields("strNICode").Value & "," & rsEmployees.Fields("dblPayRate").Value & "," & strSalaried & "," & rsEmployees.Fields("dblSalary").Value & "," & strPayDate & "," & rsEmployees.Fields("dblStdHours").Value & "," & rsEmployees.Fields("lngLastTaxWM").Value & "," & strHolidayHours & "," & rsEmployees.Fields("dblHolsAllowance").Value & "," & rsEmployees.Fields("dblHolsTaken").Value & "," & rsEmployees.Fields("dblP45GP").Value & "," & rsEmployees.Fields("dblP45Tax").Value & "," & rsEmployees.Fields("strIRPRNumber").Value & "," & strBankName & "," & strBankSortCode & "," & strBankBranch & "," & rsEmployees.Fields("strBankAccountNo").Value & "," & strBankAccountName & "," & rsEmployees.Fields("strBSocRollNo").Value & "," & rsEmployees.Fields("strBOBSAutopayNo").Value & "," & strDepartment & "," & strDivision & ","

                'Payroll Status is written as a short code instead of the value held in the DB
                strValuesEmp = strValuesEmp & strLocation & "," & strPayrollSatus1 & "," & strPayMethod & "," & rsEmployees.Fields("strPayFrequency").Value & "," & strPaymentType & ","

                ' The five flag values follow location, payroll status code, payment method
                ' number, pay frequency and payment type, in the same order as the user-defined
                ' titles in the header.
                strValuesEmp = strValuesEmp & strUserDefinedFlag1 & ","
                strValuesEmp = strValuesEmp & strUserDefinedFlag2 & ","
                strValuesEmp = strValuesEmp & strUserDefinedFlag3 & ","
                strValuesEmp = strValuesEmp & strUserDefinedFlag4 & ","
                strValuesEmp = strValuesEmp & strUserDefinedFlag5 & ","
                'New tax code with effective date
                strValuesEmp = strValuesEmp & rsEmployees.Fields("strNewTaxCode").Value & ","
                ' These columns are appended straight from the recordset. The Boolean tax-basis
                ' value appears as Visual Basic's True or False text rather than YES/NO. The two
                ' dates are not checked against the default-date threshold used above.
                strValuesEmp = strValuesEmp & rsEmployees.Fields("blnNewTaxCodeTaxBasis").Value & ","
                strValuesEmp = strValuesEmp & rsEmployees.Fields("dtmNewTaxCodeEffectiveDate").Value & ","
                'Date the student loan was stopped
                strValuesEmp = strValuesEmp & rsEmployees.Fields("dtmSLoanStopDate").Value & ","

                ' Every row piece ends with a comma, so this always removes the last one. That
                ' leaves 59 values separated by 58 commas, provided no value carries a comma of
                ' its own.
                If RightString(strValuesEmp, 1) = "," Then
                    strValuesEmp = LeftString(strValuesEmp, Len(strValuesEmp) - 1)
                End If

                ' MoveNext must run on each pass, or EOF is never reached and the loop does not
                ' end.
                rsEmployees.MoveNext()

                ' lngCounter counts the rows built and also decides whether a line break goes
                ' before the next row.
                lngCounter = lngCounter + 1

            End While

        End If

        ' The whole export exists as this one string before anything is written, so memory use
        ' grows with the number of employees.
        strValues = strHeader & strValuesEmp

        ' PrintVPRecord receives the full text and the target path, and its Boolean result becomes
        ' this function's return value.
        EmployeeCSVExport = PrintVPRecord(strValues, vstrFilePath)

        ' For example, three exported employees show "3 Employees Created." followed by a line
        ' break.
        lblInfo.Text = lngCounter & " Employees Created." & vbNewLine

        Cursor.Current = Cursors.Default

        Exit Function

ErrHnd:

        With Err
            ' The case-insensitive check rewrites only errors whose source is "GALNETEC", pointing
            ' them at this method; errors from any other source keep their original source.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.EmployeeCSVExport"
            End If
            ' The error is raised again with its original number and description, so the caller
            ' has to handle it; a failure never comes back as a False result.
            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function
#End Region


End Class
