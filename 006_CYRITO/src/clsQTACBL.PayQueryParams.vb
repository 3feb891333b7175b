' Copies the fields of one pay record object into an ADO command as input parameters, one
' parameter per field, so that a caller can run a parameterised query for that record. The routine
' reads each property of the pay object in a fixed sequence and appends a parameter whose type and
' size are fixed in the code, so that sequence is the contract with the query text. Before
' binding, four text fields that are Nothing are set to empty strings and a blank ID is replaced
' by a new GUID, and these changes stay on the object. The command is only filled, never executed
' here. Any error goes back to the caller, and if it began in this assembly its source is set to
' this routine's name.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports ADODB


Partial Public Class clsQTACBL


    ''' <summary>
    ''' Appends one input parameter per pay field, in a fixed order, to the command passed in. ADO
    ''' binds parameters by position for many providers, so this order has to match the parameter
    ''' order of the query the command runs. Inserting, removing or moving a line would shift every
    ''' later value onto the wrong placeholder. Existing parameters are never cleared, so calling
    ''' this twice on one command leaves two sets. vobjPay is changed as well: missing text fields
    ''' become empty strings and a missing ID gets a new GUID.
    ''' </summary>
    Private Function AppendPayQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjPay As clsPay) As Boolean

        ' Any failure jumps to LocalError, whether it comes from reading a property on vobjPay or
        ' from a value the command rejects. Parameters appended before the failure stay on the
        ' command, so a command from a failed call is left partly filled.
        On Error GoTo LocalError

        ' Neither the command nor the pay object is checked for Nothing. If either is Nothing, the
        ' first member access raises an error and control goes to LocalError, which re-raises it.
        ' rcmdTorteTec is taken ByRef but never reassigned, so the caller's variable still points
        ' at the same command afterwards and only its Parameters collection has grown. The With
        ' block reads the reference once, so every CreateParameter and Append in the block acts on
        ' that one command.
        With rcmdTorteTec

            ' Size 0 is used for the fixed-width types (adInteger, adDouble, adBoolean, adDate),
            ' where ADO takes the length from the type itself. Only the adVarChar parameters below
            ' give a size. adInteger is a 4-byte signed integer, so each value bound to it has to
            ' lie between -2,147,483,648 and 2,147,483,647.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKEmployee))
            ' Each name ends in a colon and starts with a prefix that matches its declared type in
            ' every line of this block: lng with adInteger, dbl with adDouble, bln with adBoolean,
            ' dtm with adDate and str with adVarChar. Keeping that pairing when adding a line
            ' makes a wrong type easy to spot. Where the provider binds by position, the name does
            ' not choose the placeholder, so renaming a parameter changes nothing about which
            ' value lands where; only its place in the sequence does.
            .Parameters.Append(.CreateParameter("lngFKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKDivision))
            .Parameters.Append(.CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKDepartment))
            .Parameters.Append(.CreateParameter("lngFKLocation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKLocation))
            ' Positions count from 1 in append order: lngFKEmployee is 1, this is 5, and the four
            ' FKLU values fill positions 5 to 8. They are consecutive adInteger parameters, so
            ' exchanging two of them would raise no error and would be caught by nothing in this
            ' routine.
            .Parameters.Append(.CreateParameter("lngFKLUTaxYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKLUTaxYear))
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKLUPayFrequency))
            .Parameters.Append(.CreateParameter("lngFKLUNICode:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKLUNICode))
            .Parameters.Append(.CreateParameter("lngFKLUPaymentMethod:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKLUPaymentMethod))
            ' This is the first adBoolean parameter. Booleans, integers, doubles, dates and text
            ' are mixed through the list, so each placeholder receives the type declared on the
            ' line at its position, not the type the query might expect there.
            .Parameters.Append(.CreateParameter("blnQPayMode:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.QPayMode))
            ' lngTaxWM and lngPayWM are positions 10 and 11. The date at 12 and strTaxCode at 13
            ' follow them, which fixes where the first text placeholder sits in the query text.
            .Parameters.Append(.CreateParameter("lngTaxWM:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.TaxWM))
            .Parameters.Append(.CreateParameter("lngPayWM:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PayWM))
            ' Dates are bound with no check for an unset value, so whatever PayDate holds is sent.
            ' The same applies to every other adDate parameter below.
            .Parameters.Append(.CreateParameter("dtmPayDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PayDate))
            ' The empty string is written back onto vobjPay, so the parameter binds to "" rather
            ' than Nothing, and the object keeps the same value afterwards.
            If vobjPay.TaxCode Is Nothing Then vobjPay.TaxCode = ""
            ' Size 8 is the declared maximum length. Nothing here shortens TaxCode to fit.
            .Parameters.Append(.CreateParameter("strTaxCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 8, vobjPay.TaxCode))
            ' These are positions 14 and 15. From here down to dblNIErRefund the block holds 45
            ' parameters, at positions 14 to 58, with no text parameter among them and no change
            ' made to vobjPay.
            .Parameters.Append(.CreateParameter("blnCumulativeTaxBasis:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CumulativeTaxBasis))
            .Parameters.Append(.CreateParameter("blnDirector:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.Director))
            .Parameters.Append(.CreateParameter("dtmDirectorDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.DirectorDate))
            ' adDouble is an 8-byte binary floating-point type, so an amount such as 0.1 is
            ' carried as the nearest double rather than as an exact decimal. No rounding is done
            ' anywhere in this routine before binding.
            .Parameters.Append(.CreateParameter("dblBFNIEarnings:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFNIEarnings))
            .Parameters.Append(.CreateParameter("dblBFNIGrs:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFNIGrs))
            .Parameters.Append(.CreateParameter("dblBFSSP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFSSP))
            .Parameters.Append(.CreateParameter("dblBFSMP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFSMP))
            .Parameters.Append(.CreateParameter("dblBFSPP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFSPP))
            .Parameters.Append(.CreateParameter("dblBFSAP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFSAP))
            .Parameters.Append(.CreateParameter("dblBFSLoan:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFSLoan))
            .Parameters.Append(.CreateParameter("dblBFWFTC:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFWFTC))
            .Parameters.Append(.CreateParameter("dblP45GP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.P45GP))
            .Parameters.Append(.CreateParameter("dblP45Tax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.P45Tax))
            .Parameters.Append(.CreateParameter("dblBFGP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFGP))
            .Parameters.Append(.CreateParameter("dblBFTax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFTax))
            .Parameters.Append(.CreateParameter("dblBFKTax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFKTax))
            .Parameters.Append(.CreateParameter("dblBFRound:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFRound))
            .Parameters.Append(.CreateParameter("dblBFHolsTaken:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFHolsTaken))
            .Parameters.Append(.CreateParameter("dblBasicHrs:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BasicHrs))
            .Parameters.Append(.CreateParameter("dblBasicRate:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BasicRate))
            ' BasicPay is bound as read from the object and is not worked out here from BasicHrs
            ' and BasicRate. With 37.5 hours at a rate of 10, the parameter carries 375 only if
            ' the object already holds 375. The routine does no arithmetic on any field; every
            ' value it binds was prepared before the call.
            .Parameters.Append(.CreateParameter("dblBasicPay:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BasicPay))
            ' The two ProRata values are bound side by side as doubles, and no ratio is formed
            ' from them here. A zero in ProRataDaysInPeriod is passed on as zero without any
            ' division taking place in this routine.
            .Parameters.Append(.CreateParameter("dblProRataDaysWorked:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.ProRataDaysWorked))
            .Parameters.Append(.CreateParameter("dblProRataDaysInPeriod:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.ProRataDaysInPeriod))
            ' lngSSPDays sits among doubles as an adInteger. The declared type, not only the
            ' position, decides what the provider receives. Changing a line between adInteger and
            ' adDouble alters the value's type at that placeholder even when the count and the
            ' order stay the same.
            .Parameters.Append(.CreateParameter("lngSSPDays:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SSPDays))
            .Parameters.Append(.CreateParameter("dblSSPAmount:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SSPAmount))
            .Parameters.Append(.CreateParameter("lngSSPStdDays:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SSPStdDays))
            .Parameters.Append(.CreateParameter("lngSSPBasicAdj:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SSPBasicAdj))
            .Parameters.Append(.CreateParameter("dblSSP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SSP))
            .Parameters.Append(.CreateParameter("dblSMP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SMP))
            .Parameters.Append(.CreateParameter("dblSPP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SPP))
            .Parameters.Append(.CreateParameter("dblSAP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SAP))
            .Parameters.Append(.CreateParameter("dblSMPReclaim:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SMPReclaim))
            .Parameters.Append(.CreateParameter("dblHolDays:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.HolDays))
            ' blnCalculateStudentLoan and dblSLoanDedn are bound as independent values. Nothing
            ' here ties the deduction to the flag, so the deduction amount is passed through
            ' whatever the flag holds.
            .Parameters.Append(.CreateParameter("blnCalculateStudentLoan:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CalculateStudentLoan))
            .Parameters.Append(.CreateParameter("dblSLoanDedn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SLoanDedn))
            .Parameters.Append(.CreateParameter("dblNICars:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NICars))
            .Parameters.Append(.CreateParameter("dblTaxGrs:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.TaxGrs))
            .Parameters.Append(.CreateParameter("dblNIEE:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NIEE))
            .Parameters.Append(.CreateParameter("dblNIER:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NIER))
            .Parameters.Append(.CreateParameter("dblNITotal:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NITotal))
            .Parameters.Append(.CreateParameter("dblNIEeRebate:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NIEeRebate))
            .Parameters.Append(.CreateParameter("dblNIErRebate:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NIErRebate))
            .Parameters.Append(.CreateParameter("dblTax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.Tax))
            .Parameters.Append(.CreateParameter("dblNIEeRefund:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NIEeRefund))
            ' This is position 58, the last of the 45-parameter run. strNIRefundNICode follows at
            ' 59, after its Nothing check.
            .Parameters.Append(.CreateParameter("dblNIErRefund:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NIErRefund))
            ' Uses the same empty-string default as TaxCode, so a missing refund code binds as a
            ' zero-length value.
            If vobjPay.NIRefundNICode Is Nothing Then vobjPay.NIRefundNICode = ""
            ' Declared one character long; any longer code is passed through as it stands.
            .Parameters.Append(.CreateParameter("strNIRefundNICode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjPay.NIRefundNICode))
            ' This is position 60. The run that starts here holds 36 parameters and ends with
            ' blnFinalPayment at 95, just before strPayslipMessage at 96.
            .Parameters.Append(.CreateParameter("dblNetPay:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NetPay))
            .Parameters.Append(.CreateParameter("dblPayForPeriod:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PayForPeriod))
            .Parameters.Append(.CreateParameter("dblPayCF:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PayCF))
            .Parameters.Append(.CreateParameter("lngCFPeriods:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CFPeriods))
            .Parameters.Append(.CreateParameter("dblKTaxUnpaid:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.KTaxUnpaid))
            .Parameters.Append(.CreateParameter("dblGrossPay:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.GrossPay))
            .Parameters.Append(.CreateParameter("dblTaxCredits:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.TaxCredits))
            .Parameters.Append(.CreateParameter("dblPensionDeductions:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PensionDeductions))
            .Parameters.Append(.CreateParameter("dblOtherDeductions:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.OtherDeductions))
            .Parameters.Append(.CreateParameter("dblCFRound:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CFRound))
            .Parameters.Append(.CreateParameter("lngNoWksPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NoWksPay))
            .Parameters.Append(.CreateParameter("blnGrossToNet:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.GrossToNet))
            .Parameters.Append(.CreateParameter("blnExactNICMethod:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.ExactNICMethod))
            ' lngPayStatus and the three FKPayBackProcess keys after it are four adInteger
            ' parameters in a row. Neighbouring parameters of the same type can be exchanged
            ' without ADO raising any error, so a misordering here would go unnoticed by this
            ' routine and by the type declarations.
            .Parameters.Append(.CreateParameter("lngPayStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PayStatus))
            .Parameters.Append(.CreateParameter("lngFKPayBackProcessFirst:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKPayBackProcessFirst))
            .Parameters.Append(.CreateParameter("lngFKPayBackProcessPrevious:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKPayBackProcessPrevious))
            .Parameters.Append(.CreateParameter("lngFKPayBackProcessNext:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKPayBackProcessNext))
            ' CreationDate is bound from the object as it stands. Unlike ID, no value is generated
            ' here when it is unset, so the parameter carries whatever date the caller left on the
            ' object.
            .Parameters.Append(.CreateParameter("dtmCreationDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CreationDate))
            .Parameters.Append(.CreateParameter("blnPrintAssistantRecord:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PrintAssistantRecord))
            .Parameters.Append(.CreateParameter("dblSPPReclaim:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SPPReclaim))
            .Parameters.Append(.CreateParameter("dblSAPReclaim:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SAPReclaim))
            .Parameters.Append(.CreateParameter("dblHolidayPayCredits:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.HolidayPayCredits))
            .Parameters.Append(.CreateParameter("blnReportsIgnore:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.ReportsIgnore))
            .Parameters.Append(.CreateParameter("dblCFHolsTaken:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CFHolsTaken))
            .Parameters.Append(.CreateParameter("dblHolAllowance:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.HolAllowance))
            .Parameters.Append(.CreateParameter("blnHolidayHours:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.HolidayHours))
            .Parameters.Append(.CreateParameter("dblCFTotalFreePayTD:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CFTotalFreePayTD))
            .Parameters.Append(.CreateParameter("dblCFTotalTaxablePayTD:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CFTotalTaxablePayTD))
            .Parameters.Append(.CreateParameter("dblBFTaxGrs:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFTaxGrs))
            .Parameters.Append(.CreateParameter("lngNIRecalcFromPeriod:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.NIRecalcFromPeriod))
            ' Six Boolean parameters run from here to blnFinalPayment. Because they share a type,
            ' swapping any two lines is accepted silently, and the query then receives each flag
            ' at the other's placeholder. Only the order in this list keeps them apart.
            .Parameters.Append(.CreateParameter("blnPayslipPrinted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PayslipPrinted))
            .Parameters.Append(.CreateParameter("blnP11NIPrinted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.P11NIPrinted))
            .Parameters.Append(.CreateParameter("blnP11TaxPrinted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.P11TaxPrinted))
            .Parameters.Append(.CreateParameter("blnP11ComboPrinted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.P11ComboPrinted))
            .Parameters.Append(.CreateParameter("blnP45Printed:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.P45Printed))
            .Parameters.Append(.CreateParameter("blnFinalPayment:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FinalPayment))
            ' Uses the same empty-string default, so a missing message binds as a zero-length
            ' value.
            If vobjPay.PayslipMessage Is Nothing Then vobjPay.PayslipMessage = ""
            ' Messages longer than 50 characters are not cut down here.
            .Parameters.Append(.CreateParameter("strPayslipMessage:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPay.PayslipMessage))
            ' This is position 97, directly after strPayslipMessage. The run from here to
            ' lngFKRTILog fills positions 97 to 104, and strBACSReference then takes 105.
            .Parameters.Append(.CreateParameter("lngChequeNumber:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.ChequeNumber))
            .Parameters.Append(.CreateParameter("dblBFGrossPay:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFGrossPay))
            .Parameters.Append(.CreateParameter("dblCFGrossPay:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.CFGrossPay))
            .Parameters.Append(.CreateParameter("dblOSPP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.OSPP))
            .Parameters.Append(.CreateParameter("dblOSPPReclaim:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.OSPPReclaim))
            .Parameters.Append(.CreateParameter("dblBFOSPP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFOSPP))
            .Parameters.Append(.CreateParameter("blnDirectorsNIApplied:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.DirectorsNIApplied))
            .Parameters.Append(.CreateParameter("lngFKRTILog:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKRTILog))
            ' Uses the same empty-string default as the other text fields.
            If vobjPay.BACSReference Is Nothing Then vobjPay.BACSReference = ""
            ' Declared four characters long; the reference is passed as it stands, with no
            ' trimming or padding.
            .Parameters.Append(.CreateParameter("strBACSReference:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjPay.BACSReference))
            ' This is position 106. The final run of 41 parameters goes from here to
            ' dblSmartPensionReinvestment at 146, which leaves strID as the 147th and last
            ' parameter. The query text therefore needs 147 placeholders in this order.
            .Parameters.Append(.CreateParameter("dblQEPRP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.QEPRP))
            .Parameters.Append(.CreateParameter("dblDedTaxNIC:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.DedTaxNIC))
            .Parameters.Append(.CreateParameter("dblDedNoTaxNIC:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.DedNoTaxNIC))
            .Parameters.Append(.CreateParameter("dblDedTaxNoNIC:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.DedTaxNoNIC))
            .Parameters.Append(.CreateParameter("dblDedNoTaxNoNIC:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.DedNoTaxNoNIC))
            ' The property names here spell Foriegn, while dblBFForeignTax below spells Foreign.
            ' vobjPay is declared As clsPay, so these member names are bound at compile time and
            ' must match clsPay exactly as written. The parameter name strings follow the property
            ' spelling.
            .Parameters.Append(.CreateParameter("dblUKlessForiegnTaxDeduction:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.UKlessForiegnTaxDeduction))
            .Parameters.Append(.CreateParameter("blnForiegnTaxDeduction:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.ForiegnTaxDeduction))
            .Parameters.Append(.CreateParameter("dblBFUKlessForiegnTaxDeduction:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFUKlessForiegnTaxDeduction))
            .Parameters.Append(.CreateParameter("dblBFForeignTax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFForeignTax))
            .Parameters.Append(.CreateParameter("dblQualifyingEarnings:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.QualifyingEarnings))
            ' lngLateSubmissionReason and lngAEContZeroReason, at positions 116 and 117, are
            ' integers bound exactly as given. This routine never substitutes a default for zero
            ' or for any other value in them.
            .Parameters.Append(.CreateParameter("lngLateSubmissionReason:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.LateSubmissionReason))
            .Parameters.Append(.CreateParameter("lngAEContZeroReason:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.AEContZeroReason))
            .Parameters.Append(.CreateParameter("dblErNICSaving:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.ErNICSaving))
            .Parameters.Append(.CreateParameter("dblErNICReinvestment:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.ErNICReinvestment))
            .Parameters.Append(.CreateParameter("blnStarterInPeriod:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.StarterInPeriod))
            .Parameters.Append(.CreateParameter("blnLeaverInPeriod:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.LeaverInPeriod))
            ' The start and end dates are bound as two separate adDate values with no comparison
            ' between them, so an end date earlier than the start is passed on unchanged. The
            ' seven adDate parameters in the list sit at positions 12, 16, 77, 122, 123, 127 and
            ' 130, which helps when matching date placeholders in the query.
            .Parameters.Append(.CreateParameter("dtmPRPStartDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PRPStartDate))
            .Parameters.Append(.CreateParameter("dtmPRPEndDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PRPEndDate))
            .Parameters.Append(.CreateParameter("dblSharedPL:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SharedPL))
            .Parameters.Append(.CreateParameter("dblBFSharedPL:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFSharedPL))
            .Parameters.Append(.CreateParameter("dblSharedPLReclaim:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SharedPLReclaim))
            .Parameters.Append(.CreateParameter("dtmDatePayslipEmailed:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.DatePayslipEmailed))
            .Parameters.Append(.CreateParameter("lngWPKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.WPKPay))
            ' The enm-prefixed values here and below are bound as adInteger, just like the foreign
            ' keys. The code treats them as plain numbers and does not check them against any list
            ' of allowed values.
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.enmPortalRowStatus))
            .Parameters.Append(.CreateParameter("dtmUpdateContributionSubmissionsSent:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.UpdateContributionSubmissionsSent))
            .Parameters.Append(.CreateParameter("lngenmPRPDefinition:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.enmPRPDefinition))
            .Parameters.Append(.CreateParameter("dblPensionablePay:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.PensionablePay))
            .Parameters.Append(.CreateParameter("lngenmContributionSubmissionMethod:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.enmContributionSubmissionMethod))
            .Parameters.Append(.CreateParameter("lngenmContributionSubmissionStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.enmContributionSubmissionStatus))
            ' lngWFKEmployee, at position 135, is bound separately from lngFKEmployee at position
            ' 1. Nothing here compares the two employee values or requires them to agree.
            .Parameters.Append(.CreateParameter("lngWFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.WFKEmployee))
            .Parameters.Append(.CreateParameter("lngenmInvoiceStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.enmInvoiceStatus))
            .Parameters.Append(.CreateParameter("lngWFKPortalRegistration:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.WFKPortalRegistration))
            .Parameters.Append(.CreateParameter("dblTaxableBenefitTP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.TaxableBenefitTP))
            .Parameters.Append(.CreateParameter("dblBFTaxableBenefit:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BFTaxableBenefit))
            .Parameters.Append(.CreateParameter("blnBroughtForward:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.BroughtForward))
            .Parameters.Append(.CreateParameter("lngenmReprocessingReason:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.enmReprocessingReason))
            .Parameters.Append(.CreateParameter("lngenmReprocessingCharge:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.enmReprocessingCharge))
            .Parameters.Append(.CreateParameter("lngFKPayrollGroup:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.FKPayrollGroup))
            .Parameters.Append(.CreateParameter("dblEENICReinvestment:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.EENICReinvestment))
            .Parameters.Append(.CreateParameter("dblEETaxReinvestment:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.EETaxReinvestment))
            ' This is position 146, the last value taken straight from the object. The ID step
            ' that follows is the only place where a missing value is generated rather than
            ' defaulted to an empty string.
            .Parameters.Append(.CreateParameter("dblSmartPensionReinvestment:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPay.SmartPensionReinvestment))
            ' Or does not short-circuit, so both tests run even when ID is Nothing. VB treats a
            ' Nothing string as equal to "", so the second test does not throw. The new GUID is
            ' written back to vobjPay.ID before binding, so the object and the parameter carry the
            ' same identifier.
            If vobjPay.ID Is Nothing Or vobjPay.ID = "" Then vobjPay.ID = System.Guid.NewGuid.ToString
            ' Guid.ToString with no format gives 32 hex digits and 4 hyphens, which is 36
            ' characters and exactly the declared size. An ID supplied by the caller is not
            ' shortened here, so it has to fit in 36 characters as well.
            .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 36, vobjPay.ID))

        End With

        ' Reached only after every parameter has been appended.
        AppendPayQueryParams = True

        ' Keeps the success path from running on into the error handler below.
        Exit Function

' Control reaches this label only through the On Error GoTo set at the top. The number of
' parameters already on the command shows how far the sequence got. For example, a count of 12
' means the failure came while handling strTaxCode, the 13th parameter, whether in its Nothing
' check or in its append.
LocalError:
        ' An Err.Raise inside an active handler is not caught by LocalError again. It leaves this
        ' function and goes to the caller's error handling, carrying the original Number and
        ' Description. Any defaults already written to vobjPay before the failure, such as an
        ' empty TaxCode, stay on the object after the error.
        With Err
            ' Only errors whose source is this assembly's name are relabelled with this routine's
            ' name. Errors raised by ADO or other components keep their own source. Number and
            ' description pass through unchanged.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPayQueryParams"
            ' Because the error is re-raised, the caller never gets False back: the function
            ' either returns True or throws.
            .Raise(Err.Number, .Source, .Description)
        End With

    End Function

End Class
