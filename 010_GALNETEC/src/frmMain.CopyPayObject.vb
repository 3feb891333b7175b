' Copies a pay record value by value from one clsPay instance onto another, as part of frmMain. A
' With block over the target reads each value from the source and then tidies the BACS reference
' on both objects. Any runtime error goes to the handler at the end, which may relabel its source
' and then raises it again to the caller.
Option Strict Off
Option Explicit On

Imports CYRITO.clsP11Reports
Imports CYRITO.clsDepartmentReports
Imports CYRITO.clsEmployeeReports
Imports TelreNia
Imports VALDEVEL
Imports Microsoft.Office.Interop.Outlook
Imports GarveRio.clsMonthEndProcess
Imports CYRITO
Imports PdfSharp.Drawing


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both objects must already exist, because the method fills the existing target rather than
    ''' creating one. It returns True when every assignment completes. On failure it does not return
    ''' False: the handler raises the error again, so callers need their own error handling. The
    ''' assignments run in order, so a failure part way through leaves the target partly
    ''' overwritten.
    ''' </summary>
    Public Function CopyPAYObject(ByRef robjPAYFrom As clsPay, ByRef robjPAYTo As clsPay) As Boolean
        'This Function copies PAY Object To PAY Object
        'returns TRUE if successful, False if not

        On Error GoTo err_Renamed

        If gobjGlobalData.CurrentEmployee.QPayMode = True Then

        End If

        With robjPAYTo
            .BasicHrs = robjPAYFrom.BasicHrs
            .BasicPay = robjPAYFrom.BasicPay
            .BasicRate = robjPAYFrom.BasicRate
            .BFGP = robjPAYFrom.BFGP
            .BFTaxGrs = robjPAYFrom.BFTaxGrs
            .BFHolsTaken = robjPAYFrom.BFHolsTaken
            .BFKTax = robjPAYFrom.BFKTax
            .BFNIEarnings = robjPAYFrom.BFNIEarnings
            .BFNIGrs = robjPAYFrom.BFNIGrs
            .BFRound = robjPAYFrom.BFRound
            .BFSLoan = robjPAYFrom.BFSLoan
            .BFSMP = robjPAYFrom.BFSMP
            .BFSSP = robjPAYFrom.BFSSP
            .BFSAP = robjPAYFrom.BFSAP
            .BFSPP = robjPAYFrom.BFSPP
            .BFOSPP = robjPAYFrom.BFOSPP
            .BFSharedPL = robjPAYFrom.BFSharedPL
            .BFTax = robjPAYFrom.BFTax
            .BFWFTC = robjPAYFrom.BFWFTC
            .CalculateStudentLoan = robjPAYFrom.CalculateStudentLoan
            .CFPeriods = robjPAYFrom.CFPeriods
            .CFRound = robjPAYFrom.CFRound
            .CreationDate = robjPAYFrom.CreationDate
            .CumulativeTaxBasis = robjPAYFrom.CumulativeTaxBasis
            .Director = robjPAYFrom.Director
            .DirectorDate = robjPAYFrom.DirectorDate
            .ExactNICMethod = robjPAYFrom.ExactNICMethod

            ' The FK-prefixed links are copied unchanged, so the target refers to the same
            ' employee, department, division, location and payroll group values as the source.
            .FKDepartment = robjPAYFrom.FKDepartment
            .FKDivision = robjPAYFrom.FKDivision
            .FKEmployee = robjPAYFrom.FKEmployee
            .FKLocation = robjPAYFrom.FKLocation
            .FKPayrollGroup = robjPAYFrom.FKPayrollGroup

            .FKLUNICode = robjPAYFrom.FKLUNICode
            .FKLUPayFrequency = robjPAYFrom.FKLUPayFrequency
            .FKLUPaymentMethod = robjPAYFrom.FKLUPaymentMethod
            .FKLUTaxYear = robjPAYFrom.FKLUTaxYear

            .FKPayBackProcessFirst = robjPAYFrom.FKPayBackProcessFirst
            .FKPayBackProcessNext = robjPAYFrom.FKPayBackProcessNext
            .FKPayBackProcessPrevious = robjPAYFrom.FKPayBackProcessPrevious

            .GrossPay = robjPAYFrom.GrossPay
            .GrossToNet = robjPAYFrom.GrossToNet
            .HolDays = robjPAYFrom.HolDays
            .KTaxUnpaid = robjPAYFrom.KTaxUnpaid
            .NetPay = robjPAYFrom.NetPay
            .NICars = robjPAYFrom.NICars
            .NIEE = robjPAYFrom.NIEE
            .NIEeRebate = robjPAYFrom.NIEeRebate
            .NIEeRefund = robjPAYFrom.NIEeRefund
            .NIER = robjPAYFrom.NIER
            .NIErRebate = robjPAYFrom.NIErRebate
            .NIErRefund = robjPAYFrom.NIErRefund
            .NIRefundNICode = robjPAYFrom.NIRefundNICode
            .NITotal = robjPAYFrom.NITotal
            .NoWksPay = robjPAYFrom.NoWksPay
            .OtherDeductions = robjPAYFrom.OtherDeductions
            .P45GP = robjPAYFrom.P45GP
            .P45Tax = robjPAYFrom.P45Tax
            .PayCF = robjPAYFrom.PayCF
            .PayDate = robjPAYFrom.PayDate
            .PayForPeriod = robjPAYFrom.PayForPeriod
            .PayStatus = robjPAYFrom.PayStatus
            .PayWM = robjPAYFrom.PayWM
            .PensionablePay = robjPAYFrom.PensionablePay
            .PensionDeductions = robjPAYFrom.PensionDeductions
            ' PKPay is also taken from the source, so after the copy both objects hold the same
            ' PKPay value.
            .PKPay = robjPAYFrom.PKPay
            .ProRataDaysInPeriod = robjPAYFrom.ProRataDaysInPeriod
            .ProRataDaysWorked = robjPAYFrom.ProRataDaysWorked
            .QPayMode = robjPAYFrom.QPayMode
            .SLoanDedn = robjPAYFrom.SLoanDedn
            .SAP = robjPAYFrom.SAP 'New SAP
            .SPP = robjPAYFrom.SPP 'New
            .SharedPL = robjPAYFrom.SharedPL 'New
            .SMP = robjPAYFrom.SMP
            .SMPReclaim = robjPAYFrom.SMPReclaim
            .SAPReclaim = robjPAYFrom.SAPReclaim 'New
            .SPPReclaim = robjPAYFrom.SPPReclaim 'New
            .SharedPLReclaim = robjPAYFrom.SharedPLReclaim 'New
            .SSP = robjPAYFrom.SSP
            .SSPBasicAdj = robjPAYFrom.SSPBasicAdj
            .SSPDays = robjPAYFrom.SSPDays
            .SSPStdDays = robjPAYFrom.SSPStdDays
            .Tax = robjPAYFrom.Tax
            .TaxCode = robjPAYFrom.TaxCode
            .TaxCredits = robjPAYFrom.TaxCredits
            .TaxWM = robjPAYFrom.TaxWM

            ' Carried-forward totals and the printed flags are copied too, so the target reports
            ' the same print state as the source.
            .CFTotalFreePayTD = robjPAYFrom.CFTotalFreePayTD
            .CFTotalTaxablePayTD = robjPAYFrom.CFTotalTaxablePayTD
            .P11ComboPrinted = robjPAYFrom.P11ComboPrinted
            .P11NIPrinted = robjPAYFrom.P11NIPrinted
            .P11TaxPrinted = robjPAYFrom.P11TaxPrinted
            .PayslipPrinted = robjPAYFrom.PayslipPrinted
            .P45Printed = robjPAYFrom.P45Printed

            .TaxableBenefitTP = robjPAYFrom.TaxableBenefitTP
            .BFTaxableBenefit = robjPAYFrom.BFTaxableBenefit

            '08/04/2005 Bacs Ref -1 Bug 100808
            If .BACSReference = "-1" Then
                .BACSReference = ""
            End If
            .TaxGrs = robjPAYFrom.TaxGrs
            ' The source is changed here as well: a "-1" BACS reference on robjPAYFrom is cleared
            ' to an empty string, so this call can modify the object it copies from.
            If robjPAYFrom.BACSReference = "-1" Then
                robjPAYFrom.BACSReference = ""
            End If
        End With

        CopyPAYObject = True
        Exit Function

err_Renamed:
        'An error has occured!
        With Err
            ' The comparison is upper-cased, so a source of "galnetec" or "GalNetEc" is also
            ' replaced with this method's name. Any other source is kept as it was.
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.CopyPAYObject"
            End If
            ' Raise passes the same number and description on, so the caller sees the original
            ' error with at most its source changed.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function

    End Function

End Class
