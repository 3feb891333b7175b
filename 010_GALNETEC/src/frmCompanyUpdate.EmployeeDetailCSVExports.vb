' Exports a company's employee payroll data as four CSV texts: brought-forward totals, NI
' breakdowns, additions and deductions, and pension settings. Each export passes a new ADODB
' recordset to its matching Buildrst helper, which fills it for
' gobjGlobalData.CurrentCompany.PKCompany. It then walks the recordset to EOF, appends one
' comma-separated line per record under a fixed heading, and hands the text and target path to
' modVizualPayroll.PrintVPRecord. The function returns PrintVPRecord's result, or True when the
' recordset is empty and nothing is written. Errors are raised again to the caller, with the
' method's name put into the error source.
Partial Class frmCompanyUpdate
    Inherits System.Windows.Forms.Form

#Region " QTAC IV"
#Region "Vizual Payroll Report  "

#Region "EmployeeBF Report"

#Region "Vizual Payroll CSV Export"
    ''' <summary>
    ''' Writes one line per employee record, adding current, P45 and brought-forward amounts into
    ''' single columns. The return value starts as True, so an empty recordset reports success
    ''' without any call to PrintVPRecord.
    ''' </summary>
    Private Function EmployeeBFCSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean
        ' Any runtime error jumps to Err_Handler at the end, which raises it again instead of
        ' returning False.
        On Error GoTo Err_Handler

        Dim lngCount As Integer
        Dim dblGP As Double
        Dim dblTaxGrs As Double
        Dim dblTax As Double
        Dim dblNP As Double
        Dim dblSSP As Double
        Dim dblSMP As Double
        Dim dblSAP As Double
        Dim dblSPP As Double
        Dim dblSLoan As Double
        Dim dblWFTC As Double
        Dim dblSharedPL As Double
        Dim rstEmployee As ADODB.Recordset = Nothing


        Dim strString As String = ""
        Dim strFilePath As String
        Dim strOutput As String

        'set initial values for variables


        EmployeeBFCSVExport = True

        Cursor.Current = Cursors.WaitCursor

        'Build recordset
        rstEmployee = New ADODB.Recordset
        ' The helper fills the recordset passed to it in place, so it must be created just before
        ' this call.
        BuildrstEmployeeBF(rstEmployee, gobjGlobalData.CurrentCompany.PKCompany)


        strFilePath = vstrFilePath
        'CSV headings, moved here to split record creation into varibles to show decimals

        Const STR_Heading = "StaffNo,TaxWM,GP,TaxGrs,Tax,NetPay,Round,SSP,SMP,SMPReclaim,SAP,SAPReclaim,SPP,SPPReclaim,Sloan,WFTC,HolidayCreditsAccrued,HolidayCreditsTaken,HolidayCreditsGPPerc,SharedPL,SharedPLReclaim" & vbNewLine

        'Record details(Broken down to allow decimals)
        If rstEmployee.RecordCount > 0 Then
            ' Records are read in the order the helper's query returns them. No sorting or
            ' filtering happens here.
            While rstEmployee.EOF = False
                ' A line break goes before every record except the first, so the body has no
                ' trailing newline. The heading already ends in vbNewLine. For example, two
                ' records A and B produce "heading, newline, A, newline, B".
                If lngCount <> 0 Then strString = strString & vbNewLine
                ' Gross pay is current plus P45 plus brought-forward, for example 1000 + 200 + 50
                ' = 1250.
                dblGP = rstEmployee.Fields("dblGrossPay").Value + rstEmployee.Fields("dblP45GP").Value + rstEmployee.Fields("dblBFGP").Value
                ' The P45 part of taxable gross comes from dblP45GP, the same field added into
                ' gross pay above.
                dblTaxGrs = rstEmployee.Fields("dblTaxGrs").Value + rstEmployee.Fields("dblP45GP").Value + rstEmployee.Fields("dblBFTaxGrs").Value
                dblTax = rstEmployee.Fields("dblTax").Value + rstEmployee.Fields("dblP45Tax").Value + rstEmployee.Fields("dblBFTax").Value
                ' Net pay is taken straight from the summed query column, with no P45 or
                ' brought-forward part added.
                dblNP = rstEmployee.Fields("qryExportEmployeeSum.SumOfdblNetPay").Value
                ' The statutory payment, loan, tax credit and shared parental totals below add
                ' only the current and brought-forward fields.
                dblSSP = rstEmployee.Fields("dblSSP").Value + rstEmployee.Fields("dblBFSSP").Value
                dblSMP = rstEmployee.Fields("dblSMP").Value + rstEmployee.Fields("dblBFSMP").Value
                dblSAP = rstEmployee.Fields("dblSAP").Value + rstEmployee.Fields("dblBFSAP").Value
                dblSPP = rstEmployee.Fields("dblSPP").Value + rstEmployee.Fields("dblBFSPP").Value
                dblSLoan = rstEmployee.Fields("dblSLoanDedn").Value + rstEmployee.Fields("dblBFSLoan").Value
                dblWFTC = rstEmployee.Fields("dblTaxCredits").Value + rstEmployee.Fields("dblBFWFTC").Value
                dblSharedPL = rstEmployee.Fields("dblSharedPL").Value + rstEmployee.Fields("dblBFSharedPL").Value

                ' The column order must stay in step with STR_Heading. Doubles are turned into
                ' text by implicit conversion, so they carry only the decimals they actually have:
                ' 1250.5 is written as "1250.5". Rounding, reclaim and holiday values are written
                ' as read.
                strString = strString & rstEmployee.Fields("strStaffNo").Value & "," & rstEmployee.Fields("lngTaxWM").Value & "," & dblGP & "," & dblTaxGrs & "," & dblTax & "," & dblNP & "," & rstEmployee.Fields("dblCFRound").Value & "," & dblSSP & "," & dblSMP & "," & rstEmployee.Fields("SumOfdblSMPReclaim").Value & "," & dblSAP & "," & rstEmployee.Fields("SumOfdblSAPReclaim").Value & "," & dblSPP & "," & rstEmployee.Fields("SumOfdblSPPReclaim").Value & "," & dblSLoan & "," & dblWFTC & "," & rstEmployee.Fields("dblCFHolidayCreditsAccrued").Value & "," & rstEmployee.Fields("dblCFHolidayCreditsTaken").Value & "," & rstEmployee.Fields("dblHolidayGPPer").Value & "," & dblSharedPL & "," & rstEmployee.Fields("SUMOFdblSharedPLReclaim").Value
                rstEmployee.MoveNext()
                lngCount = lngCount + 1
            End While
            ' The heading is put in front only after the loop, so the file holds either the
            ' heading with rows or nothing.
            strOutput = STR_Heading & strString
            EmployeeBFCSVExport = modVizualPayroll.PrintVPRecord(strOutput, strFilePath)

        End If
        Cursor.Current = Cursors.Default

        Exit Function
Err_Handler:
        With Err
            ' The source is replaced only when it equals that literal, compared in upper case.
            ' Otherwise the inner routine's source is kept, and Raise passes the original number
            ' and description on.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmCompanyUpdate.EmployeeBFCSVExport"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#End Region


#Region "EmployeeBFNIReports"

#Region "Vizual Payroll CSV Export"
    ''' <summary>
    ''' Writes one line per NI record, with a final NICodeOrder column that numbers each employee's
    ''' records 1, 2, 3 in the order they arrive.
    ''' </summary>
    Private Function EmployeeBFNICSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean
        On Error GoTo Err_Handler
        EmployeeBFNICSVExport = True

        Dim lngCount As Integer
        Dim rstEmployeeBFNI As ADODB.Recordset = Nothing
        Dim strString As String = ""
        Dim strFilePath As String
        Dim strOutput As String
        Dim lngNIStep As Integer
        Dim strCode As String
        ' Holds the previous record's lngFKEmployee key, not a staff number. It starts at 0 so the
        ' first record starts a new sequence.
        Dim lngStaffNo As Integer


        Cursor.Current = Cursors.WaitCursor

        ''Create recordset
        rstEmployeeBFNI = New ADODB.Recordset
        BuildrstEmployeeBFNI(rstEmployeeBFNI, gobjGlobalData.CurrentCompany.PKCompany)

        strFilePath = vstrFilePath

        Const STR_Heading = "StaffNo,NICode,NIGross,NIEe,NIEr,NITotal,NIEeRebate,NIErRebate,NIEarnings,UpToLELEarnings,LELToETEarnings,ETToUAPEarnings,UAPtoUELEarnings,AboveUEL,NICodeOrder" & vbNewLine


        If rstEmployeeBFNI.RecordCount > 0 Then

            While rstEmployeeBFNI.EOF = False
                If lngCount <> 0 Then strString = strString & vbNewLine

                ' The counter resets whenever the employee key changes from the previous record.
                ' Each employee's records must therefore be adjacent in the recordset. Keys 7, 7,
                ' 9 give orders 1, 2, 1, but keys 7, 9, 7 give 1, 1, 1.
                If lngStaffNo <> rstEmployeeBFNI.Fields("lngFKEmployee").Value Then lngNIStep = 0

                ' The NI code goes through LeftString with a length of 1 before it is written.
                strCode = LeftString(rstEmployeeBFNI.Fields("strNICode").Value, 1)

                lngNIStep = lngNIStep + 1

                strString = strString & rstEmployeeBFNI.Fields("strStaffNo").Value & "," _
                    & strCode & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblNIGrs").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblNIEe").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblNIEr").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblNITotal").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblNIEeRebate").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblNIErRebate").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblNIEarnings").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblUP2LELEarn").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblLEL2ETEarn").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblET2UAP").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblUAP2UEL").Value & "," _
                    & rstEmployeeBFNI.Fields("SumOfdblAboveUELEarn").Value & "," _
                    & lngNIStep

                ' The key is saved after the line is built, so the next record compares against
                ' this one.
                lngStaffNo = rstEmployeeBFNI.Fields("lngFKEmployee").Value

                rstEmployeeBFNI.MoveNext()
                lngCount = lngCount + 1
            End While

            strOutput = STR_Heading & strString

            EmployeeBFNICSVExport = modVizualPayroll.PrintVPRecord(strOutput, strFilePath)

        End If
        Cursor.Current = Cursors.Default
        Exit Function
Err_Handler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmCompanyUpdate.EmployeeBFNICSVExport"
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

#End Region

#End Region

#Region "EmployeeAdditionDeduction Report"

#Region "Vizual Payroll CSV Export"
    ''' <summary>
    ''' Writes one line per addition or deduction record. The payment method is turned into a
    ''' number, and the hours flag and start date are turned into text.
    ''' </summary>
    Private Function EmployeeAdditionDeductionCSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean
        On Error GoTo Err_Handler
        EmployeeAdditionDeductionCSVExport = True

        Dim lngCount As Integer
        Dim rstEmployee As ADODB.Recordset = Nothing
        Dim strString As String = ""
        Dim strFilePath As String
        Dim strOutput As String
        Dim strHours As String
        Dim strDate As String
        Dim strPayment As String

        Cursor.Current = Cursors.WaitCursor

        'Build recordset
        rstEmployee = New ADODB.Recordset
        BuildrstEmployeeAdditionDeduction(rstEmployee, gobjGlobalData.CurrentCompany.PKCompany)

        strFilePath = vstrFilePath

        Const STR_Heading = "StaffNo,FKAdditionDeduction,PaymentMethod,Hours,Value,LoanAmount,BFLoanAmount,LoanDeduction,BFLoanDeduction,RBStartDate" & vbNewLine

        If rstEmployee.RecordCount > 0 Then

            While rstEmployee.EOF = False
                ' Maps the method text to codes 1 to 10. Any unlisted text falls back to 1, the
                ' same code as "Cash". The matching is exact, so "bacs" also gives 1. The number
                ' is stored in a String and written as, for example, "6".
                Select Case rstEmployee.Fields("strPaymentMethod").Value
                    Case "Cash" : strPayment = 1
                    Case "Cheque" : strPayment = 2
                    Case "Giro" : strPayment = 3
                    Case "BOBS" : strPayment = 4
                    Case "Autopay" : strPayment = 5
                    Case "BACS" : strPayment = 6
                    Case "Faxpay" : strPayment = 7
                    Case "Telepay" : strPayment = 8
                    Case "Pay Flow" : strPayment = 9
                    Case "N/A" : strPayment = 10
                    Case Else : strPayment = 1
                End Select
                ' The boolean is written as YES or NO rather than True or False.
                If rstEmployee.Fields("blnHours").Value = True Then
                    strHours = "YES"
                Else
                    strHours = "NO"
                End If
                ' Dates on or before the default-value constant are treated as unset and leave the
                ' RBStartDate column empty. Later dates are turned into text by implicit
                ' conversion, which follows the current culture's date format.
                If rstEmployee.Fields("dtmRBStartDate").Value <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    strDate = ""
                Else
                    strDate = rstEmployee.Fields("dtmRBStartDate").Value
                End If

                ' The separator is added here, after the field values are prepared, with the same
                ' first-record rule as the other exports.
                If lngCount <> 0 Then strString = strString & vbNewLine

                ' The field order must match STR_Heading, ending with the possibly empty date
                ' column.
                strString = strString & rstEmployee.Fields("strStaffNo").Value & "," & rstEmployee.Fields("lngFKAdditionDeduction").Value & "," & strPayment & "," & strHours & "," & rstEmployee.Fields("dblValue").Value & "," & rstEmployee.Fields("dblLoanAmount").Value & "," & rstEmployee.Fields("dblBFLoanAmount").Value & "," & rstEmployee.Fields("dblLoanDeduction").Value & "," & rstEmployee.Fields("dblBFLoanDeduction").Value & "," & strDate

                rstEmployee.MoveNext()
                lngCount = lngCount + 1
            End While

            strOutput = STR_Heading & strString

            EmployeeAdditionDeductionCSVExport = modVizualPayroll.PrintVPRecord(strOutput, strFilePath)
        End If
        Cursor.Current = Cursors.Default


        Exit Function
Err_Handler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmCompanyUpdate.EmployeeAdditionDeductionCSVExport"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region


#End Region

#Region "EmployeePension Report"

#Region "Vizual Payroll CSV Export"
    ''' <summary>
    ''' Writes one line per employee pension record, with five boolean settings written as YES or NO
    ''' text.
    ''' </summary>
    Private Function EmployeePensionCSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean
        On Error GoTo Err_Handler
        EmployeePensionCSVExport = True

        Dim lngCount As Integer
        Dim rstEmployee As ADODB.Recordset = Nothing
        Dim strString As String = ""
        Dim strFilePath As String
        Dim strOutput As String
        Dim strMain As String
        Dim strEePercent As String
        Dim strErPecent As String
        Dim strLimits As String
        Dim strNIRebate As String

        Cursor.Current = Cursors.WaitCursor

        'Build recordset
        rstEmployee = New ADODB.Recordset
        BuildrstEmployeePension(rstEmployee, gobjGlobalData.CurrentCompany.PKCompany)

        strFilePath = vstrFilePath

        ' The heading names largely follow the data field names. The third column, headed
        ' strPensionSchemeType, is filled from strDescription.
        Const STR_Heading = "StaffNo,lngFKPension Fund,strPensionSchemeType,strEmployeeSchemeRef,dblMPEE,dblMPER,blnMainPension,blnEmployeePercentage,blnEmployerPercentage,dblEePercent,dblErPercent,blnLimits,blnEmployerPaysEeNIRebate" & vbNewLine

        If rstEmployee.RecordCount > 0 Then

            While rstEmployee.EOF = False

                ' Each of the five flags below is converted in the same way, so a False or any
                ' non-True value gives "NO".
                If rstEmployee.Fields("blnMainPension").Value = True Then
                    strMain = "YES"
                Else
                    strMain = "NO"
                End If


                If rstEmployee.Fields("blnEmployeePercentage").Value = True Then
                    strEePercent = "YES"
                Else
                    strEePercent = "NO"
                End If

                If rstEmployee.Fields("blnEmployerPercentage").Value = True Then
                    strErPecent = "YES"
                Else
                    strErPecent = "NO"
                End If

                If rstEmployee.Fields("blnLimits").Value = True Then
                    strLimits = "YES"
                Else
                    strLimits = "NO"
                End If

                If rstEmployee.Fields("blnEmployerPaysEeNIRebate").Value = True Then
                    strNIRebate = "YES"
                Else
                    strNIRebate = "NO"
                End If

                ' lngCount only grows from 0, so testing > 0 behaves the same as the <> 0 test in
                ' the other exports.
                If lngCount > 0 Then strString = strString & vbNewLine

                strString = strString & rstEmployee.Fields("strStaffNo").Value & "," & rstEmployee.Fields("lngFKPensionFund").Value & "," & rstEmployee.Fields("strDescription").Value & "," & rstEmployee.Fields("strEmployeeSchemeRef").Value & "," & rstEmployee.Fields("dblMPEE").Value & "," & rstEmployee.Fields("dblMPER").Value & "," & strMain & "," & strEePercent & "," & strErPecent & "," & rstEmployee.Fields("dblEePercent").Value & "," & rstEmployee.Fields("dblErPercent").Value & "," & strLimits & "," & strNIRebate

                rstEmployee.MoveNext()
                lngCount = lngCount + 1
            End While
        End If

        ' Output is written only when the recordset has records. An empty result returns True with
        ' no call to PrintVPRecord.
        If rstEmployee.RecordCount > 0 Then
            strOutput = STR_Heading & strString

            EmployeePensionCSVExport = modVizualPayroll.PrintVPRecord(strOutput, strFilePath)
        End If
        Cursor.Current = Cursors.Default
        Exit Function
Err_Handler:
        With Err
            ' Same handling as the other exports: the literal source is swapped for this method's
            ' name and the error is raised again.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmCompanyUpdate.EmployeePensionCSVExport"
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

#End Region


#End Region
#End Region
#End Region
End Class
