' Part of clsQTACBL, this code moves company report settings between ADO objects and the class's
' own types. One private function reads every row of a company automated report recordset into a
' new clsCompanyAutomatedReports collection, putting -1 or False where a column is NULL. The other
' takes a clsCompanyExtension object and appends its fields as input parameters to an ADO command,
' in the order a parameterised query expects. Neither function shares state with the other. Both
' send failures to an ErrorTrap label that re-raises the error to the caller, often with
' Err.Source set to the method's name.
Option Strict Off
Option Explicit On
Imports CYRITO.clsPayRunReportOneEEMul
Imports CYRITO.clsPayRunReportOneEE
Imports GALNETECDA
Imports GalneRen
Imports ADODB

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Fills rcol with a new collection holding one clsCompanyAutomatedReport per recordset row. It
    ''' returns True when the recordset is not at BOF. It returns False when it is, for example when
    ''' the recordset is empty. In both cases rcol is replaced by the new collection, so an empty
    ''' recordset leaves the caller with an empty collection rather than its old one. A missing
    ''' column does not stop the copy, because the handler resumes after that error.
    ''' </summary>
    Private Function CopyRstToCollForCompanyAutomatedReport(ByRef rst As Recordset, ByRef rcol As clsCompanyAutomatedReports) As Boolean

        ' The ErrorTrap handler decides which errors are skipped and which are re-raised to the
        ' caller.
        On Error GoTo ErrorTrap

        Dim rcolSingle As clsCompanyAutomatedReports
        ' UPGRADE_NOTE: rcompSingle was upgraded to rcompSingle_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim rcompSingle_Renamed As clsCompanyAutomatedReport
        Dim rst1 As Recordset

        ' A fresh collection is built here and only handed to rcol at the end, so rows are never
        ' added to a collection the caller already holds.
        rcolSingle = New clsCompanyAutomatedReports
        ' UPGRADE_WARNING: Couldn't resolve default property of object rcompSingle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        rcompSingle_Renamed = New clsCompanyAutomatedReport

        ' rst1 refers to the same Recordset object as rst. Moving through it moves the caller's
        ' cursor too, and after the loop the caller's recordset is left at EOF.
        rst1 = rst

        ' BOF is checked first because MoveFirst on an empty recordset raises an error, and that
        ' error would reach the caller.
        If Not rst1.BOF Then
            ' MoveFirst starts from the first row wherever the caller left the cursor, so rows
            ' before the current position are not skipped.
            rst1.MoveFirst()

            Do While Not rst1.EOF
                ' Add("") supplies the item that the following assignments fill. Each row gets its
                ' own item, and the object created before the loop is replaced here on the first
                ' pass.
                rcompSingle_Renamed = rcolSingle.Add("")
                ' Each numeric column follows the same rule: a NULL value becomes -1 and any other
                ' value is copied. For example, a row with lngFKCompany = 12 and lngFKDivision
                ' NULL gives FKCompany = 12 and FKDivision = -1, so -1 must not be a real key for
                ' callers reading these fields.
                If IsDBNull(rst1.Fields("lngPKCompanyAutomatedReport").Value) Then
                    rcompSingle_Renamed.PKCompanyAutomatedReport = -1
                Else
                    rcompSingle_Renamed.PKCompanyAutomatedReport = rst1.Fields("lngPKCompanyAutomatedReport").Value
                End If
                If IsDBNull(rst1.Fields("lngFKCompany").Value) Then
                    rcompSingle_Renamed.FKCompany = -1
                Else
                    rcompSingle_Renamed.FKCompany = rst1.Fields("lngFKCompany").Value
                End If
                If IsDBNull(rst1.Fields("lngReportNumber").Value) Then
                    rcompSingle_Renamed.ReportNumber = -1
                Else
                    rcompSingle_Renamed.ReportNumber = rst1.Fields("lngReportNumber").Value
                End If
                If IsDBNull(rst1.Fields("lngEnumAction").Value) Then
                    rcompSingle_Renamed.EnumAction = -1
                Else
                    rcompSingle_Renamed.EnumAction = rst1.Fields("lngEnumAction").Value
                End If
                ' Boolean columns follow a different rule: a NULL value becomes False rather than
                ' -1, so a missing flag reads as "not set".
                If IsDBNull(rst1.Fields("blnCheckingReport").Value) Then
                    rcompSingle_Renamed.CheckingReport = False
                Else
                    rcompSingle_Renamed.CheckingReport = rst1.Fields("blnCheckingReport").Value
                End If
                If IsDBNull(rst1.Fields("blnFinalReport").Value) Then
                    rcompSingle_Renamed.FinalReport = False
                Else
                    rcompSingle_Renamed.FinalReport = rst1.Fields("blnFinalReport").Value
                End If

                ' lngFKLUPayFrequency follows the same NULL-to--1 rule as the key columns above.
                If IsDBNull(rst1.Fields("lngFKLUPayFrequency").Value) Then
                    rcompSingle_Renamed.FKLUPayFrequency = -1
                Else
                    rcompSingle_Renamed.FKLUPayFrequency = rst1.Fields("lngFKLUPayFrequency").Value
                End If

                ' The recipient and the three group level values are enum-like numbers, and a NULL
                ' one also becomes -1.
                If IsDBNull(rst1.Fields("lngenmRecipient").Value) Then
                    rcompSingle_Renamed.enmRecipient = -1
                Else
                    rcompSingle_Renamed.enmRecipient = rst1.Fields("lngenmRecipient").Value
                End If

                ' A NULL link to the previous year's row is stored as -1.
                If IsDBNull(rst1.Fields("lngFKCompanyAutomatedReportPreviousYear").Value) Then
                    rcompSingle_Renamed.FKCompanyAutomatedReportPreviousYear = -1
                Else
                    rcompSingle_Renamed.FKCompanyAutomatedReportPreviousYear = rst1.Fields("lngFKCompanyAutomatedReportPreviousYear").Value
                End If

                If IsDBNull(rst1.Fields("lngFKPayrollGroup").Value) Then
                    rcompSingle_Renamed.FKPayrollGroup = -1
                Else
                    rcompSingle_Renamed.FKPayrollGroup = rst1.Fields("lngFKPayrollGroup").Value
                End If
                If IsDBNull(rst1.Fields("lngenmGroupLevel1").Value) Then
                    rcompSingle_Renamed.enmGroupLevel1 = -1
                Else
                    rcompSingle_Renamed.enmGroupLevel1 = rst1.Fields("lngenmGroupLevel1").Value
                End If
                If IsDBNull(rst1.Fields("lngenmGroupLevel2").Value) Then
                    rcompSingle_Renamed.enmGroupLevel2 = -1
                Else
                    rcompSingle_Renamed.enmGroupLevel2 = rst1.Fields("lngenmGroupLevel2").Value
                End If
                If IsDBNull(rst1.Fields("lngenmGroupLevel3").Value) Then
                    rcompSingle_Renamed.enmGroupLevel3 = -1
                Else
                    rcompSingle_Renamed.enmGroupLevel3 = rst1.Fields("lngenmGroupLevel3").Value
                End If
                If IsDBNull(rst1.Fields("lngFKDivision").Value) Then
                    rcompSingle_Renamed.FKDivision = -1
                Else
                    rcompSingle_Renamed.FKDivision = rst1.Fields("lngFKDivision").Value
                End If
                If IsDBNull(rst1.Fields("lngFKDepartment").Value) Then
                    rcompSingle_Renamed.FKDepartment = -1
                Else
                    rcompSingle_Renamed.FKDepartment = rst1.Fields("lngFKDepartment").Value
                End If
                If IsDBNull(rst1.Fields("lngFKLocation").Value) Then
                    rcompSingle_Renamed.FKLocation = -1
                Else
                    rcompSingle_Renamed.FKLocation = rst1.Fields("lngFKLocation").Value
                End If
                ' This flag also defaults to False when NULL, like the other bln columns.
                If IsDBNull(rst1.Fields("blnRestrictToEmployeesWithinPayrollGroup").Value) Then
                    rcompSingle_Renamed.RestrictToEmployeesWithinPayrollGroup = False
                Else
                    rcompSingle_Renamed.RestrictToEmployeesWithinPayrollGroup = rst1.Fields("blnRestrictToEmployeesWithinPayrollGroup").Value
                End If


                ' Without MoveNext the loop would never reach EOF and would keep adding items for
                ' the same row.
                rst1.MoveNext()
            Loop

            rcompSingle_Renamed = Nothing
            ' True is reported only after every row has been copied.
            CopyRstToCollForCompanyAutomatedReport = True
        Else
            ' At BOF nothing is read, but execution still continues to the assignment below, so
            ' rcol still receives the empty collection.
            CopyRstToCollForCompanyAutomatedReport = False
        End If

        rst1 = Nothing

        ' rcol is set in both branches, so the caller never keeps a collection from an earlier
        ' call after this function returns normally.
        rcol = rcolSingle

        ' UPGRADE_NOTE: Object rcompSingle may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        ' UPGRADE_WARNING: Couldn't resolve default property of object rcompSingle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        rcompSingle_Renamed = Nothing
        rcolSingle = Nothing

        ' Exit Function keeps the normal path out of the error handler below.
        Exit Function
ErrorTrap:
        ' Error 3265 is the ADO error raised when a field name is not in the recordset. Resume
        ' Next continues after the statement that failed, so a recordset without one of these
        ' columns still yields items, and that property is not set from data.
        Select Case Err.Number
            Case 3265 'item nt in collection
                Resume Next
        End Select

        ' Only errors whose source matches the application title, compared case-insensitively, are
        ' renamed to this method. Errors from ADO or other components keep their own source.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            'change generic error message to current method name
            Err.Source = "clsQTACBL.CopyRstToCollForCompanyAutomatedReport"
        End If
        'raise again to caller
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function
    ''' <summary>
    ''' Appends one input parameter per CompanyExtension field to rcmdTorteTec, in a fixed order, and
    ''' returns True. The query receives these values in the order they are appended, so adding,
    ''' removing or reordering a line shifts every later value into the wrong slot.
    ''' </summary>
    Private Function AppendCompanyExtensionQueryParams(ByRef rcmdTorteTec As Command, _
                ByVal vobjCompanyExtension As clsCompanyExtension) As Boolean

        'Appends CompanyExtension query string parameters to a command object, ready to
        'execute the companyextension query with parameters in rcmdTorteTec.
        'These parameters and this Function must be identical to those used by spDoesCompanyExtensionExist

        On Error GoTo ErrorTrap

        ' The parameters are added after any already in rcmdTorteTec.Parameters, in the exact
        ' order below. The caller should pass a command with no parameters if these must take the
        ' first slots. Keys and counts are sent as adInteger and report switches as adBoolean. The
        ' size argument is left out because these are fixed-size types.
        With rcmdTorteTec
            ' The company key comes first, followed by the automated report pay frequency and pay
            ' period settings.
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.FKCompany))
            .Parameters.Append(.CreateParameter("lngAutoRepPayFreq:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AutoRepPayFreq))
            .Parameters.Append(.CreateParameter("lngAutoRepPayPeriod:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AutoRepPayPeriod))
            ' From here, each report switch on the extension is sent as its own Boolean parameter.
            ' There is one line per report type, including year-to-date variants.
            .Parameters.Append(.CreateParameter("blnPayslip:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.Payslip))
            .Parameters.Append(.CreateParameter("blnCalculationAudit:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.CalculationAudit))
            .Parameters.Append(.CreateParameter("blnEeDetailedAEOs:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeDetailedAEOs))
            .Parameters.Append(.CreateParameter("blnEeDecBalances:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeDecBalances))
            .Parameters.Append(.CreateParameter("blnEeP11NIC:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeP11NIC))
            .Parameters.Append(.CreateParameter("blnEeP11Tax:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeP11Tax))
            .Parameters.Append(.CreateParameter("blnEeP11Combo:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeP11Combo))
            .Parameters.Append(.CreateParameter("blnEeAbsenceByDate:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeAbsenceByDate))
            .Parameters.Append(.CreateParameter("blnEeAbsenceByType:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeAbsenceByType))
            .Parameters.Append(.CreateParameter("blnStatutoryYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.StatutoryYTD))
            .Parameters.Append(.CreateParameter("blnTaxYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.TaxYTD))
            .Parameters.Append(.CreateParameter("blnNIYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.NIYTD))
            .Parameters.Append(.CreateParameter("blnStudentLoanYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.StudentLoanYTD))
            .Parameters.Append(.CreateParameter("blnIRRemittance:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.IRRemittance))
            .Parameters.Append(.CreateParameter("blnIRRemittanceYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.IRRemittanceYTD))
            .Parameters.Append(.CreateParameter("blnAddDedAnalysis:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AddDedAnalysis))
            .Parameters.Append(.CreateParameter("blnAddDedAnalysisYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AddDedAnalysisYTD))
            .Parameters.Append(.CreateParameter("blnPayrollSummary:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PayrollSummary))
            .Parameters.Append(.CreateParameter("blnPayrollSummaryYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PayrollSummaryYTD))
            .Parameters.Append(.CreateParameter("blnCompDivDepLocTotals:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.CompDivDepLocTotals))
            .Parameters.Append(.CreateParameter("blnCompDivDepLocTotalsYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.CompDivDepLocTotalsYTD))
            .Parameters.Append(.CreateParameter("blnPensionSummary:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PensionSummary))
            .Parameters.Append(.CreateParameter("blnPensionSummaryYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PensionSummaryYTD))
            .Parameters.Append(.CreateParameter("blnPensionDetails:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PensionDetails))
            .Parameters.Append(.CreateParameter("blnPensionDetailsYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PensionDetailsYTD))
            .Parameters.Append(.CreateParameter("blnPaymentSummary:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PaymentSummary))
            .Parameters.Append(.CreateParameter("blnAbsenceByPayPeriod:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AbsenceByPayPeriod))
            .Parameters.Append(.CreateParameter("blnAbsenceByPayPeriodYTD:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AbsenceByPayPeriodYTD))
            .Parameters.Append(.CreateParameter("blnCoinAnalysis:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.CoinAnalysis))
            .Parameters.Append(.CreateParameter("blnCashReceiptList:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.CashReceiptList))
            .Parameters.Append(.CreateParameter("blnAverageHours:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AverageHours))
            .Parameters.Append(.CreateParameter("blnHolidayCredits:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.HolidayCredits))
            .Parameters.Append(.CreateParameter("blnDetailedHolidayCredits:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.DetailedHolidayCredits))
            .Parameters.Append(.CreateParameter("blnBACSAuthorisation:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.BACSAuthorisation))
            .Parameters.Append(.CreateParameter("blnDepartmentalCosting:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.DepartmentalCosting))
            .Parameters.Append(.CreateParameter("blnDepartmentalCostingTotals:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.DepartmentalCostingTotals))
            .Parameters.Append(.CreateParameter("blnEeCostReport:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeCostReport))
            .Parameters.Append(.CreateParameter("blnPensionYTDSummary:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PensionYTDSummary))
            .Parameters.Append(.CreateParameter("blnReconcilliationReport:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.ReconcilliationReport))
            .Parameters.Append(.CreateParameter("blnPayslipSummary:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.PayslipSummary))
            .Parameters.Append(.CreateParameter("blnEeAddressList:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EeAddressList))
            ' The contractor UTR is sent as adDouble, the one floating-point parameter in the
            ' list. The next two values go back to adInteger.
            .Parameters.Append(.CreateParameter("dblContractorUTR:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.ContractorUTR))
            .Parameters.Append(.CreateParameter("lngNextCISDue:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.NextCISDue))
            .Parameters.Append(.CreateParameter("lngCostings:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.Costings))
            ' After the numeric fields the list returns to Boolean report switches. Their place in
            ' the list matters as much as the earlier ones.
            .Parameters.Append(.CreateParameter("blnShowRetainedHolidayPay:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.ShowRetainedHolidayPay))
            .Parameters.Append(.CreateParameter("blnBACSListDates:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.BACSListDates))
            .Parameters.Append(.CreateParameter("blnEmployeeList:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EmployeeList))
            .Parameters.Append(.CreateParameter("blnChequeList:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.ChequeList))
            .Parameters.Append(.CreateParameter("blnBACSList:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.BACSList))
            .Parameters.Append(.CreateParameter("blnEmployeeDetailList:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.EmployeeDetailList))
            .Parameters.Append(.CreateParameter("blnAEOSummary:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AEOSummary))
            .Parameters.Append(.CreateParameter("blnAutopayList:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.AutopayList))
            ' The link to the previous year's extension row is the last parameter, so the query's
            ' final slot receives it.
            .Parameters.Append(.CreateParameter("lngFKCompanyExtensionPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjCompanyExtension.FKCompanyExtensionPreviousYear))
        End With

        ' Return exits before the ErrorTrap label, so the handler runs only when an error has sent
        ' control there.
        Return True

' Any error while creating or appending a parameter comes here, part way through the list. The
' command may then already hold some of the parameters.
ErrorTrap:
        ' This check compares against the assembly name, with a case-sensitive comparison. The
        ' other function compares upper-cased application titles.
        If Err.Source = My.Application.Info.AssemblyName Then
            ' The source is renamed to this method only when the error came from this assembly.
            Err.Source = "clsQTACBL.AppendCompanyExtensionQueryParams"
        End If

        ' The error is always passed back to the caller, so the function never returns False.
        ' Callers learn of failure only through the raised error.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

End Class
