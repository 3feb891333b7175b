' Copies every row of an ADO recordset into a new clsDefaultCompanys collection, one
' clsDefaultCompany per row, with each named column going to the matching property. Each column is
' checked for null first, and nulls become fixed defaults: -1 for lng columns, an empty string for
' str columns, False for bln columns, 0 for dbl columns and #1/1/1800# for dtm columns. The
' collection is built in a local variable and handed to the caller's rcol only after the loop
' finishes. The return value tells whether the recordset had rows. Option Strict Off lets each
' Object from Field.Value be converted to its property's type at run time. A missing column is
' skipped, and any other error is raised again to the caller.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen
Imports CYRITO.clsEnumerations
Imports CYRITO.clsDefaultCompany
Imports CYRITO.clsExceptions
Imports CYRITO.clsPayCalculation
Imports CYRITO.clsAccruedHoliday
Imports CYRITO.clsAccruedHolidayLieuDays
Partial Public Class clsQTACBL


    ''' <summary>
    ''' Returns True when the recordset has at least one row and False when it is empty. On either
    ''' normal exit rcol is replaced with the newly built collection, so an empty recordset gives an
    ''' empty collection rather than Nothing. The cursor of rst is moved by this call: after a
    ''' successful copy it sits at EOF, and a caller that reads rst again must reposition it first.
    ''' This method never closes rst, so the caller keeps ownership of it.
    ''' </summary>
    Private Function CopyRstToCollForDefaultCompany(ByRef rst As ADODB.Recordset, ByRef rcol As clsDefaultCompanys) As Boolean

        ' Any runtime error jumps to LocalError. That handler either skips the failing statement
        ' for a missing column or raises the error again; it does no cleanup, so rst is left open
        ' in either case.
        On Error GoTo LocalError
        ' Keeping the working collection local means a partly filled collection never reaches the
        ' caller when an error escapes mid-loop, because rcol is only assigned on the normal exit
        ' path.
        Dim tmpcol As clsDefaultCompanys
        Dim robj As clsDefaultCompany

        ' A fresh collection is made on every call, so rows from an earlier call are never merged
        ' in. The caller's previous collection is replaced, not appended to.
        tmpcol = New clsDefaultCompanys
        robj = New clsDefaultCompany

        With rst
            ' An ADO recordset with no rows reports both BOF and EOF as True, so this test sends
            ' an empty result straight to the False branch without calling MoveFirst. For example,
            ' a query that matched no rows returns False, and rcol ends up as a clsDefaultCompanys
            ' holding nothing.
            If Not (.BOF) Then
                ' Rewinds the cursor so every row is copied even if the caller had already
                ' advanced it. Without this, rows before the current position would be skipped
                ' silently.
                .MoveFirst()
                ' Each iteration creates one collection member, fills it column by column and then
                ' advances. A recordset of two rows therefore yields two members, in recordset
                ' order.
                While Not (.EOF)
                    ' The object returned by Add is filled in place and is never added again
                    ' afterwards, so it must already be held by the collection. Every member is
                    ' created with the same empty-string argument.
                    robj = tmpcol.Add("")
                    ' A null key becomes -1, so a stored -1 and a database null cannot be told
                    ' apart afterwards, and -1 is the value to test for when the key was absent.
                    ' Example: lngPKDefaultCompany null gives PKDefaultCompany = -1, while a
                    ' stored 42 is copied as 42.
                    If (IsDBNull(.Fields("lngPKDefaultCompany").Value)) Then
                        robj.PKDefaultCompany = -1
                    Else
                        ' Field.Value is an Object and is converted to the property's type at run
                        ' time. A value that cannot be converted raises an error other than 3265,
                        ' which LocalError passes back to the caller and which stops the whole
                        ' copy.
                        robj.PKDefaultCompany = .Fields("lngPKDefaultCompany").Value
                    End If
                    ' The key columns down to lngFKPayslipReport all use the same -1 null marker,
                    ' each one checked on its own. A row with lngFKBankAccount = 5 and
                    ' lngFKContact null gives FKBankAccount = 5 and FKContact = -1.
                    If (IsDBNull(.Fields("lngFKBankAccount").Value)) Then
                        robj.FKBankAccount = -1
                    Else
                        robj.FKBankAccount = .Fields("lngFKBankAccount").Value
                    End If
                    If (IsDBNull(.Fields("lngFKLUPayFrequency").Value)) Then
                        robj.FKLUPayFrequency = -1
                    Else
                        robj.FKLUPayFrequency = .Fields("lngFKLUPayFrequency").Value
                    End If
                    If (IsDBNull(.Fields("lngFKLUBACSFileFormat").Value)) Then
                        robj.FKLUBACSFileFormat = -1
                    Else
                        robj.FKLUBACSFileFormat = .Fields("lngFKLUBACSFileFormat").Value
                    End If
                    If (IsDBNull(.Fields("lngFKLUCHAPSFileFormat").Value)) Then
                        robj.FKLUCHAPSFileFormat = -1
                    Else
                        robj.FKLUCHAPSFileFormat = .Fields("lngFKLUCHAPSFileFormat").Value
                    End If
                    If (IsDBNull(.Fields("lngFKContact").Value)) Then
                        robj.FKContact = -1
                    Else
                        robj.FKContact = .Fields("lngFKContact").Value
                    End If
                    If (IsDBNull(.Fields("lngFKPayslipReport").Value)) Then
                        robj.FKPayslipReport = -1
                    Else
                        robj.FKPayslipReport = .Fields("lngFKPayslipReport").Value
                    End If
                    ' A null str column becomes "", so a null and a stored empty string both read
                    ' back as "". A test for no tax district should therefore compare TaxDistrict
                    ' with the empty string, not look for Nothing.
                    If (IsDBNull(.Fields("strTaxDistrict").Value)) Then
                        robj.TaxDistrict = ""
                    Else
                        robj.TaxDistrict = .Fields("strTaxDistrict").Value
                    End If
                    If (IsDBNull(.Fields("strAccountOffice").Value)) Then
                        robj.AccountOffice = ""
                    Else
                        robj.AccountOffice = .Fields("strAccountOffice").Value
                    End If
                    ' A null bit column becomes False, so a null flag behaves exactly like a flag
                    ' stored as False; only a stored True turns ShowBACSHeader on.
                    If (IsDBNull(.Fields("blnShowBACSHeader").Value)) Then
                        robj.ShowBACSHeader = False
                    Else
                        robj.ShowBACSHeader = .Fields("blnShowBACSHeader").Value
                    End If
                    ' Non-key lng columns such as lngNICMethod and lngSchemeType also map null to
                    ' -1. A stored -1 in these columns would therefore be indistinguishable from a
                    ' null.
                    If (IsDBNull(.Fields("lngNICMethod").Value)) Then
                        robj.NICMethod = -1
                    Else
                        robj.NICMethod = .Fields("lngNICMethod").Value
                    End If
                    If (IsDBNull(.Fields("blnSERelief").Value)) Then
                        robj.SERelief = False
                    Else
                        robj.SERelief = .Fields("blnSERelief").Value
                    End If
                    If (IsDBNull(.Fields("lngSchemeType").Value)) Then
                        robj.SchemeType = -1
                    Else
                        robj.SchemeType = .Fields("lngSchemeType").Value
                    End If
                    If (IsDBNull(.Fields("blnDisplayForenames").Value)) Then
                        robj.DisplayForenames = False
                    Else
                        robj.DisplayForenames = .Fields("blnDisplayForenames").Value
                    End If
                    If (IsDBNull(.Fields("lngStaffNoLength").Value)) Then
                        robj.StaffNoLength = -1
                    Else
                        robj.StaffNoLength = .Fields("lngStaffNoLength").Value
                    End If
                    If (IsDBNull(.Fields("lngCalculationType").Value)) Then
                        robj.CalculationType = -1
                    Else
                        robj.CalculationType = .Fields("lngCalculationType").Value
                    End If
                    ' Null dbl columns become 0, not -1, so a null Rounding reads the same as a
                    ' stored zero. Example: dblRounding null gives Rounding = 0, while a stored
                    ' value is copied unchanged.
                    If (IsDBNull(.Fields("dblRounding").Value)) Then
                        robj.Rounding = 0
                    Else
                        robj.Rounding = .Fields("dblRounding").Value
                    End If
                    If (IsDBNull(.Fields("blnPayifNoHours").Value)) Then
                        robj.PayifNoHours = False
                    Else
                        robj.PayifNoHours = .Fields("blnPayifNoHours").Value
                    End If
                    If (IsDBNull(.Fields("blnSinglePayslipPerPage").Value)) Then
                        robj.SinglePayslipPerPage = False
                    Else
                        robj.SinglePayslipPerPage = .Fields("blnSinglePayslipPerPage").Value
                    End If
                    If (IsDBNull(.Fields("blnForenamesOnPayslip").Value)) Then
                        robj.ForenamesOnPayslip = False
                    Else
                        robj.ForenamesOnPayslip = .Fields("blnForenamesOnPayslip").Value
                    End If
                    If (IsDBNull(.Fields("blnShowPayMethod").Value)) Then
                        robj.ShowPayMethod = False
                    Else
                        robj.ShowPayMethod = .Fields("blnShowPayMethod").Value
                    End If
                    If (IsDBNull(.Fields("blnPrintZeroNetPay").Value)) Then
                        robj.PrintZeroNetPay = False
                    Else
                        robj.PrintZeroNetPay = .Fields("blnPrintZeroNetPay").Value
                    End If
                    If (IsDBNull(.Fields("blnPrintSecurityPayslipBoxes").Value)) Then
                        robj.PrintSecurityPayslipBoxes = False
                    Else
                        robj.PrintSecurityPayslipBoxes = .Fields("blnPrintSecurityPayslipBoxes").Value
                    End If
                    If (IsDBNull(.Fields("blnPrintSalutation").Value)) Then
                        robj.PrintSalutation = False
                    Else
                        robj.PrintSalutation = .Fields("blnPrintSalutation").Value
                    End If
                    If (IsDBNull(.Fields("blnSuppressTitles").Value)) Then
                        robj.SuppressTitles = False
                    Else
                        robj.SuppressTitles = .Fields("blnSuppressTitles").Value
                    End If
                    If (IsDBNull(.Fields("blnShowHolidayPay").Value)) Then
                        robj.ShowHolidayPay = False
                    Else
                        robj.ShowHolidayPay = .Fields("blnShowHolidayPay").Value
                    End If
                    If (IsDBNull(.Fields("blnShowHolidayCredits").Value)) Then
                        robj.ShowHolidayCredits = False
                    Else
                        robj.ShowHolidayCredits = .Fields("blnShowHolidayCredits").Value
                    End If
                    If (IsDBNull(.Fields("blnShowEmployersPension").Value)) Then
                        robj.ShowEmployersPension = False
                    Else
                        robj.ShowEmployersPension = .Fields("blnShowEmployersPension").Value
                    End If
                    If (IsDBNull(.Fields("blnPageThrowSections").Value)) Then
                        robj.PageThrowSections = False
                    Else
                        robj.PageThrowSections = .Fields("blnPageThrowSections").Value
                    End If
                    ' The column name and the property name must match exactly as spelled here. If
                    ' the column is renamed in the database, ADO raises 3265, which the handler
                    ' skips. SupressSupercededP11 then does not receive the stored value, and no
                    ' error is reported.
                    If (IsDBNull(.Fields("blnSupressSupercededP11").Value)) Then
                        robj.SupressSupercededP11 = False
                    Else
                        robj.SupressSupercededP11 = .Fields("blnSupressSupercededP11").Value
                    End If
                    If (IsDBNull(.Fields("blnSuppressTitleShading").Value)) Then
                        robj.SuppressTitleShading = False
                    Else
                        robj.SuppressTitleShading = .Fields("blnSuppressTitleShading").Value
                    End If
                    If (IsDBNull(.Fields("blnShowEeCostIRRem").Value)) Then
                        robj.ShowEeCostIRRem = False
                    Else
                        robj.ShowEeCostIRRem = .Fields("blnShowEeCostIRRem").Value
                    End If
                    If (IsDBNull(.Fields("blnShowAddressOnPayrollLabels").Value)) Then
                        robj.ShowAddressOnPayrollLabels = False
                    Else
                        robj.ShowAddressOnPayrollLabels = .Fields("blnShowAddressOnPayrollLabels").Value
                    End If
                    If (IsDBNull(.Fields("blnCalcAuditNINetRebate").Value)) Then
                        robj.CalcAuditNINetRebate = False
                    Else
                        robj.CalcAuditNINetRebate = .Fields("blnCalcAuditNINetRebate").Value
                    End If
                    If (IsDBNull(.Fields("strGLCode").Value)) Then
                        robj.GLCode = ""
                    Else
                        robj.GLCode = .Fields("strGLCode").Value
                    End If
                    ' Each GL code segment has a length column and a position column, and each is
                    ' read separately with -1 for null. A row with lngGLCodeCompanyLength = 2,
                    ' lngGLCodeCompanyPosition = 1 and nulls for every other segment gives 2 and 1
                    ' for the company segment and -1 in all eight other length and position
                    ' properties.
                    If (IsDBNull(.Fields("lngGLCodeCompanyLength").Value)) Then
                        robj.GLCodeCompanyLength = -1
                    Else
                        robj.GLCodeCompanyLength = .Fields("lngGLCodeCompanyLength").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeDivisionLength").Value)) Then
                        robj.GLCodeDivisionLength = -1
                    Else
                        robj.GLCodeDivisionLength = .Fields("lngGLCodeDivisionLength").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeDepartmentLength").Value)) Then
                        robj.GLCodeDepartmentLength = -1
                    Else
                        robj.GLCodeDepartmentLength = .Fields("lngGLCodeDepartmentLength").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeLocationLength").Value)) Then
                        robj.GLCodeLocationLength = -1
                    Else
                        robj.GLCodeLocationLength = .Fields("lngGLCodeLocationLength").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeEventLength").Value)) Then
                        robj.GLCodeEventLength = -1
                    Else
                        robj.GLCodeEventLength = .Fields("lngGLCodeEventLength").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeCompanyPosition").Value)) Then
                        robj.GLCodeCompanyPosition = -1
                    Else
                        robj.GLCodeCompanyPosition = .Fields("lngGLCodeCompanyPosition").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeDivisionPosition").Value)) Then
                        robj.GLCodeDivisionPosition = -1
                    Else
                        robj.GLCodeDivisionPosition = .Fields("lngGLCodeDivisionPosition").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeDepartmentPosition").Value)) Then
                        robj.GLCodeDepartmentPosition = -1
                    Else
                        robj.GLCodeDepartmentPosition = .Fields("lngGLCodeDepartmentPosition").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeLocationPosition").Value)) Then
                        robj.GLCodeLocationPosition = -1
                    Else
                        robj.GLCodeLocationPosition = .Fields("lngGLCodeLocationPosition").Value
                    End If
                    If (IsDBNull(.Fields("lngGLCodeEventPosition").Value)) Then
                        robj.GLCodeEventPosition = -1
                    Else
                        robj.GLCodeEventPosition = .Fields("lngGLCodeEventPosition").Value
                    End If
                    ' Null dtm columns become #1/1/1800#, which all eight first-payslip and
                    ' first-period-end date properties below share as their unset marker. A stored
                    ' date of 1 January 1800 would read the same as a null, so a check for an
                    ' unset date compares with that exact value.
                    If (IsDBNull(.Fields("dtmFirstWeeklyPayslipDate").Value)) Then
                        robj.FirstWeeklyPayslipDate = #1/1/1800#
                    Else
                        robj.FirstWeeklyPayslipDate = .Fields("dtmFirstWeeklyPayslipDate").Value
                    End If
                    If (IsDBNull(.Fields("dtmFirstWeeklyPayPeriodEndDate").Value)) Then
                        robj.FirstWeeklyPayPeriodEndDate = #1/1/1800#
                    Else
                        robj.FirstWeeklyPayPeriodEndDate = .Fields("dtmFirstWeeklyPayPeriodEndDate").Value
                    End If
                    If (IsDBNull(.Fields("dtmFirstTwoWeeklyPayslipDate").Value)) Then
                        robj.FirstTwoWeeklyPayslipDate = #1/1/1800#
                    Else
                        robj.FirstTwoWeeklyPayslipDate = .Fields("dtmFirstTwoWeeklyPayslipDate").Value
                    End If
                    If (IsDBNull(.Fields("dtmFirstTwoWeeklyPayPeriodEndDate").Value)) Then
                        robj.FirstTwoWeeklyPayPeriodEndDate = #1/1/1800#
                    Else
                        robj.FirstTwoWeeklyPayPeriodEndDate = .Fields("dtmFirstTwoWeeklyPayPeriodEndDate").Value
                    End If
                    If (IsDBNull(.Fields("dtmFirstFourWeeklyPayslipDate").Value)) Then
                        robj.FirstFourWeeklyPayslipDate = #1/1/1800#
                    Else
                        robj.FirstFourWeeklyPayslipDate = .Fields("dtmFirstFourWeeklyPayslipDate").Value
                    End If
                    If (IsDBNull(.Fields("dtmFirstFourWeeklyPayPeriodEndDate").Value)) Then
                        robj.FirstFourWeeklyPayPeriodEndDate = #1/1/1800#
                    Else
                        robj.FirstFourWeeklyPayPeriodEndDate = .Fields("dtmFirstFourWeeklyPayPeriodEndDate").Value
                    End If
                    If (IsDBNull(.Fields("dtmFirstMonthlyPayslipDate").Value)) Then
                        robj.FirstMonthlyPayslipDate = #1/1/1800#
                    Else
                        robj.FirstMonthlyPayslipDate = .Fields("dtmFirstMonthlyPayslipDate").Value
                    End If
                    If (IsDBNull(.Fields("dtmFirstMonthlyPayPeriodEndDate").Value)) Then
                        robj.FirstMonthlyPayPeriodEndDate = #1/1/1800#
                    Else
                        robj.FirstMonthlyPayPeriodEndDate = .Fields("dtmFirstMonthlyPayPeriodEndDate").Value
                    End If
                    ' The tax district key and the tax district text read earlier are copied
                    ' independently, and neither is checked against the other. A row with
                    ' strTaxDistrict null and lngFKTaxDistrict = 7 gives TaxDistrict = "" and
                    ' FKTaxDistrict = 7.
                    If (IsDBNull(.Fields("lngFKTaxDistrict").Value)) Then
                        robj.FKTaxDistrict = -1
                    Else
                        robj.FKTaxDistrict = .Fields("lngFKTaxDistrict").Value
                    End If
                    If (IsDBNull(.Fields("strCompanyGLCode").Value)) Then
                        robj.CompanyGLCode = ""
                    Else
                        robj.CompanyGLCode = .Fields("strCompanyGLCode").Value
                    End If
                    ' The three monthly scheduling columns are read separately, and no check is
                    ' made that they agree. A row with lngDateOfEachMonth = 15 and null week and
                    ' day columns gives DateOfEachMonth = 15, WeekNumberOfMonth = -1 and DayOfWeek
                    ' = -1.
                    If (IsDBNull(.Fields("lngDateOfEachMonth").Value)) Then
                        robj.DateOfEachMonth = -1
                    Else
                        robj.DateOfEachMonth = .Fields("lngDateOfEachMonth").Value
                    End If
                    If (IsDBNull(.Fields("lngWeekNumberOfMonth").Value)) Then
                        robj.WeekNumberOfMonth = -1
                    Else
                        robj.WeekNumberOfMonth = .Fields("lngWeekNumberOfMonth").Value
                    End If
                    If (IsDBNull(.Fields("lngDayOfWeek").Value)) Then
                        robj.DayOfWeek = -1
                    Else
                        robj.DayOfWeek = .Fields("lngDayOfWeek").Value
                    End If
                    If (IsDBNull(.Fields("blnCHAPSAdviceIndicator").Value)) Then
                        robj.CHAPSAdviceIndicator = False
                    Else
                        robj.CHAPSAdviceIndicator = .Fields("blnCHAPSAdviceIndicator").Value
                    End If
                    If (IsDBNull(.Fields("blnYTDIRRem").Value)) Then
                        robj.YTDIRRem = False
                    Else
                        robj.YTDIRRem = .Fields("blnYTDIRRem").Value
                    End If
                    If (IsDBNull(.Fields("blnWindowedOHPZ1").Value)) Then
                        robj.WindowedOHPZ1 = False
                    Else
                        robj.WindowedOHPZ1 = .Fields("blnWindowedOHPZ1").Value
                    End If
                    If (IsDBNull(.Fields("blnBACSListDates").Value)) Then
                        robj.BACSListDates = False
                    Else
                        robj.BACSListDates = .Fields("blnBACSListDates").Value
                    End If
                    If (IsDBNull(.Fields("blnShowERNI").Value)) Then
                        robj.ShowERNI = False
                    Else
                        robj.ShowERNI = .Fields("blnShowERNI").Value
                    End If
                    If (IsDBNull(.Fields("lngBasicPayAdjustment").Value)) Then
                        robj.BasicPayAdjustment = -1
                    Else
                        robj.BasicPayAdjustment = .Fields("lngBasicPayAdjustment").Value
                    End If
                    If (IsDBNull(.Fields("blnThreePartP45Stat").Value)) Then
                        robj.ThreePartP45Stat = False
                    Else
                        robj.ThreePartP45Stat = .Fields("blnThreePartP45Stat").Value
                    End If
                    If (IsDBNull(.Fields("blnExcludeOnHold").Value)) Then
                        robj.ExcludeOnHold = False
                    Else
                        robj.ExcludeOnHold = .Fields("blnExcludeOnHold").Value
                    End If
                    If (IsDBNull(.Fields("blnDEOFormat").Value)) Then
                        robj.DEOFormat = False
                    Else
                        robj.DEOFormat = .Fields("blnDEOFormat").Value
                    End If
                    If (IsDBNull(.Fields("blnEmailPayslipToEmp").Value)) Then
                        robj.EmailPayslipToEmp = False
                    Else
                        robj.EmailPayslipToEmp = .Fields("blnEmailPayslipToEmp").Value
                    End If
                    If (IsDBNull(.Fields("blnSalaried").Value)) Then
                        robj.Salaried = False
                    Else
                        robj.Salaried = .Fields("blnSalaried").Value
                    End If
                    If (IsDBNull(.Fields("blnIrregularPayment").Value)) Then
                        robj.IrregularPayment = False
                    Else
                        robj.IrregularPayment = .Fields("blnIrregularPayment").Value
                    End If
                    ' strNormalHoursWorked is a str column, so a null gives "" here, while the
                    ' neighbouring dblStdHours gives 0. Code reading NormalHoursWorked receives
                    ' text, not a number.
                    If (IsDBNull(.Fields("strNormalHoursWorked").Value)) Then
                        robj.NormalHoursWorked = ""
                    Else
                        robj.NormalHoursWorked = .Fields("strNormalHoursWorked").Value
                    End If
                    If (IsDBNull(.Fields("blnHolidayHours").Value)) Then
                        robj.HolidayHours = False
                    Else
                        robj.HolidayHours = .Fields("blnHolidayHours").Value
                    End If
                    If (IsDBNull(.Fields("dblHolsAllowance").Value)) Then
                        robj.HolsAllowance = 0
                    Else
                        robj.HolsAllowance = .Fields("dblHolsAllowance").Value
                    End If
                    If (IsDBNull(.Fields("lngFKLUPaymentMethod").Value)) Then
                        robj.FKLUPaymentMethod = -1
                    Else
                        robj.FKLUPaymentMethod = .Fields("lngFKLUPaymentMethod").Value
                    End If
                    ' PayRate and StdHours both default to 0 on null. A row with dblPayRate = 10
                    ' and dblStdHours null therefore gives PayRate = 10 and StdHours = 0, and any
                    ' product of the two is 0.
                    If (IsDBNull(.Fields("dblPayRate").Value)) Then
                        robj.PayRate = 0
                    Else
                        robj.PayRate = .Fields("dblPayRate").Value
                    End If
                    If (IsDBNull(.Fields("dblStdHours").Value)) Then
                        robj.StdHours = 0
                    Else
                        robj.StdHours = .Fields("dblStdHours").Value
                    End If
                    If (IsDBNull(.Fields("lngFKLUPensionSchemeType").Value)) Then
                        robj.FKLUPensionSchemeType = -1
                    Else
                        robj.FKLUPensionSchemeType = .Fields("lngFKLUPensionSchemeType").Value
                    End If
                    ' The six flags from blnFreeOfTaxPayments to blnP11DDue are read
                    ' independently. A row with only blnP11DDue stored as True and the other five
                    ' null gives P11DDue = True and False for the rest.
                    If (IsDBNull(.Fields("blnFreeOfTaxPayments").Value)) Then
                        robj.FreeOfTaxPayments = False
                    Else
                        robj.FreeOfTaxPayments = .Fields("blnFreeOfTaxPayments").Value
                    End If
                    If (IsDBNull(.Fields("blnExpensesorBenefits").Value)) Then
                        robj.ExpensesorBenefits = False
                    Else
                        robj.ExpensesorBenefits = .Fields("blnExpensesorBenefits").Value
                    End If
                    If (IsDBNull(.Fields("blnEmpOutOfUK").Value)) Then
                        robj.EmpOutOfUK = False
                    Else
                        robj.EmpOutOfUK = .Fields("blnEmpOutOfUK").Value
                    End If
                    If (IsDBNull(.Fields("blnEmpPaidtoThirdParty").Value)) Then
                        robj.EmpPaidtoThirdParty = False
                    Else
                        robj.EmpPaidtoThirdParty = .Fields("blnEmpPaidtoThirdParty").Value
                    End If
                    If (IsDBNull(.Fields("blnServicePayments").Value)) Then
                        robj.ServicePayments = False
                    Else
                        robj.ServicePayments = .Fields("blnServicePayments").Value
                    End If
                    If (IsDBNull(.Fields("blnP11DDue").Value)) Then
                        robj.P11DDue = False
                    Else
                        robj.P11DDue = .Fields("blnP11DDue").Value
                    End If
                    If (IsDBNull(.Fields("lngFKLUNICode").Value)) Then
                        robj.FKLUNICode = -1
                    Else
                        robj.FKLUNICode = .Fields("lngFKLUNICode").Value
                    End If
                    If (IsDBNull(.Fields("blnHMRCPaymentQuarterly").Value)) Then
                        robj.HMRCPaymentQuarterly = False
                    Else
                        robj.HMRCPaymentQuarterly = .Fields("blnHMRCPaymentQuarterly").Value
                    End If
                    ' Both quarterly report text columns are copied as stored, with no trimming.
                    ' Only a null is changed, to "".
                    If (IsDBNull(.Fields("strQuarterlyRptTextPayDirect").Value)) Then
                        robj.QuarterlyRptTextPayDirect = ""
                    Else
                        robj.QuarterlyRptTextPayDirect = .Fields("strQuarterlyRptTextPayDirect").Value
                    End If
                    If (IsDBNull(.Fields("strQuarterlyRptTextNotPD").Value)) Then
                        robj.QuarterlyRptTextNotPD = ""
                    Else
                        robj.QuarterlyRptTextNotPD = .Fields("strQuarterlyRptTextNotPD").Value
                    End If
                    If (IsDBNull(.Fields("blnPayDirect").Value)) Then
                        robj.PayDirect = False
                    Else
                        robj.PayDirect = .Fields("blnPayDirect").Value
                    End If
                    ' There is one postponement column for each of the weekly, two-weekly,
                    ' four-weekly and monthly groups that the first-date columns above also use. A
                    ' row with lngWeeklyPostponement = 3 and lngMonthlyPostponement null gives
                    ' WeeklyPostponement = 3 and MonthlyPostponement = -1.
                    If (IsDBNull(.Fields("lngWeeklyPostponement").Value)) Then
                        robj.WeeklyPostponement = -1
                    Else
                        robj.WeeklyPostponement = .Fields("lngWeeklyPostponement").Value
                    End If
                    If (IsDBNull(.Fields("lngTwoWeeklyPostponement").Value)) Then
                        robj.TwoWeeklyPostponement = -1
                    Else
                        robj.TwoWeeklyPostponement = .Fields("lngTwoWeeklyPostponement").Value
                    End If
                    If (IsDBNull(.Fields("lngFourWeeklyPostponement").Value)) Then
                        robj.FourWeeklyPostponement = -1
                    Else
                        robj.FourWeeklyPostponement = .Fields("lngFourWeeklyPostponement").Value
                    End If
                    If (IsDBNull(.Fields("lngMonthlyPostponement").Value)) Then
                        robj.MonthlyPostponement = -1
                    Else
                        robj.MonthlyPostponement = .Fields("lngMonthlyPostponement").Value
                    End If
                    If (IsDBNull(.Fields("lngAnnualTaxMonth").Value)) Then
                        robj.AnnualTaxMonth = -1
                    Else
                        robj.AnnualTaxMonth = .Fields("lngAnnualTaxMonth").Value
                    End If
                    If (IsDBNull(.Fields("lngHMRCPayment").Value)) Then
                        robj.HMRCPayment = -1
                    Else
                        robj.HMRCPayment = .Fields("lngHMRCPayment").Value
                    End If
                    If (IsDBNull(.Fields("blnOnePageCalcAuditReport").Value)) Then
                        robj.OnePageCalcAuditReport = False
                    Else
                        robj.OnePageCalcAuditReport = .Fields("blnOnePageCalcAuditReport").Value
                    End If
                    If (IsDBNull(.Fields("lngFKSection").Value)) Then
                        robj.FKSection = -1
                    Else
                        robj.FKSection = .Fields("lngFKSection").Value
                    End If
                    If (IsDBNull(.Fields("lngEffectiveDateOption").Value)) Then
                        robj.EffectiveDateOption = -1
                    Else
                        robj.EffectiveDateOption = .Fields("lngEffectiveDateOption").Value
                    End If
                    ' The employee email texts and the company email texts are four separate
                    ' columns. A null in one of them does not affect the others, and each null
                    ' becomes "".
                    If (IsDBNull(.Fields("strEmailSubject").Value)) Then
                        robj.EmailSubject = ""
                    Else
                        robj.EmailSubject = .Fields("strEmailSubject").Value
                    End If
                    If (IsDBNull(.Fields("strEmailMessage").Value)) Then
                        robj.EmailMessage = ""
                    Else
                        robj.EmailMessage = .Fields("strEmailMessage").Value
                    End If
                    If (IsDBNull(.Fields("strCompanyEmailSubject").Value)) Then
                        robj.CompanyEmailSubject = ""
                    Else
                        robj.CompanyEmailSubject = .Fields("strCompanyEmailSubject").Value
                    End If
                    If (IsDBNull(.Fields("strCompanyEmailMessage").Value)) Then
                        robj.CompanyEmailMessage = ""
                    Else
                        robj.CompanyEmailMessage = .Fields("strCompanyEmailMessage").Value
                    End If
                    If (IsDBNull(.Fields("strAutoEnrolmentLetter").Value)) Then
                        robj.AutoEnrolmentLetter = ""
                    Else
                        robj.AutoEnrolmentLetter = .Fields("strAutoEnrolmentLetter").Value
                    End If
                    If (IsDBNull(.Fields("strAutoEnrolmentInsert").Value)) Then
                        robj.AutoEnrolmentInsert = ""
                    Else
                        robj.AutoEnrolmentInsert = .Fields("strAutoEnrolmentInsert").Value
                    End If
                    If (IsDBNull(.Fields("strNonEnrolmentLetter").Value)) Then
                        robj.NonEnrolmentLetter = ""
                    Else
                        robj.NonEnrolmentLetter = .Fields("strNonEnrolmentLetter").Value
                    End If
                    If (IsDBNull(.Fields("strPostponementLetter").Value)) Then
                        robj.PostponementLetter = ""
                    Else
                        robj.PostponementLetter = .Fields("strPostponementLetter").Value
                    End If
                    ' enmMonthlyPayslipDateSetting is filled from an lng column, so like the other
                    ' lng columns it receives -1 on null. A stored value is converted to the
                    ' property's type at run time.
                    If (IsDBNull(.Fields("lngenmMonthlyPayslipDateSetting").Value)) Then
                        robj.enmMonthlyPayslipDateSetting = -1
                    Else
                        robj.enmMonthlyPayslipDateSetting = .Fields("lngenmMonthlyPayslipDateSetting").Value
                    End If
                    ' Only the key of the previous-year row is copied. This method does not load
                    ' that row, so a caller that follows FKDefaultCompanyPreviousYear has to fetch
                    ' it separately; -1 means the column was null.
                    If (IsDBNull(.Fields("lngFKDefaultCompanyPreviousYear").Value)) Then
                        robj.FKDefaultCompanyPreviousYear = -1
                    Else
                        robj.FKDefaultCompanyPreviousYear = .Fields("lngFKDefaultCompanyPreviousYear").Value
                    End If

                    If (IsDBNull(.Fields("lngenmTriAnnualReEnrolmentType").Value)) Then
                        robj.enmTriAnnualReEnrolmentType = -1
                    Else
                        robj.enmTriAnnualReEnrolmentType = .Fields("lngenmTriAnnualReEnrolmentType").Value
                    End If

                    ' MoveNext must stay the last statement in the loop. If it moved earlier,
                    ' later columns would be read from the next row; if it were removed, the loop
                    ' would never reach EOF.
                    .MoveNext()
                End While

                robj = Nothing
                ' True is set only after the loop has run to EOF, so a True result means every row
                ' became a member.
                CopyRstToCollForDefaultCompany = True

            Else
                ' The empty case still continues below, so rcol is given the empty collection
                ' rather than being left unchanged.
                CopyRstToCollForDefaultCompany = False
            End If
        End With

        ' This is the only point where the caller's collection changes. On the empty path it
        ' receives the collection created at the start with no members.
        rcol = tmpcol
        robj = Nothing
        ' Clearing tmpcol drops only the local reference; the collection stays reachable through
        ' rcol.
        tmpcol = Nothing
        Exit Function

LocalError:
        With Err
            ' ADO reports 3265 when a name is not found in the Fields collection. Resume Next
            ' continues after the failing statement, so a recordset from a query that leaves out
            ' some columns still has its other columns copied.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' An error whose source is still the application title, compared without regard to
            ' case, is relabelled with this method's name so the caller can see where it was met.
            ' An error that already names a more specific source keeps that source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForDefaultCompany"
            End If
            ' Raising the error again with its original number and description hands the failure
            ' to the caller. This happens before rcol is assigned, so the caller's collection is
            ' unchanged.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function

End Class
