' Copies the rows of an ADO recordset of pay records into a clsPays collection, one clsPay item
' per row, for use by other members of clsQTACBL. CopyRstToCollForPay moves to the first row and
' walks to EOF. For each row it asks the collection to create an item through Add, then fills
' every property from the column with the matching name, using a fixed default whenever that
' column is NULL. The filled collection goes back through the ByRef rcol argument, and the Boolean
' result says whether the recordset had a current row to start from. Runtime errors go to a
' handler at the end, which resumes past one error number and re-raises every other error to the
' caller.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports GalneRen
Imports ADODB
Partial Public Class clsQTACBL


#Region "Utility Functions"
    ''' <summary>
    ''' Private, so only code inside clsQTACBL can call it. rst is read but never reassigned. rcol
    ''' works purely as an output: whatever collection the caller passed in is replaced, not
    ''' appended to. The result is True when the recordset was not at BOF on entry and the loop
    ''' finished; it is False when the recordset was at BOF. In both of those normal cases rcol
    ''' receives the new collection. If an error is re-raised, rcol is never assigned, because the
    ''' assignment comes after the loop.
    ''' </summary>
    Private Function CopyRstToCollForPay(ByRef rst As ADODB.Recordset, ByRef rcol As clsPays) As Boolean
        ' Unstructured error handling is switched on before any recordset access. Any failure
        ' further down, such as a bad conversion, therefore lands at ErrorHandler instead of
        ' propagating straight out with no source adjustment.
        On Error GoTo ErrorHandler
        ' bOK is only set in the two branches of the BOF test. On the error path it is never read,
        ' because the handler either resumes inside the loop or raises.
        Dim bOK As Boolean
        ' A fresh collection is built on every call. Items from an earlier call, or from the
        ' collection the caller passed in, can never appear in the result.
        Dim c As clsPays = New clsPays
        ' This initial instance is replaced by the item that c.Add returns for the first row. It
        ' only gives r a value until then and is never placed in the collection.
        Dim r As clsPay = New clsPay
        'Copy recordset values to collection
        'If there are records to be copied
        With rst
            ' BOF only describes the current position. An empty recordset reports BOF (and EOF) as
            ' True, so it takes the False branch. A recordset that still has rows but was moved
            ' before its first one also reports BOF and is treated the same way.
            If .BOF = False Then
                'There are records
                'Move to 1st record
                .MoveFirst()
                'Loop through recordset
                Do While .EOF = False
                    'Copy values from recordset to CR object
                    r = c.Add("")
                    ' Every column below follows the same two-read pattern: test the field for
                    ' DBNull, then convert and store it. NULL columns get a default chosen by the
                    ' prefix of the column: lng becomes -1, dbl becomes 0, bln becomes False, dtm
                    ' becomes the fixed sentinel date, and str becomes an empty string. For
                    ' example, a row whose lngPKPay is NULL gives PKPay = -1, while a stored 512
                    ' gives 512.
                    If IsDBNull(.Fields("lngPKPay").Value) Then
                        r.PKPay = -1
                    Else
                        ' CType converts whatever the provider returns into a Long. If the value
                        ' cannot be converted, the error goes to ErrorHandler and is re-raised.
                        ' rcol is then left untouched, because it is only assigned after the loop.
                        r.PKPay = CType(.Fields("lngPKPay").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        ' With -1 as the NULL default, a caller cannot tell a NULL key from a key
                        ' actually stored as -1. Both arrive as FKEmployee = -1.
                        r.FKEmployee = -1
                    Else
                        r.FKEmployee = CType(.Fields("lngFKEmployee").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKDivision").Value) Then
                        r.FKDivision = -1
                    Else
                        r.FKDivision = CType(.Fields("lngFKDivision").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKDepartment").Value) Then
                        r.FKDepartment = -1
                    Else
                        r.FKDepartment = CType(.Fields("lngFKDepartment").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKLocation").Value) Then
                        r.FKLocation = -1
                    Else
                        r.FKLocation = CType(.Fields("lngFKLocation").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKLUTaxYear").Value) Then
                        r.FKLUTaxYear = -1
                    Else
                        r.FKLUTaxYear = CType(.Fields("lngFKLUTaxYear").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKLUPayFrequency").Value) Then
                        r.FKLUPayFrequency = -1
                    Else
                        r.FKLUPayFrequency = CType(.Fields("lngFKLUPayFrequency").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKLUNICode").Value) Then
                        r.FKLUNICode = -1
                    Else
                        r.FKLUNICode = CType(.Fields("lngFKLUNICode").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKLUPaymentMethod").Value) Then
                        r.FKLUPaymentMethod = -1
                    Else
                        r.FKLUPaymentMethod = CType(.Fields("lngFKLUPaymentMethod").Value, Long)
                    End If
                    ' Flags default to False on NULL, so a NULL blnQPayMode and a stored False
                    ' look identical on the item.
                    If IsDBNull(.Fields("blnQPayMode").Value) Then
                        r.QPayMode = False
                    Else
                        r.QPayMode = CType(.Fields("blnQPayMode").Value, Boolean)
                    End If
                    ' TaxWM and PayWM are whole numbers and fall back to -1 independently. A row
                    ' with only lngPayWM NULL gives, for example, TaxWM = 3 and PayWM = -1.
                    If IsDBNull(.Fields("lngTaxWM").Value) Then
                        r.TaxWM = -1
                    Else
                        r.TaxWM = CType(.Fields("lngTaxWM").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngPayWM").Value) Then
                        r.PayWM = -1
                    Else
                        r.PayWM = CType(.Fields("lngPayWM").Value, Long)
                    End If
                    If IsDBNull(.Fields("dtmPayDate").Value) Then
                        ' Dates that are NULL receive the same sentinel literal used for every dtm
                        ' column in this method. Code testing for a missing date has to compare
                        ' against that literal, not against Nothing or the default Date value.
                        r.PayDate = #1/1/1800#
                    Else
                        r.PayDate = CType(.Fields("dtmPayDate").Value, Date)
                    End If
                    If IsDBNull(.Fields("strTaxCode").Value) Then
                        ' String columns never leave the property as Nothing. A NULL becomes the
                        ' empty literal, so callers can use string functions on TaxCode without a
                        ' null check.
                        r.TaxCode = ""
                    Else
                        r.TaxCode = CType(.Fields("strTaxCode").Value, String)
                    End If
                    If IsDBNull(.Fields("blnCumulativeTaxBasis").Value) Then
                        r.CumulativeTaxBasis = False
                    Else
                        r.CumulativeTaxBasis = CType(.Fields("blnCumulativeTaxBasis").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("blnDirector").Value) Then
                        r.Director = False
                    Else
                        r.Director = CType(.Fields("blnDirector").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("dtmDirectorDate").Value) Then
                        r.DirectorDate = #1/1/1800#
                    Else
                        r.DirectorDate = CType(.Fields("dtmDirectorDate").Value, Date)
                    End If
                    ' Every dbl column defaults to 0 on NULL. The brought-forward amounts that
                    ' follow therefore sum safely, but a NULL and a genuine 0 are
                    ' indistinguishable once copied.
                    If IsDBNull(.Fields("dblBFNIEarnings").Value) Then
                        r.BFNIEarnings = 0
                    Else
                        r.BFNIEarnings = CType(.Fields("dblBFNIEarnings").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFNIGrs").Value) Then
                        r.BFNIGrs = 0
                    Else
                        r.BFNIGrs = CType(.Fields("dblBFNIGrs").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFSSP").Value) Then
                        r.BFSSP = 0
                    Else
                        r.BFSSP = CType(.Fields("dblBFSSP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFSMP").Value) Then
                        r.BFSMP = 0
                    Else
                        r.BFSMP = CType(.Fields("dblBFSMP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFSPP").Value) Then
                        r.BFSPP = 0
                    Else
                        r.BFSPP = CType(.Fields("dblBFSPP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFSAP").Value) Then
                        r.BFSAP = 0
                    Else
                        r.BFSAP = CType(.Fields("dblBFSAP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFSLoan").Value) Then
                        r.BFSLoan = 0
                    Else
                        r.BFSLoan = CType(.Fields("dblBFSLoan").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFWFTC").Value) Then
                        r.BFWFTC = 0
                    Else
                        r.BFWFTC = CType(.Fields("dblBFWFTC").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblP45GP").Value) Then
                        r.P45GP = 0
                    Else
                        r.P45GP = CType(.Fields("dblP45GP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblP45Tax").Value) Then
                        r.P45Tax = 0
                    Else
                        r.P45Tax = CType(.Fields("dblP45Tax").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFGP").Value) Then
                        r.BFGP = 0
                    Else
                        r.BFGP = CType(.Fields("dblBFGP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFTax").Value) Then
                        r.BFTax = 0
                    Else
                        r.BFTax = CType(.Fields("dblBFTax").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFKTax").Value) Then
                        r.BFKTax = 0
                    Else
                        r.BFKTax = CType(.Fields("dblBFKTax").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFRound").Value) Then
                        r.BFRound = 0
                    Else
                        r.BFRound = CType(.Fields("dblBFRound").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFHolsTaken").Value) Then
                        r.BFHolsTaken = 0
                    Else
                        r.BFHolsTaken = CType(.Fields("dblBFHolsTaken").Value, Double)
                    End If
                    ' BasicHrs, BasicRate and BasicPay are each copied exactly as stored; nothing
                    ' here recomputes one from the others. For example, hours 37.5, rate 10 and a
                    ' stored pay of 375 arrive as 37.5, 10 and 375. If only dblBasicPay were NULL,
                    ' the item would carry 37.5, 10 and 0.
                    If IsDBNull(.Fields("dblBasicHrs").Value) Then
                        r.BasicHrs = 0
                    Else
                        r.BasicHrs = CType(.Fields("dblBasicHrs").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBasicRate").Value) Then
                        r.BasicRate = 0
                    Else
                        r.BasicRate = CType(.Fields("dblBasicRate").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBasicPay").Value) Then
                        r.BasicPay = 0
                    Else
                        r.BasicPay = CType(.Fields("dblBasicPay").Value, Double)
                    End If
                    ' The two pro-rata values default to 0 separately. If only one of them is
                    ' NULL, the item ends up with one real value and one 0 for the pair.
                    If IsDBNull(.Fields("dblProRataDaysWorked").Value) Then
                        r.ProRataDaysWorked = 0
                    Else
                        r.ProRataDaysWorked = CType(.Fields("dblProRataDaysWorked").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblProRataDaysInPeriod").Value) Then
                        r.ProRataDaysInPeriod = 0
                    Else
                        r.ProRataDaysInPeriod = CType(.Fields("dblProRataDaysInPeriod").Value, Double)
                    End If
                    ' SSPDays is a count held in a lng column, so NULL gives -1. The neighbouring
                    ' amount SSPAmount gives 0 on NULL, which means the two "no value" checks must
                    ' each use the sentinel for their own type.
                    If IsDBNull(.Fields("lngSSPDays").Value) Then
                        r.SSPDays = -1
                    Else
                        r.SSPDays = CType(.Fields("lngSSPDays").Value, Long)
                    End If
                    If IsDBNull(.Fields("dblSSPAmount").Value) Then
                        r.SSPAmount = 0
                    Else
                        r.SSPAmount = CType(.Fields("dblSSPAmount").Value, Double)
                    End If
                    If IsDBNull(.Fields("lngSSPStdDays").Value) Then
                        r.SSPStdDays = -1
                    Else
                        r.SSPStdDays = CType(.Fields("lngSSPStdDays").Value, Long)
                    End If
                    ' If the provider hands back a fractional number for this lng column, CType to
                    ' Long rounds it to the nearest whole number, with halves going to the even
                    ' neighbour. So 2.5 becomes 2 and 3.5 becomes 4.
                    If IsDBNull(.Fields("lngSSPBasicAdj").Value) Then
                        r.SSPBasicAdj = -1
                    Else
                        r.SSPBasicAdj = CType(.Fields("lngSSPBasicAdj").Value, Long)
                    End If
                    If IsDBNull(.Fields("dblSSP").Value) Then
                        r.SSP = 0
                    Else
                        r.SSP = CType(.Fields("dblSSP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblSMP").Value) Then
                        r.SMP = 0
                    Else
                        r.SMP = CType(.Fields("dblSMP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblSPP").Value) Then
                        r.SPP = 0
                    Else
                        r.SPP = CType(.Fields("dblSPP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblSAP").Value) Then
                        r.SAP = 0
                    Else
                        r.SAP = CType(.Fields("dblSAP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblSMPReclaim").Value) Then
                        r.SMPReclaim = 0
                    Else
                        r.SMPReclaim = CType(.Fields("dblSMPReclaim").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblHolDays").Value) Then
                        r.HolDays = 0
                    Else
                        r.HolDays = CType(.Fields("dblHolDays").Value, Double)
                    End If
                    ' The flag CalculateStudentLoan and the amount SLoanDedn are copied
                    ' independently. No rule here ties the amount to the flag, so a False flag
                    ' with a non-zero deduction is passed through unchanged.
                    If IsDBNull(.Fields("blnCalculateStudentLoan").Value) Then
                        r.CalculateStudentLoan = False
                    Else
                        r.CalculateStudentLoan = CType(.Fields("blnCalculateStudentLoan").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("dblSLoanDedn").Value) Then
                        r.SLoanDedn = 0
                    Else
                        r.SLoanDedn = CType(.Fields("dblSLoanDedn").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblNICars").Value) Then
                        r.NICars = 0
                    Else
                        r.NICars = CType(.Fields("dblNICars").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblTaxGrs").Value) Then
                        r.TaxGrs = 0
                    Else
                        r.TaxGrs = CType(.Fields("dblTaxGrs").Value, Double)
                    End If
                    ' NIEE, NIER and NITotal are read as three separate columns, and the total is
                    ' not checked against the parts. Stored values of 10, 12 and 25 arrive as 10,
                    ' 12 and 25.
                    If IsDBNull(.Fields("dblNIEE").Value) Then
                        r.NIEE = 0
                    Else
                        r.NIEE = CType(.Fields("dblNIEE").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblNIER").Value) Then
                        r.NIER = 0
                    Else
                        r.NIER = CType(.Fields("dblNIER").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblNITotal").Value) Then
                        r.NITotal = 0
                    Else
                        r.NITotal = CType(.Fields("dblNITotal").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblNIEeRebate").Value) Then
                        r.NIEeRebate = 0
                    Else
                        r.NIEeRebate = CType(.Fields("dblNIEeRebate").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblNIErRebate").Value) Then
                        r.NIErRebate = 0
                    Else
                        r.NIErRebate = CType(.Fields("dblNIErRebate").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblTax").Value) Then
                        r.Tax = 0
                    Else
                        r.Tax = CType(.Fields("dblTax").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblNIEeRefund").Value) Then
                        r.NIEeRefund = 0
                    Else
                        r.NIEeRefund = CType(.Fields("dblNIEeRefund").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblNIErRefund").Value) Then
                        r.NIErRefund = 0
                    Else
                        r.NIErRefund = CType(.Fields("dblNIErRefund").Value, Double)
                    End If
                    ' NIRefundNICode is the second string column and, like TaxCode, becomes the
                    ' empty literal on NULL.
                    If IsDBNull(.Fields("strNIRefundNICode").Value) Then
                        r.NIRefundNICode = ""
                    Else
                        r.NIRefundNICode = CType(.Fields("strNIRefundNICode").Value, String)
                    End If
                    ' NetPay is taken as stored rather than derived from GrossPay and the
                    ' deduction columns, so it reflects whatever the row last saved.
                    If IsDBNull(.Fields("dblNetPay").Value) Then
                        r.NetPay = 0
                    Else
                        r.NetPay = CType(.Fields("dblNetPay").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblPayForPeriod").Value) Then
                        r.PayForPeriod = 0
                    Else
                        r.PayForPeriod = CType(.Fields("dblPayForPeriod").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblPayCF").Value) Then
                        r.PayCF = 0
                    Else
                        r.PayCF = CType(.Fields("dblPayCF").Value, Double)
                    End If
                    ' CFPeriods is a lng count and becomes -1 on NULL, unlike the dbl
                    ' carried-forward amounts around it, which become 0.
                    If IsDBNull(.Fields("lngCFPeriods").Value) Then
                        r.CFPeriods = -1
                    Else
                        r.CFPeriods = CType(.Fields("lngCFPeriods").Value, Long)
                    End If
                    If IsDBNull(.Fields("dblKTaxUnpaid").Value) Then
                        r.KTaxUnpaid = 0
                    Else
                        r.KTaxUnpaid = CType(.Fields("dblKTaxUnpaid").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblGrossPay").Value) Then
                        r.GrossPay = 0
                    Else
                        r.GrossPay = CType(.Fields("dblGrossPay").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblTaxCredits").Value) Then
                        r.TaxCredits = 0
                    Else
                        r.TaxCredits = CType(.Fields("dblTaxCredits").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblPensionDeductions").Value) Then
                        r.PensionDeductions = 0
                    Else
                        r.PensionDeductions = CType(.Fields("dblPensionDeductions").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblOtherDeductions").Value) Then
                        r.OtherDeductions = 0
                    Else
                        r.OtherDeductions = CType(.Fields("dblOtherDeductions").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblCFRound").Value) Then
                        r.CFRound = 0
                    Else
                        r.CFRound = CType(.Fields("dblCFRound").Value, Double)
                    End If
                    If IsDBNull(.Fields("lngNoWksPay").Value) Then
                        r.NoWksPay = -1
                    Else
                        r.NoWksPay = CType(.Fields("lngNoWksPay").Value, Long)
                    End If
                    If IsDBNull(.Fields("blnGrossToNet").Value) Then
                        r.GrossToNet = False
                    Else
                        r.GrossToNet = CType(.Fields("blnGrossToNet").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("blnExactNICMethod").Value) Then
                        r.ExactNICMethod = False
                    Else
                        r.ExactNICMethod = CType(.Fields("blnExactNICMethod").Value, Boolean)
                    End If
                    ' PayStatus is kept as a raw Long. NULL gives -1, and any other stored number
                    ' is copied without checking it against a list of allowed values.
                    If IsDBNull(.Fields("lngPayStatus").Value) Then
                        r.PayStatus = -1
                    Else
                        r.PayStatus = CType(.Fields("lngPayStatus").Value, Long)
                    End If
                    ' The three lngFKPayBackProcess columns each fall back to -1 on their own. A
                    ' row can therefore have, for example, First = 40, Previous = -1 and Next =
                    ' -1.
                    If IsDBNull(.Fields("lngFKPayBackProcessFirst").Value) Then
                        r.FKPayBackProcessFirst = -1
                    Else
                        r.FKPayBackProcessFirst = CType(.Fields("lngFKPayBackProcessFirst").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKPayBackProcessPrevious").Value) Then
                        r.FKPayBackProcessPrevious = -1
                    Else
                        r.FKPayBackProcessPrevious = CType(.Fields("lngFKPayBackProcessPrevious").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKPayBackProcessNext").Value) Then
                        r.FKPayBackProcessNext = -1
                    Else
                        r.FKPayBackProcessNext = CType(.Fields("lngFKPayBackProcessNext").Value, Long)
                    End If
                    ' CreationDate uses the same sentinel date as the other dtm columns when NULL.
                    If IsDBNull(.Fields("dtmCreationDate").Value) Then
                        r.CreationDate = #1/1/1800#
                    Else
                        r.CreationDate = CType(.Fields("dtmCreationDate").Value, Date)
                    End If
                    If IsDBNull(.Fields("blnPrintAssistantRecord").Value) Then
                        r.PrintAssistantRecord = False
                    Else
                        r.PrintAssistantRecord = CType(.Fields("blnPrintAssistantRecord").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("dblSPPReclaim").Value) Then
                        r.SPPReclaim = 0
                    Else
                        r.SPPReclaim = CType(.Fields("dblSPPReclaim").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblSAPReclaim").Value) Then
                        r.SAPReclaim = 0
                    Else
                        r.SAPReclaim = CType(.Fields("dblSAPReclaim").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblHolidayPayCredits").Value) Then
                        r.HolidayPayCredits = 0
                    Else
                        r.HolidayPayCredits = CType(.Fields("dblHolidayPayCredits").Value, Double)
                    End If
                    If IsDBNull(.Fields("blnReportsIgnore").Value) Then
                        r.ReportsIgnore = False
                    Else
                        r.ReportsIgnore = CType(.Fields("blnReportsIgnore").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("dblCFHolsTaken").Value) Then
                        r.CFHolsTaken = 0
                    Else
                        r.CFHolsTaken = CType(.Fields("dblCFHolsTaken").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblHolAllowance").Value) Then
                        r.HolAllowance = 0
                    Else
                        r.HolAllowance = CType(.Fields("dblHolAllowance").Value, Double)
                    End If
                    If IsDBNull(.Fields("blnHolidayHours").Value) Then
                        r.HolidayHours = False
                    Else
                        r.HolidayHours = CType(.Fields("blnHolidayHours").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("dblCFTotalFreePayTD").Value) Then
                        r.CFTotalFreePayTD = 0
                    Else
                        r.CFTotalFreePayTD = CType(.Fields("dblCFTotalFreePayTD").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblCFTotalTaxablePayTD").Value) Then
                        r.CFTotalTaxablePayTD = 0
                    Else
                        r.CFTotalTaxablePayTD = CType(.Fields("dblCFTotalTaxablePayTD").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFTaxGrs").Value) Then
                        r.BFTaxGrs = 0
                    Else
                        r.BFTaxGrs = CType(.Fields("dblBFTaxGrs").Value, Double)
                    End If
                    If IsDBNull(.Fields("lngNIRecalcFromPeriod").Value) Then
                        r.NIRecalcFromPeriod = -1
                    Else
                        r.NIRecalcFromPeriod = CType(.Fields("lngNIRecalcFromPeriod").Value, Long)
                    End If
                    ' The five printed flags that start here are copied one by one. Each NULL
                    ' becomes False, so an unset flag reads the same as "not printed".
                    If IsDBNull(.Fields("blnPayslipPrinted").Value) Then
                        r.PayslipPrinted = False
                    Else
                        r.PayslipPrinted = CType(.Fields("blnPayslipPrinted").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("blnP11NIPrinted").Value) Then
                        r.P11NIPrinted = False
                    Else
                        r.P11NIPrinted = CType(.Fields("blnP11NIPrinted").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("blnP11TaxPrinted").Value) Then
                        r.P11TaxPrinted = False
                    Else
                        r.P11TaxPrinted = CType(.Fields("blnP11TaxPrinted").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("blnP11ComboPrinted").Value) Then
                        r.P11ComboPrinted = False
                    Else
                        r.P11ComboPrinted = CType(.Fields("blnP11ComboPrinted").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("blnP45Printed").Value) Then
                        r.P45Printed = False
                    Else
                        r.P45Printed = CType(.Fields("blnP45Printed").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("blnFinalPayment").Value) Then
                        r.FinalPayment = False
                    Else
                        r.FinalPayment = CType(.Fields("blnFinalPayment").Value, Boolean)
                    End If
                    ' PayslipMessage becomes the empty literal when NULL, which keeps the property
                    ' non-null for any caller that builds text from it.
                    If IsDBNull(.Fields("strPayslipMessage").Value) Then
                        r.PayslipMessage = ""
                    Else
                        r.PayslipMessage = CType(.Fields("strPayslipMessage").Value, String)
                    End If
                    If IsDBNull(.Fields("lngChequeNumber").Value) Then
                        r.ChequeNumber = -1
                    Else
                        r.ChequeNumber = CType(.Fields("lngChequeNumber").Value, Long)
                    End If
                    If IsDBNull(.Fields("dblBFGrossPay").Value) Then
                        r.BFGrossPay = 0
                    Else
                        r.BFGrossPay = CType(.Fields("dblBFGrossPay").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblCFGrossPay").Value) Then
                        r.CFGrossPay = 0
                    Else
                        r.CFGrossPay = CType(.Fields("dblCFGrossPay").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblOSPP").Value) Then
                        r.OSPP = 0
                    Else
                        r.OSPP = CType(.Fields("dblOSPP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblOSPPReclaim").Value) Then
                        r.OSPPReclaim = 0
                    Else
                        r.OSPPReclaim = CType(.Fields("dblOSPPReclaim").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFOSPP").Value) Then
                        r.BFOSPP = 0
                    Else
                        r.BFOSPP = CType(.Fields("dblBFOSPP").Value, Double)
                    End If
                    If IsDBNull(.Fields("blnDirectorsNIApplied").Value) Then
                        r.DirectorsNIApplied = False
                    Else
                        r.DirectorsNIApplied = CType(.Fields("blnDirectorsNIApplied").Value, Boolean)
                    End If
                    ' FKRTILog follows the key rule: NULL becomes -1.
                    If IsDBNull(.Fields("lngFKRTILog").Value) Then
                        r.FKRTILog = -1
                    Else
                        r.FKRTILog = CType(.Fields("lngFKRTILog").Value, Long)
                    End If
                    If IsDBNull(.Fields("strBACSReference").Value) Then
                        r.BACSReference = ""
                    Else
                        r.BACSReference = CType(.Fields("strBACSReference").Value, String)
                    End If
                    If IsDBNull(.Fields("dblQEPRP").Value) Then
                        r.QEPRP = 0
                    Else
                        r.QEPRP = CType(.Fields("dblQEPRP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblDedTaxNIC").Value) Then
                        r.DedTaxNIC = 0
                    Else
                        r.DedTaxNIC = CType(.Fields("dblDedTaxNIC").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblDedNoTaxNIC").Value) Then
                        r.DedNoTaxNIC = 0
                    Else
                        r.DedNoTaxNIC = CType(.Fields("dblDedNoTaxNIC").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblDedTaxNoNIC").Value) Then
                        r.DedTaxNoNIC = 0
                    Else
                        r.DedTaxNoNIC = CType(.Fields("dblDedTaxNoNIC").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblDedNoTaxNoNIC").Value) Then
                        r.DedNoTaxNoNIC = 0
                    Else
                        r.DedNoTaxNoNIC = CType(.Fields("dblDedNoTaxNoNIC").Value, Double)
                    End If
                    ' Fields are looked up by name string, so each literal must match a column in
                    ' the recordset exactly. The spellings used in this group differ from
                    ' dblBFForeignTax further down, and each must stay as the recordset names it.
                    If IsDBNull(.Fields("dblUKlessForiegnTaxDeduction").Value) Then
                        r.UKlessForiegnTaxDeduction = 0
                    Else
                        r.UKlessForiegnTaxDeduction = CType(.Fields("dblUKlessForiegnTaxDeduction").Value, Double)
                    End If
                    If IsDBNull(.Fields("blnForiegnTaxDeduction").Value) Then
                        r.ForiegnTaxDeduction = False
                    Else
                        r.ForiegnTaxDeduction = CType(.Fields("blnForiegnTaxDeduction").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("dblBFUKlessForiegnTaxDeduction").Value) Then
                        r.BFUKlessForiegnTaxDeduction = 0
                    Else
                        r.BFUKlessForiegnTaxDeduction = CType(.Fields("dblBFUKlessForiegnTaxDeduction").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFForeignTax").Value) Then
                        r.BFForeignTax = 0
                    Else
                        r.BFForeignTax = CType(.Fields("dblBFForeignTax").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblQualifyingEarnings").Value) Then
                        r.QualifyingEarnings = 0
                    Else
                        r.QualifyingEarnings = CType(.Fields("dblQualifyingEarnings").Value, Double)
                    End If
                    ' LateSubmissionReason and AEContZeroReason are lng codes copied as raw
                    ' numbers, each defaulting to -1.
                    If IsDBNull(.Fields("lngLateSubmissionReason").Value) Then
                        r.LateSubmissionReason = -1
                    Else
                        r.LateSubmissionReason = CType(.Fields("lngLateSubmissionReason").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngAEContZeroReason").Value) Then
                        r.AEContZeroReason = -1
                    Else
                        r.AEContZeroReason = CType(.Fields("lngAEContZeroReason").Value, Long)
                    End If
                    If IsDBNull(.Fields("dblErNICSaving").Value) Then
                        r.ErNICSaving = 0
                    Else
                        r.ErNICSaving = CType(.Fields("dblErNICSaving").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblErNICReinvestment").Value) Then
                        r.ErNICReinvestment = 0
                    Else
                        r.ErNICReinvestment = CType(.Fields("dblErNICReinvestment").Value, Double)
                    End If
                    If IsDBNull(.Fields("blnStarterInPeriod").Value) Then
                        r.StarterInPeriod = False
                    Else
                        r.StarterInPeriod = CType(.Fields("blnStarterInPeriod").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("blnLeaverInPeriod").Value) Then
                        r.LeaverInPeriod = False
                    Else
                        r.LeaverInPeriod = CType(.Fields("blnLeaverInPeriod").Value, Boolean)
                    End If
                    ' The PRP start and end dates default to the sentinel independently. No
                    ' ordering between them is checked, so an end earlier than the start passes
                    ' through.
                    If IsDBNull(.Fields("dtmPRPStartDate").Value) Then
                        r.PRPStartDate = #1/1/1800#
                    Else
                        r.PRPStartDate = CType(.Fields("dtmPRPStartDate").Value, Date)
                    End If
                    If IsDBNull(.Fields("dtmPRPEndDate").Value) Then
                        r.PRPEndDate = #1/1/1800#
                    Else
                        r.PRPEndDate = CType(.Fields("dtmPRPEndDate").Value, Date)
                    End If
                    If IsDBNull(.Fields("dblSharedPL").Value) Then
                        r.SharedPL = 0
                    Else
                        r.SharedPL = CType(.Fields("dblSharedPL").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFSharedPL").Value) Then
                        r.BFSharedPL = 0
                    Else
                        r.BFSharedPL = CType(.Fields("dblBFSharedPL").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblSharedPLReclaim").Value) Then
                        r.SharedPLReclaim = 0
                    Else
                        r.SharedPLReclaim = CType(.Fields("dblSharedPLReclaim").Value, Double)
                    End If
                    If IsDBNull(.Fields("dtmDatePayslipEmailed").Value) Then
                        r.DatePayslipEmailed = #1/1/1800#
                    Else
                        r.DatePayslipEmailed = CType(.Fields("dtmDatePayslipEmailed").Value, Date)
                    End If
                    If IsDBNull(.Fields("lngWPKPay").Value) Then
                        r.WPKPay = -1
                    Else
                        r.WPKPay = CType(.Fields("lngWPKPay").Value, Long)
                    End If
                    ' The lngenm columns are copied into Long properties without checking whether
                    ' the number is a defined member. NULL gives -1 here just as it does for keys.
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        r.enmPortalRowStatus = -1
                    Else
                        r.enmPortalRowStatus = CType(.Fields("lngenmPortalRowStatus").Value, Long)
                    End If
                    If IsDBNull(.Fields("dtmUpdateContributionSubmissionsSent").Value) Then
                        r.UpdateContributionSubmissionsSent = #1/1/1800#
                    Else
                        r.UpdateContributionSubmissionsSent = CType(.Fields("dtmUpdateContributionSubmissionsSent").Value, Date)
                    End If
                    If IsDBNull(.Fields("lngenmPRPDefinition").Value) Then
                        r.enmPRPDefinition = -1
                    Else
                        r.enmPRPDefinition = CType(.Fields("lngenmPRPDefinition").Value, Long)
                    End If
                    If IsDBNull(.Fields("dblPensionablePay").Value) Then
                        r.PensionablePay = 0
                    Else
                        r.PensionablePay = CType(.Fields("dblPensionablePay").Value, Double)
                    End If
                    If IsDBNull(.Fields("lngenmContributionSubmissionMethod").Value) Then
                        r.enmContributionSubmissionMethod = -1
                    Else
                        r.enmContributionSubmissionMethod = CType(.Fields("lngenmContributionSubmissionMethod").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngenmContributionSubmissionStatus").Value) Then
                        r.enmContributionSubmissionStatus = -1
                    Else
                        r.enmContributionSubmissionStatus = CType(.Fields("lngenmContributionSubmissionStatus").Value, Long)
                    End If
                    ' WFKEmployee is read from its own column and is not compared with FKEmployee
                    ' read earlier, so the two can differ on the same item.
                    If IsDBNull(.Fields("lngWFKEmployee").Value) Then
                        r.WFKEmployee = -1
                    Else
                        r.WFKEmployee = CType(.Fields("lngWFKEmployee").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngenmInvoiceStatus").Value) Then
                        r.enmInvoiceStatus = -1
                    Else
                        r.enmInvoiceStatus = CType(.Fields("lngenmInvoiceStatus").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngWFKPortalRegistration").Value) Then
                        r.WFKPortalRegistration = -1
                    Else
                        r.WFKPortalRegistration = CType(.Fields("lngWFKPortalRegistration").Value, Long)
                    End If
                    If IsDBNull(.Fields("dblTaxableBenefitTP").Value) Then
                        r.TaxableBenefitTP = 0
                    Else
                        r.TaxableBenefitTP = CType(.Fields("dblTaxableBenefitTP").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblBFTaxableBenefit").Value) Then
                        r.BFTaxableBenefit = 0
                    Else
                        r.BFTaxableBenefit = CType(.Fields("dblBFTaxableBenefit").Value, Double)
                    End If
                    ' BroughtForward becomes False on NULL, like the other bln columns.
                    If IsDBNull(.Fields("blnBroughtForward").Value) Then
                        r.BroughtForward = False
                    Else
                        r.BroughtForward = CType(.Fields("blnBroughtForward").Value, Boolean)
                    End If
                    If IsDBNull(.Fields("lngenmReprocessingReason").Value) Then
                        r.enmReprocessingReason = -1
                    Else
                        r.enmReprocessingReason = CType(.Fields("lngenmReprocessingReason").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngenmReprocessingCharge").Value) Then
                        r.enmReprocessingCharge = -1
                    Else
                        r.enmReprocessingCharge = CType(.Fields("lngenmReprocessingCharge").Value, Long)
                    End If
                    If IsDBNull(.Fields("lngFKPayrollGroup").Value) Then
                        r.FKPayrollGroup = -1
                    Else
                        r.FKPayrollGroup = CType(.Fields("lngFKPayrollGroup").Value, Long)
                    End If
                    If IsDBNull(.Fields("dblEENICReinvestment").Value) Then
                        r.EENICReinvestment = 0
                    Else
                        r.EENICReinvestment = CType(.Fields("dblEENICReinvestment").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblEETaxReinvestment").Value) Then
                        r.EETaxReinvestment = 0
                    Else
                        r.EETaxReinvestment = CType(.Fields("dblEETaxReinvestment").Value, Double)
                    End If
                    If IsDBNull(.Fields("dblSmartPensionReinvestment").Value) Then
                        r.SmartPensionReinvestment = 0
                    Else
                        r.SmartPensionReinvestment = CType(.Fields("dblSmartPensionReinvestment").Value, Double)
                    End If
                    ' strID is the last column read. Because every column is accessed by name, the
                    ' order of these blocks does not depend on the column order in the recordset.
                    If IsDBNull(.Fields("strID").Value) Then
                        r.ID = ""
                    Else
                        r.ID = CType(.Fields("strID").Value, String)
                    End If
                    ' Advancing is what ends the loop. Without MoveNext, EOF would never become
                    ' True and the same row would be added again forever.
                    .MoveNext()
                Loop
                ' Only the local reference is cleared; the item stays in c.
                r = Nothing
                ' The result is True only after the loop has reached EOF without an error being
                ' raised.
                bOK = True
            Else
                ' Even on this path the code after End With still hands rcol a new, empty
                ' collection. Callers therefore receive an empty collection together with False,
                ' not Nothing.
                bOK = False
            End If
        End With
        'Copy collection to collection to be returned
        rcol = c
        'Tidy up
        r = Nothing
        ' rcol was assigned before this line, so clearing the local c does not affect what the
        ' caller receives.
        c = Nothing
        'Return value
        CopyRstToCollForPay = bOK
        ' Leaving here stops normal execution from falling through into the handler below.
        Exit Function
' The handler is reached from any failing statement between On Error and Exit Function, including
' conversions inside the loop.
ErrorHandler:
        ' The error object is captured before any further work, so its Source can be adjusted
        ' before raising again.
        Dim strErr As ErrObject = Err
        ' For this one error number, execution resumes with the statement after the one that
        ' failed. The loop keeps going, the affected property keeps whatever value the new item
        ' already had, and no error reaches the caller.
        If Err.Number = 3265 Then
            Resume Next
        End If
        With strErr
            ' The UCase on both sides makes the comparison ignore case: a source of "App" matches
            ' a title of "APP". Only errors whose source is this application's title are retagged
            ' with the method name; errors reporting any other source keep it.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForPay"
            End If
            ' The error is raised again with its original number and description, so the caller
            ' sees it as coming from this call. No value is returned, and rcol keeps what it held
            ' before the call.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
#End Region
End Class
