' Builds a clsCompanyExtensions collection from an ADO recordset of company-extension settings, as
' one part of the partial class clsQTACBL. The single private function rewinds the recordset and
' walks it to EOF. For each row it adds a clsCompanyExtension, reads each named column, converts
' it with CLng, CBool or CDbl, and puts in a fixed default when the column is NULL. The filled
' collection goes back through the ByRef parameter, while the Boolean result only says whether the
' recordset had rows. An error for a column that is not in the recordset is passed over so the
' copy goes on; any other error is re-raised to the caller, after its source may be renamed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports GALNETECDA

Partial Public Class clsQTACBL


    ''' <summary>
    ''' Returns True when the recordset is not at BOF on entry, which means it holds at least one
    ''' row, and False for an empty recordset. On both paths rcol is replaced by the newly built
    ''' collection, which is empty on the False path, so items the caller held in rcol beforehand do
    ''' not survive. After a successful copy the cursor of rst is left at EOF.
    ''' </summary>
    Private Function CopyRstToCollForCompanyExtension(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanyExtensions) As Boolean

        ' Any runtime error from here on jumps to the handler at the end of the function. There,
        ' error 3265 resumes at the following statement and every other error is re-raised.
        On Error GoTo CopyRstToCollForCompanyExtension_Err

        Dim robj As clsCompanyExtension
        ' The collection is built locally and handed to rcol only after the loop. If an error
        ' other than 3265 aborts the copy part-way, rcol is never assigned.
        Dim objcol As clsCompanyExtensions


        objcol = New clsCompanyExtensions
        robj = New clsCompanyExtension

        With rst

            ' An empty recordset has BOF and EOF both True, so this test sends it straight to the
            ' False result without moving the cursor.
            If Not .BOF Then
                ' Rewinds to the first row so that every row is copied even if the caller left the
                ' cursor part-way through. The loop then relies on the MoveNext at its bottom to
                ' reach EOF.
                .MoveFirst()
                ' Each pass turns exactly one row into one collection entry, so a finished copy
                ' has as many entries as the recordset has rows.
                Do While Not .EOF

                    ' Each row gets a fresh entry from objcol.Add, and its properties are then set
                    ' directly on the returned object. Nothing writes it back into the collection
                    ' afterwards, so the copy relies on Add returning the entry the collection
                    ' keeps.
                    robj = objcol.Add("")

                    'PKCompanyExtension
                    If IsDBNull(.Fields("lngPKCompanyExtension").Value) Then
                        ' Integer columns use -1 for NULL, so a NULL and a stored 0 stay
                        ' distinguishable. For example, a row whose lngPKCompanyExtension is NULL
                        ' yields PKCompanyExtension = -1.
                        robj.PKCompanyExtension = -1
                    Else
                        ' CLng rounds a fractional value to the nearest whole number, with halves
                        ' going to even, so 2.5 becomes 2. A value outside the Long range raises
                        ' an overflow error, which the handler re-raises.
                        robj.PKCompanyExtension = CLng(.Fields("lngPKCompanyExtension").Value)
                    End If

                    'FKCompany
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        robj.FKCompany = -1
                    Else
                        ' Same -1 rule: a row with a NULL lngFKCompany comes back with FKCompany =
                        ' -1 rather than 0.
                        robj.FKCompany = CLng(.Fields("lngFKCompany").Value)
                    End If

                    'AutoRepPayFreq
                    If IsDBNull(.Fields("lngAutoRepPayFreq").Value) Then
                        ' AutoRepPayFreq and AutoRepPayPeriod follow the same rule, so code
                        ' reading them must treat -1 as NULL and not as a real value.
                        robj.AutoRepPayFreq = -1
                    Else
                        robj.AutoRepPayFreq = CLng(.Fields("lngAutoRepPayFreq").Value)
                    End If

                    'AutoRepPayPeriod
                    If IsDBNull(.Fields("lngAutoRepPayPeriod").Value) Then
                        robj.AutoRepPayPeriod = -1
                    Else
                        robj.AutoRepPayPeriod = CLng(.Fields("lngAutoRepPayPeriod").Value)
                    End If

                    'Payslip
                    If IsDBNull(.Fields("blnPayslip").Value) Then
                        ' Boolean columns map NULL to False, so after the copy a NULL flag cannot
                        ' be told apart from one stored as false.
                        robj.Payslip = False
                    Else
                        ' CBool gives True for any nonzero number, so stored values of 1 and -1
                        ' both come through as True, and only 0 gives False.
                        robj.Payslip = CBool(.Fields("blnPayslip").Value)
                    End If

                    'CalculationAudit
                    If IsDBNull(.Fields("blnCalculationAudit").Value) Then
                        robj.CalculationAudit = False
                    Else
                        robj.CalculationAudit = CBool(.Fields("blnCalculationAudit").Value)
                    End If

                    'EeDetailedAEOs
                    If IsDBNull(.Fields("blnEeDetailedAEOs").Value) Then
                        robj.EeDetailedAEOs = False
                    Else
                        robj.EeDetailedAEOs = CBool(.Fields("blnEeDetailedAEOs").Value)
                    End If

                    'EeDecBalances
                    If IsDBNull(.Fields("blnEeDecBalances").Value) Then
                        robj.EeDecBalances = False
                    Else
                        robj.EeDecBalances = CBool(.Fields("blnEeDecBalances").Value)
                    End If

                    'EeP11NIC
                    If IsDBNull(.Fields("blnEeP11NIC").Value) Then
                        ' The three P11 flags are read independently; nothing here makes
                        ' EeP11Combo depend on EeP11NIC or EeP11Tax.
                        robj.EeP11NIC = False
                    Else
                        robj.EeP11NIC = CBool(.Fields("blnEeP11NIC").Value)
                    End If

                    'EeP11Tax
                    If IsDBNull(.Fields("blnEeP11Tax").Value) Then
                        robj.EeP11Tax = False
                    Else
                        robj.EeP11Tax = CBool(.Fields("blnEeP11Tax").Value)
                    End If

                    'EeP11Combo
                    If IsDBNull(.Fields("blnEeP11Combo").Value) Then
                        robj.EeP11Combo = False
                    Else
                        robj.EeP11Combo = CBool(.Fields("blnEeP11Combo").Value)
                    End If

                    'EeAbsenceByDate
                    If IsDBNull(.Fields("blnEeAbsenceByDate").Value) Then
                        robj.EeAbsenceByDate = False
                    Else
                        robj.EeAbsenceByDate = CBool(.Fields("blnEeAbsenceByDate").Value)
                    End If

                    'EeAbsenceByType
                    If IsDBNull(.Fields("blnEeAbsenceByType").Value) Then
                        robj.EeAbsenceByType = False
                    Else
                        robj.EeAbsenceByType = CBool(.Fields("blnEeAbsenceByType").Value)
                    End If

                    'StatutoryYTD
                    If IsDBNull(.Fields("blnStatutoryYTD").Value) Then
                        robj.StatutoryYTD = False
                    Else
                        robj.StatutoryYTD = CBool(.Fields("blnStatutoryYTD").Value)
                    End If

                    'TaxYTD
                    If IsDBNull(.Fields("blnTaxYTD").Value) Then
                        robj.TaxYTD = False
                    Else
                        robj.TaxYTD = CBool(.Fields("blnTaxYTD").Value)
                    End If

                    'NIYTD
                    If IsDBNull(.Fields("blnNIYTD").Value) Then
                        robj.NIYTD = False
                    Else
                        robj.NIYTD = CBool(.Fields("blnNIYTD").Value)
                    End If

                    'StudentLoanYTD
                    If IsDBNull(.Fields("blnStudentLoanYTD").Value) Then
                        robj.StudentLoanYTD = False
                    Else
                        robj.StudentLoanYTD = CBool(.Fields("blnStudentLoanYTD").Value)
                    End If

                    'IRRemittance
                    If IsDBNull(.Fields("blnIRRemittance").Value) Then
                        ' Flags that come as a period and a YTD pair, such as IRRemittance and
                        ' IRRemittanceYTD, are separate columns and separate properties, and
                        ' setting one never sets the other here.
                        robj.IRRemittance = False
                    Else
                        robj.IRRemittance = CBool(.Fields("blnIRRemittance").Value)
                    End If

                    'IRRemittanceYTD
                    If IsDBNull(.Fields("blnIRRemittanceYTD").Value) Then
                        robj.IRRemittanceYTD = False
                    Else
                        robj.IRRemittanceYTD = CBool(.Fields("blnIRRemittanceYTD").Value)
                    End If

                    'AddDedAnalysis
                    If IsDBNull(.Fields("blnAddDedAnalysis").Value) Then
                        robj.AddDedAnalysis = False
                    Else
                        robj.AddDedAnalysis = CBool(.Fields("blnAddDedAnalysis").Value)
                    End If

                    'AddDedAnalysisYTD
                    If IsDBNull(.Fields("blnAddDedAnalysisYTD").Value) Then
                        robj.AddDedAnalysisYTD = False
                    Else
                        robj.AddDedAnalysisYTD = CBool(.Fields("blnAddDedAnalysisYTD").Value)
                    End If

                    'PayrollSummary
                    If IsDBNull(.Fields("blnPayrollSummary").Value) Then
                        robj.PayrollSummary = False
                    Else
                        robj.PayrollSummary = CBool(.Fields("blnPayrollSummary").Value)
                    End If

                    'PayrollSummaryYTD
                    If IsDBNull(.Fields("blnPayrollSummaryYTD").Value) Then
                        robj.PayrollSummaryYTD = False
                    Else
                        robj.PayrollSummaryYTD = CBool(.Fields("blnPayrollSummaryYTD").Value)
                    End If

                    'CompDivDepLocTotals
                    If IsDBNull(.Fields("blnCompDivDepLocTotals").Value) Then
                        robj.CompDivDepLocTotals = False
                    Else
                        robj.CompDivDepLocTotals = CBool(.Fields("blnCompDivDepLocTotals").Value)
                    End If

                    'CompDivDepLocTotalsYTD
                    If IsDBNull(.Fields("blnCompDivDepLocTotalsYTD").Value) Then
                        robj.CompDivDepLocTotalsYTD = False
                    Else
                        robj.CompDivDepLocTotalsYTD = CBool(.Fields("blnCompDivDepLocTotalsYTD").Value)
                    End If

                    'PensionSummary
                    If IsDBNull(.Fields("blnPensionSummary").Value) Then
                        robj.PensionSummary = False
                    Else
                        robj.PensionSummary = CBool(.Fields("blnPensionSummary").Value)
                    End If

                    'PensionSummaryYTD
                    If IsDBNull(.Fields("blnPensionSummaryYTD").Value) Then
                        robj.PensionSummaryYTD = False
                    Else
                        robj.PensionSummaryYTD = CBool(.Fields("blnPensionSummaryYTD").Value)
                    End If

                    'PensionDetails
                    If IsDBNull(.Fields("blnPensionDetails").Value) Then
                        robj.PensionDetails = False
                    Else
                        robj.PensionDetails = CBool(.Fields("blnPensionDetails").Value)
                    End If

                    'PensionDetailsYTD
                    If IsDBNull(.Fields("blnPensionDetailsYTD").Value) Then
                        robj.PensionDetailsYTD = False
                    Else
                        robj.PensionDetailsYTD = CBool(.Fields("blnPensionDetailsYTD").Value)
                    End If

                    'PaymentSummary
                    If IsDBNull(.Fields("blnPaymentSummary").Value) Then
                        robj.PaymentSummary = False
                    Else
                        robj.PaymentSummary = CBool(.Fields("blnPaymentSummary").Value)
                    End If

                    'AbsenceByPayPeriod
                    If IsDBNull(.Fields("blnAbsenceByPayPeriod").Value) Then
                        robj.AbsenceByPayPeriod = False
                    Else
                        robj.AbsenceByPayPeriod = CBool(.Fields("blnAbsenceByPayPeriod").Value)
                    End If

                    'AbsenceByPayPeriodYTD
                    If IsDBNull(.Fields("blnAbsenceByPayPeriodYTD").Value) Then
                        robj.AbsenceByPayPeriodYTD = False
                    Else
                        robj.AbsenceByPayPeriodYTD = CBool(.Fields("blnAbsenceByPayPeriodYTD").Value)
                    End If

                    'CoinAnalysis
                    If IsDBNull(.Fields("blnCoinAnalysis").Value) Then
                        robj.CoinAnalysis = False
                    Else
                        robj.CoinAnalysis = CBool(.Fields("blnCoinAnalysis").Value)
                    End If

                    'CashReceiptList
                    If IsDBNull(.Fields("blnCashReceiptList").Value) Then
                        robj.CashReceiptList = False
                    Else
                        robj.CashReceiptList = CBool(.Fields("blnCashReceiptList").Value)
                    End If

                    'AverageHours
                    If IsDBNull(.Fields("blnAverageHours").Value) Then
                        robj.AverageHours = False
                    Else
                        robj.AverageHours = CBool(.Fields("blnAverageHours").Value)
                    End If

                    'HolidayCredits
                    If IsDBNull(.Fields("blnHolidayCredits").Value) Then
                        robj.HolidayCredits = False
                    Else
                        robj.HolidayCredits = CBool(.Fields("blnHolidayCredits").Value)
                    End If

                    'DetailedHolidayCredits
                    If IsDBNull(.Fields("blnDetailedHolidayCredits").Value) Then
                        robj.DetailedHolidayCredits = False
                    Else
                        robj.DetailedHolidayCredits = CBool(.Fields("blnDetailedHolidayCredits").Value)
                    End If

                    'BACSAuthorisation
                    If IsDBNull(.Fields("blnBACSAuthorisation").Value) Then
                        robj.BACSAuthorisation = False
                    Else
                        robj.BACSAuthorisation = CBool(.Fields("blnBACSAuthorisation").Value)
                    End If

                    'DepartmentalCosting
                    If IsDBNull(.Fields("blnDepartmentalCosting").Value) Then
                        robj.DepartmentalCosting = False
                    Else
                        robj.DepartmentalCosting = CBool(.Fields("blnDepartmentalCosting").Value)
                    End If

                    'DepartmentalCostingTotals
                    If IsDBNull(.Fields("blnDepartmentalCostingTotals").Value) Then
                        robj.DepartmentalCostingTotals = False
                    Else
                        robj.DepartmentalCostingTotals = CBool(.Fields("blnDepartmentalCostingTotals").Value)
                    End If

                    'EeCostReport
                    If IsDBNull(.Fields("blnEeCostReport").Value) Then
                        robj.EeCostReport = False
                    Else
                        robj.EeCostReport = CBool(.Fields("blnEeCostReport").Value)
                    End If

                    'PensionYTDSummary
                    If IsDBNull(.Fields("blnPensionYTDSummary").Value) Then
                        robj.PensionYTDSummary = False
                    Else
                        robj.PensionYTDSummary = CBool(.Fields("blnPensionYTDSummary").Value)
                    End If

                    'ReconcilliationReport
                    If IsDBNull(.Fields("blnReconcilliationReport").Value) Then
                        robj.ReconcilliationReport = False
                    Else
                        robj.ReconcilliationReport = CBool(.Fields("blnReconcilliationReport").Value)
                    End If

                    'PayslipSummary
                    If IsDBNull(.Fields("blnPayslipSummary").Value) Then
                        robj.PayslipSummary = False
                    Else
                        robj.PayslipSummary = CBool(.Fields("blnPayslipSummary").Value)
                    End If

                    'EeAddressList
                    If IsDBNull(.Fields("blnEeAddressList").Value) Then
                        robj.EeAddressList = False
                    Else
                        robj.EeAddressList = CBool(.Fields("blnEeAddressList").Value)
                    End If

                    'ContractorUTR
                    If IsDBNull(.Fields("dblContractorUTR").Value) Then
                        ' ContractorUTR is the one Double column and defaults to 0 rather than -1
                        ' when NULL, so callers see a NULL and a stored 0 as the same value.
                        robj.ContractorUTR = 0
                    Else
                        ' CDbl keeps any fractional part instead of rounding to a whole number,
                        ' unlike the CLng conversions used for the lng columns.
                        robj.ContractorUTR = CDbl(.Fields("dblContractorUTR").Value)
                    End If

                    'NextCISDue
                    If IsDBNull(.Fields("lngNextCISDue").Value) Then
                        ' NextCISDue and Costings are read between flag columns, but they are Long
                        ' values and use the -1 NULL marker, not False.
                        robj.NextCISDue = -1
                    Else
                        robj.NextCISDue = CLng(.Fields("lngNextCISDue").Value)
                    End If

                    'Costings
                    If IsDBNull(.Fields("lngCostings").Value) Then
                        robj.Costings = -1
                    Else
                        robj.Costings = CLng(.Fields("lngCostings").Value)
                    End If

                    'ShowRetainedHolidayPay
                    If IsDBNull(.Fields("blnShowRetainedHolidayPay").Value) Then
                        robj.ShowRetainedHolidayPay = False
                    Else
                        robj.ShowRetainedHolidayPay = CBool(.Fields("blnShowRetainedHolidayPay").Value)
                    End If

                    'BACSListDates
                    If IsDBNull(.Fields("blnBACSListDates").Value) Then
                        robj.BACSListDates = False
                    Else
                        robj.BACSListDates = CBool(.Fields("blnBACSListDates").Value)
                    End If

                    'EmployeeList
                    If IsDBNull(.Fields("blnEmployeeList").Value) Then
                        robj.EmployeeList = False
                    Else
                        robj.EmployeeList = CBool(.Fields("blnEmployeeList").Value)
                    End If

                    'ChequeList
                    If IsDBNull(.Fields("blnChequeList").Value) Then
                        robj.ChequeList = False
                    Else
                        robj.ChequeList = CBool(.Fields("blnChequeList").Value)
                    End If

                    'BACSList
                    If IsDBNull(.Fields("blnBACSList").Value) Then
                        robj.BACSList = False
                    Else
                        robj.BACSList = CBool(.Fields("blnBACSList").Value)
                    End If

                    'EmployeeDetailList
                    If IsDBNull(.Fields("blnEmployeeDetailList").Value) Then
                        robj.EmployeeDetailList = False
                    Else
                        robj.EmployeeDetailList = CBool(.Fields("blnEmployeeDetailList").Value)
                    End If

                    'AEOSummary
                    If IsDBNull(.Fields("blnAEOSummary").Value) Then
                        robj.AEOSummary = False
                    Else
                        robj.AEOSummary = CBool(.Fields("blnAEOSummary").Value)
                    End If

                    'AutopayList
                    If IsDBNull(.Fields("blnAutopayList").Value) Then
                        robj.AutopayList = False
                    Else
                        robj.AutopayList = CBool(.Fields("blnAutopayList").Value)
                    End If

                    'FKCompanyExtensionPreviousYear
                    If IsDBNull(.Fields("lngFKCompanyExtensionPreviousYear").Value) Then
                        ' Last column copied; -1 here means the row's
                        ' lngFKCompanyExtensionPreviousYear was NULL.
                        robj.FKCompanyExtensionPreviousYear = -1
                    Else
                        robj.FKCompanyExtensionPreviousYear = CLng(.Fields("lngFKCompanyExtensionPreviousYear").Value)
                    End If

                    'get the next record
                    .MoveNext()
                Loop

                ' Clearing the working reference does not affect the entry, which the collection
                ' still holds.
                robj = Nothing

                ' This is reached only after the loop has gone through every row. An error other
                ' than 3265 leaves through the handler instead, so this function never reports
                ' True for a partly copied recordset.
                CopyRstToCollForCompanyExtension = True

            Else

                ' Reached only when the recordset has no rows; rcol is still assigned below, with
                ' an empty collection.
                CopyRstToCollForCompanyExtension = False

            End If

        End With

        'had to pass back the collection byRef
        'as otherwise blank collection was being returned
        rcol = objcol
        ' Clearing these locals leaves rcol's reference to the collection in place, so the caller
        ' still receives the filled collection.
        robj = Nothing
        objcol = Nothing

        ' Exit Function stops normal completion from falling through into the error handler below.
        Exit Function

CopyRstToCollForCompanyExtension_Err:
        ' With Resume Next, the statement after the one that failed runs next. A column that is
        ' absent from the recordset therefore does not abort the copy, and the loop goes on with
        ' later columns and rows.
        If Err.Number = 3265 Then
            'item not found in this collection
            Resume Next
        End If
        ' The case-insensitive test renames only errors whose source is this application itself,
        ' giving them this method's name so the caller can see where they arose. Errors raised by
        ' other components keep their own source.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForCompanyExtension"
        End If


        ' Re-raising passes the error to the caller with its original number and description.
        ' Since rcol is assigned only after the loop, an error raised during the copy leaves the
        ' caller's collection variable unchanged.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function


End Class
