' Checks an employee's date-of-birth text, stores the parsed date on the employee, and reports
' problems back to the caller through its ByRef flags and messages. An age under sixteen, an empty
' value or an unparseable value sets the error flags and aborts the employee. An empty or
' unparseable value only does this when blnInsert is True. A date shared with another employee in
' the company is logged as a pay anomaly, not treated as an error.
Imports GALNETEC.Monitor.ResultMessage
Imports GALNETEC.Monitor

Imports Microsoft.Office.Interop.Outlook


Imports Microsoft.VisualBasic.Strings

Imports CYRITO.clsEmployee
Imports VALDEVEL.clsProfitShare
Imports VALDEVEL.clsPayroll
Imports GalneRen.Generic.Constants


Partial Module modMain

#Region " Validation "

    Private Sub ValidateDOB(ByVal strDOB As String,
                            ByRef blnError As Boolean,
                            ByRef strErrorMsg As String,
                            ByRef strInvalidMsg As String,
                            ByRef blnAbortEmployee As Boolean,
                            ByVal strStaffNo As String,
                            ByVal strEmployee As String,
                            ByRef lngEmployeesInvalid As Integer,
                            ByVal blnInsert As Boolean,
                            ByVal objcompany As CYRITO.clsCompany,
                            ByRef objEmployee As CYRITO.clsEmployee)

        Dim blnReturn As Boolean
        Dim objcompanydal As New VALRAVAN.clsCompany
        Dim dtm_dob As Date

        ' When blnInsert is False, empty or unparseable text falls through every branch, so DOB,
        ' the flags and the messages keep their previous values.
        If IsDate(strDOB) Then
            'Check employee's age > 16
            Dim dblToday As Double
            dblToday = Now.ToOADate
            dtm_dob = CDate(strDOB)
            ' The day difference is compared with 5840 days, which is 16 × 365 and ignores leap
            ' days. For example, 5838 days old is rejected and 5841 is accepted. A future date
            ' gives a negative difference and is also rejected.
            If System.DateTime.FromOADate(dblToday - dtm_dob.ToOADate()) < System.DateTime.FromOADate(5840) Then
                blnError = True
                strErrorMsg = "Date of Birth is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                strInvalidMsg = strErrorMsg
                blnAbortEmployee = True
            Else
                ' And does not short-circuit, so the company lookup runs even when blnInsert is
                ' False.
                If objcompanydal.DoesCompanyHaveDuplicateDOB(CInt(objcompany.PKCompany), CDate(strDOB)) And blnInsert Then
                    blnReturn = InsertReportPayAnomalyRecord(strEmployee, strStaffNo, "DOB already exists in this company and may be incorrect for Employee " & _
                                                             objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames, objcompany.CompanyName, objcompany.ClientNumber, "")
                    lngEmployeesInvalid = lngEmployeesInvalid + 1
                End If
            End If
            ' Runs for every parseable date, including under-age ones.
            objEmployee.DOB = CDate(strDOB)
        ElseIf strDOB = "" And blnInsert Then
            ' Empty text gets the default date so the employee still carries a DOB value.
            objEmployee.DOB = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            blnError = True
            strErrorMsg = "Date of Birth null for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
            strInvalidMsg = strErrorMsg
            blnAbortEmployee = True
        ElseIf blnInsert Then
            objEmployee.DOB = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            blnError = True
            strErrorMsg = "Date of Birth is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
            strInvalidMsg = strErrorMsg
            blnAbortEmployee = True
        End If
    End Sub

#End Region

End Module
