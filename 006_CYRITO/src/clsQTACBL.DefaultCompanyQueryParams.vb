' Fills an ADO command's parameter collection from a default-company settings object, so that one
' insert or update statement can run with those values. The single method appends one input
' parameter per setting in a fixed order, and the statement's placeholders must follow that same
' order. Each parameter is typed as integer, boolean, double, date or length-limited text. Any
' text setting that is Nothing is replaced with an empty string on the passed object itself before
' it is bound, so the call changes the caller's object. Calling the method twice on one command
' appends the whole list again, and any error is re-raised to the caller with this procedure named
' as its source.
Option Strict Off
Option Explicit On

Imports System
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GALNETECDA
Imports GalneRen
Imports System.Reflection

Partial Public Class clsQTACBL

#Region " QueryParams "
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Procedure : AppendDefaultCompanyQueryParams
    '' DateTime  : 30/09/2013 14:43
    '' Purpose   : Fill the sent command object with params for the update or insert
    ''             statement.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function AppendDefaultCompanyQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjDefaultCompany As clsDefaultCompany) As Boolean

        ' Any failing Append jumps to ErrorHandler while the parameters appended before it stay on
        ' rcmdTorteTec. A command whose fill failed holds a partial list and should be neither
        ' executed nor filled again.
        On Error GoTo ErrorHandler

        '#################################################################################################################
        ' Add Command Params
        '#################################################################################################################

        'Add "Insert" Parameters.
        'Add parameters to our command object
        'Task number 1879
        'On 29/11/2013 modified the signatures of I AnnualTaxMonth, blnAutoEnrolmentLetterApplicable, strAutoEnrolmentLetter, strAutoEnrolmentInsert, strNonAutoEnrolmentLetter, enmMonthlyPayslipDateSetting, FKDefaultCompanyPreviousYear, enmTriAnnualReEnrolmentType
        'on 11/06/2014 modified the signatures of I lngFKSection, I lngEffectiveDateOption
        'on 11/10/2016 added lngGLCodeCompanyLength,lngGLCodeDivisionLength,lngGLCodeDepartmentLength,lngGLCodeLocationLength and lngGLCodeEventLength

        With rcmdTorteTec

            'CP-138 - Default Company page fields not saving correctly
            .Parameters.Append(.CreateParameter("lngFKBankAccount:", adInteger, adParamInput, 0, vobjDefaultCompany.FKBankAccount))
            ' Foreign-key and lookup settings are bound as adInteger with a size of 0, which is
            ' fine because ADO ignores the size argument for fixed-length types such as adInteger,
            ' adBoolean, adDouble and adDate.
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", adInteger, adParamInput, 0, vobjDefaultCompany.FKLUPayFrequency))
            .Parameters.Append(.CreateParameter("lngFKLUBACSFileFormat:", adInteger, adParamInput, 0, vobjDefaultCompany.FKLUBACSFileFormat))
            .Parameters.Append(.CreateParameter("lngFKLUCHAPSFileFormat:", adInteger, adParamInput, 0, vobjDefaultCompany.FKLUCHAPSFileFormat))
            .Parameters.Append(.CreateParameter("lngFKContact:", adInteger, adParamInput, 0, vobjDefaultCompany.FKContact))
            .Parameters.Append(.CreateParameter("lngFKPayslipReport:", adInteger, adParamInput, 0, vobjDefaultCompany.FKPayslipReport))

            ' Every text setting gets this guard just before its Append. The empty string is
            ' written back into vobjDefaultCompany, so after the call the caller's object holds ""
            ' where it held Nothing, and the statement receives an empty string rather than NULL.
            If vobjDefaultCompany.TaxDistrict Is Nothing Then vobjDefaultCompany.TaxDistrict = ""
            ' Text parameters declare an explicit maximum length: 12 here, 50 for account office,
            ' 20 for both GL code strings and 1 for normal hours worked. When a column is widened,
            ' this size has to be changed to match.
            .Parameters.Append(.CreateParameter("strTaxDistrict:", adVarChar, adParamInput, 12, vobjDefaultCompany.TaxDistrict))

            If vobjDefaultCompany.AccountOffice Is Nothing Then vobjDefaultCompany.AccountOffice = ""
            .Parameters.Append(.CreateParameter("strAccountOffice:", adVarChar, adParamInput, 50, vobjDefaultCompany.AccountOffice))

            ' Flags are passed to adBoolean exactly as the properties hold them; with Option
            ' Strict Off, any conversion of the property value is left to ADO.
            .Parameters.Append(.CreateParameter("blnShowBACSHeader:", adBoolean, adParamInput, 0, vobjDefaultCompany.ShowBACSHeader))
            .Parameters.Append(.CreateParameter("lngNICMethod:", adInteger, adParamInput, 0, vobjDefaultCompany.NICMethod))
            .Parameters.Append(.CreateParameter("blnSERelief:", adBoolean, adParamInput, 0, vobjDefaultCompany.SERelief))
            .Parameters.Append(.CreateParameter("lngSchemeType:", adInteger, adParamInput, 0, vobjDefaultCompany.SchemeType))
            .Parameters.Append(.CreateParameter("blnDisplayForenames:", adBoolean, adParamInput, 0, vobjDefaultCompany.DisplayForenames))
            .Parameters.Append(.CreateParameter("lngStaffNoLength:", adInteger, adParamInput, 0, vobjDefaultCompany.StaffNoLength))
            .Parameters.Append(.CreateParameter("lngCalculationType:", adInteger, adParamInput, 0, vobjDefaultCompany.CalculationType))
            ' Rounding is bound as adDouble, a binary floating value, so a setting such as 0.01
            ' reaches the database as the nearest double and not as an exact decimal.
            .Parameters.Append(.CreateParameter("dblRounding:", adDouble, adParamInput, 0, vobjDefaultCompany.Rounding))
            .Parameters.Append(.CreateParameter("blnPayifNoHours:", adBoolean, adParamInput, 0, vobjDefaultCompany.PayifNoHours))
            .Parameters.Append(.CreateParameter("blnSinglePayslipPerPage:", adBoolean, adParamInput, 0, vobjDefaultCompany.SinglePayslipPerPage))
            .Parameters.Append(.CreateParameter("blnForenamesOnPayslip:", adBoolean, adParamInput, 0, vobjDefaultCompany.ForenamesOnPayslip))
            .Parameters.Append(.CreateParameter("blnShowPayMethod:", adBoolean, adParamInput, 0, vobjDefaultCompany.ShowPayMethod))
            .Parameters.Append(.CreateParameter("blnPrintZeroNetPay:", adBoolean, adParamInput, 0, vobjDefaultCompany.PrintZeroNetPay))
            .Parameters.Append(.CreateParameter("blnPrintSecurityPayslipBoxes:", adBoolean, adParamInput, 0, vobjDefaultCompany.PrintSecurityPayslipBoxes))
            .Parameters.Append(.CreateParameter("blnPrintSalutation:", adBoolean, adParamInput, 0, vobjDefaultCompany.PrintSalutation))
            .Parameters.Append(.CreateParameter("blnSuppressTitles:", adBoolean, adParamInput, 0, vobjDefaultCompany.SuppressTitles))
            .Parameters.Append(.CreateParameter("blnShowHolidayPay:", adBoolean, adParamInput, 0, vobjDefaultCompany.ShowHolidayPay))
            .Parameters.Append(.CreateParameter("blnShowHolidayCredits:", adBoolean, adParamInput, 0, vobjDefaultCompany.ShowHolidayCredits))
            .Parameters.Append(.CreateParameter("blnShowEmployersPension:", adBoolean, adParamInput, 0, vobjDefaultCompany.ShowEmployersPension))
            .Parameters.Append(.CreateParameter("blnPageThrowSections:", adBoolean, adParamInput, 0, vobjDefaultCompany.PageThrowSections))
            .Parameters.Append(.CreateParameter("blnSupressSupercededP11:", adBoolean, adParamInput, 0, vobjDefaultCompany.SupressSupercededP11))
            .Parameters.Append(.CreateParameter("blnSuppressTitleShading:", adBoolean, adParamInput, 0, vobjDefaultCompany.SuppressTitleShading))
            .Parameters.Append(.CreateParameter("blnShowEeCostIRRem:", adBoolean, adParamInput, 0, vobjDefaultCompany.ShowEeCostIRRem))
            .Parameters.Append(.CreateParameter("blnShowAddressOnPayrollLabels:", adBoolean, adParamInput, 0, vobjDefaultCompany.ShowAddressOnPayrollLabels))
            .Parameters.Append(.CreateParameter("blnCalcAuditNINetRebate:", adBoolean, adParamInput, 0, vobjDefaultCompany.CalcAuditNINetRebate))

            ' The same Nothing-to-empty guard applies here; the general GL code and the company GL
            ' code further down are separate settings, each capped at 20 characters.
            If vobjDefaultCompany.GLCode Is Nothing Then vobjDefaultCompany.GLCode = ""
            .Parameters.Append(.CreateParameter("strGLCode:", adVarChar, adParamInput, 20, vobjDefaultCompany.GLCode))

            ' The five GL code length settings and the five position settings form ten consecutive
            ' integers. The lengths come first in the order company, division, department,
            ' location, event, and the positions follow in that same order. Adding a new segment
            ' means adding a parameter to each group and matching placeholders in the statement at
            ' the same positions.
            .Parameters.Append(.CreateParameter("lngGLCodeCompanyLength:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeCompanyLength))
            .Parameters.Append(.CreateParameter("lngGLCodeDivisionLength:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeDivisionLength))
            .Parameters.Append(.CreateParameter("lngGLCodeDepartmentLength:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeDepartmentLength))
            .Parameters.Append(.CreateParameter("lngGLCodeLocationLength:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeLocationLength))
            .Parameters.Append(.CreateParameter("lngGLCodeEventLength:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeEventLength))
            .Parameters.Append(.CreateParameter("lngGLCodeCompanyPosition:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeCompanyPosition))
            .Parameters.Append(.CreateParameter("lngGLCodeDivisionPosition:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeDivisionPosition))
            .Parameters.Append(.CreateParameter("lngGLCodeDepartmentPosition:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeDepartmentPosition))
            .Parameters.Append(.CreateParameter("lngGLCodeLocationPosition:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeLocationPosition))
            .Parameters.Append(.CreateParameter("lngGLCodeEventPosition:", adInteger, adParamInput, 0, vobjDefaultCompany.GLCodeEventPosition))


            ' Eight dates come in pairs per pay frequency, in the order weekly, two-weekly,
            ' four-weekly, monthly. Each pair has the payslip date first and the period-end date
            ' second, and all are bound as adDate.
            .Parameters.Append(.CreateParameter("dtmFirstWeeklyPayslipDate:", adDate, adParamInput, 0, vobjDefaultCompany.FirstWeeklyPayslipDate))
            .Parameters.Append(.CreateParameter("dtmFirstWeeklyPayPeriodEndDate:", adDate, adParamInput, 0, vobjDefaultCompany.FirstWeeklyPayPeriodEndDate))
            .Parameters.Append(.CreateParameter("dtmFirstTwoWeeklyPayslipDate:", adDate, adParamInput, 0, vobjDefaultCompany.FirstTwoWeeklyPayslipDate))
            .Parameters.Append(.CreateParameter("dtmFirstTwoWeeklyPayPeriodEndDate:", adDate, adParamInput, 0, vobjDefaultCompany.FirstTwoWeeklyPayPeriodEndDate))
            .Parameters.Append(.CreateParameter("dtmFirstFourWeeklyPayslipDate:", adDate, adParamInput, 0, vobjDefaultCompany.FirstFourWeeklyPayslipDate))
            .Parameters.Append(.CreateParameter("dtmFirstFourWeeklyPayPeriodEndDate:", adDate, adParamInput, 0, vobjDefaultCompany.FirstFourWeeklyPayPeriodEndDate))
            .Parameters.Append(.CreateParameter("dtmFirstMonthlyPayslipDate:", adDate, adParamInput, 0, vobjDefaultCompany.FirstMonthlyPayslipDate))
            .Parameters.Append(.CreateParameter("dtmFirstMonthlyPayPeriodEndDate:", adDate, adParamInput, 0, vobjDefaultCompany.FirstMonthlyPayPeriodEndDate))
            ' This integer tax-district link is bound separately from the free-text strTaxDistrict
            ' appended earlier; both reach the statement, and nothing here checks that they agree.
            .Parameters.Append(.CreateParameter("lngFKTaxDistrict:", adInteger, adParamInput, 0, vobjDefaultCompany.FKTaxDistrict))

            ' The company GL code is guarded and capped at 20 characters, the same as strGLCode.
            If vobjDefaultCompany.CompanyGLCode Is Nothing Then vobjDefaultCompany.CompanyGLCode = ""
            .Parameters.Append(.CreateParameter("strCompanyGLCode:", adVarChar, adParamInput, 20, vobjDefaultCompany.CompanyGLCode))

            ' Day of month, week number of month and day of week go in as plain integers with no
            ' range check here, so a value such as 0 or 32 reaches the database unchanged.
            .Parameters.Append(.CreateParameter("lngDateOfEachMonth:", adInteger, adParamInput, 0, vobjDefaultCompany.DateOfEachMonth))
            .Parameters.Append(.CreateParameter("lngWeekNumberOfMonth:", adInteger, adParamInput, 0, vobjDefaultCompany.WeekNumberOfMonth))
            .Parameters.Append(.CreateParameter("lngDayOfWeek:", adInteger, adParamInput, 0, vobjDefaultCompany.DayOfWeek))
            .Parameters.Append(.CreateParameter("blnCHAPSAdviceIndicator:", adBoolean, adParamInput, 0, vobjDefaultCompany.CHAPSAdviceIndicator))
            .Parameters.Append(.CreateParameter("blnYTDIRRem:", adBoolean, adParamInput, 0, vobjDefaultCompany.YTDIRRem))
            .Parameters.Append(.CreateParameter("blnWindowedOHPZ1:", adBoolean, adParamInput, 0, vobjDefaultCompany.WindowedOHPZ1))
            .Parameters.Append(.CreateParameter("blnBACSListDates:", adBoolean, adParamInput, 0, vobjDefaultCompany.BACSListDates))
            .Parameters.Append(.CreateParameter("blnShowERNI:", adBoolean, adParamInput, 0, vobjDefaultCompany.ShowERNI))
            .Parameters.Append(.CreateParameter("lngBasicPayAdjustment:", adInteger, adParamInput, 0, vobjDefaultCompany.BasicPayAdjustment))
            .Parameters.Append(.CreateParameter("blnThreePartP45Stat:", adBoolean, adParamInput, 0, vobjDefaultCompany.ThreePartP45Stat))
            .Parameters.Append(.CreateParameter("blnExcludeOnHold:", adBoolean, adParamInput, 0, vobjDefaultCompany.ExcludeOnHold))
            .Parameters.Append(.CreateParameter("blnDEOFormat:", adBoolean, adParamInput, 0, vobjDefaultCompany.DEOFormat))
            .Parameters.Append(.CreateParameter("blnEmailPayslipToEmp:", adBoolean, adParamInput, 0, vobjDefaultCompany.EmailPayslipToEmp))
            .Parameters.Append(.CreateParameter("blnSalaried:", adBoolean, adParamInput, 0, vobjDefaultCompany.Salaried))
            .Parameters.Append(.CreateParameter("blnIrregularPayment:", adBoolean, adParamInput, 0, vobjDefaultCompany.IrregularPayment))

            ' The declared size of 1 means the normal-hours-worked setting is a single-character
            ' code; an unset value goes in as an empty string.
            If vobjDefaultCompany.NormalHoursWorked Is Nothing Then vobjDefaultCompany.NormalHoursWorked = ""
            .Parameters.Append(.CreateParameter("strNormalHoursWorked:", adVarChar, adParamInput, 1, vobjDefaultCompany.NormalHoursWorked))

            .Parameters.Append(.CreateParameter("blnHolidayHours:", adBoolean, adParamInput, 0, vobjDefaultCompany.HolidayHours))
            ' The holiday allowance, and below it the pay rate and standard hours, are bound as
            ' adDouble in the same way as rounding.
            .Parameters.Append(.CreateParameter("dblHolsAllowance:", adDouble, adParamInput, 0, vobjDefaultCompany.HolsAllowance))
            .Parameters.Append(.CreateParameter("lngFKLUPaymentMethod:", adInteger, adParamInput, 0, vobjDefaultCompany.FKLUPaymentMethod))

            .Parameters.Append(.CreateParameter("dblPayRate:", adDouble, adParamInput, 0, vobjDefaultCompany.PayRate))
            .Parameters.Append(.CreateParameter("dblStdHours:", adDouble, adParamInput, 0, vobjDefaultCompany.StdHours))

            ' The pension scheme type is a lookup link bound as an integer, like the other FK
            ' settings.
            .Parameters.Append(.CreateParameter("lngFKLUPensionSchemeType:", adInteger, adParamInput, 0, vobjDefaultCompany.FKLUPensionSchemeType))

            ' These six flags are bound consecutively as adBoolean; their relative order has to
            ' match the placeholder order in the statement.
            .Parameters.Append(.CreateParameter("blnFreeOfTaxPayments:", adBoolean, adParamInput, 0, vobjDefaultCompany.FreeOfTaxPayments))
            .Parameters.Append(.CreateParameter("blnExpensesorBenefits:", adBoolean, adParamInput, 0, vobjDefaultCompany.ExpensesorBenefits))
            .Parameters.Append(.CreateParameter("blnEmpOutOfUK:", adBoolean, adParamInput, 0, vobjDefaultCompany.EmpOutOfUK))
            .Parameters.Append(.CreateParameter("blnEmpPaidtoThirdParty:", adBoolean, adParamInput, 0, vobjDefaultCompany.EmpPaidtoThirdParty))
            .Parameters.Append(.CreateParameter("blnServicePayments:", adBoolean, adParamInput, 0, vobjDefaultCompany.ServicePayments))
            .Parameters.Append(.CreateParameter("blnP11DDue:", adBoolean, adParamInput, 0, vobjDefaultCompany.P11DDue))

            ' The NI code lookup link comes before the quarterly-payment flag and the two
            ' quarterly report texts that depend on this area of settings.
            .Parameters.Append(.CreateParameter("lngFKLUNICode:", adInteger, adParamInput, 0, vobjDefaultCompany.FKLUNICode))
            .Parameters.Append(.CreateParameter("blnHMRCPaymentQuarterly:", adBoolean, adParamInput, 0, vobjDefaultCompany.HMRCPaymentQuarterly))
            'Test to see if we have the value, if not, prevents ADO trying to convert Nothing to CBStr, below
            If vobjDefaultCompany.QuarterlyRptTextPayDirect Is Nothing Then vobjDefaultCompany.QuarterlyRptTextPayDirect = ""
            ' The size 1073741823 is used for every free-text report, e-mail and letter field from
            ' here to the last string, so these are the only text parameters without a short cap.
            ' The empty-string guard still runs before each of them.
            .Parameters.Append(.CreateParameter("strQuarterlyRptTextPayDirect:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.QuarterlyRptTextPayDirect))
            If vobjDefaultCompany.QuarterlyRptTextNotPD Is Nothing Then vobjDefaultCompany.QuarterlyRptTextNotPD = ""
            .Parameters.Append(.CreateParameter("strQuarterlyRptTextNotPD:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.QuarterlyRptTextNotPD))
            ' The pay-direct flag follows the two quarterly report texts, one text for each of its
            ' states, and both texts are always bound whatever the flag holds.
            .Parameters.Append(.CreateParameter("blnPayDirect:", adBoolean, adParamInput, 0, vobjDefaultCompany.PayDirect))

            ' Postponement values follow the same frequency order as the first-payslip dates:
            ' weekly, two-weekly, four-weekly, monthly.
            .Parameters.Append(.CreateParameter("lngWeeklyPostponement:", adInteger, adParamInput, 0, vobjDefaultCompany.WeeklyPostponement))
            .Parameters.Append(.CreateParameter("lngTwoWeeklyPostponement:", adInteger, adParamInput, 0, vobjDefaultCompany.TwoWeeklyPostponement))
            .Parameters.Append(.CreateParameter("lngFourWeeklyPostponement:", adInteger, adParamInput, 0, vobjDefaultCompany.FourWeeklyPostponement))
            .Parameters.Append(.CreateParameter("lngMonthlyPostponement:", adInteger, adParamInput, 0, vobjDefaultCompany.MonthlyPostponement))
            ' The annual tax month and the HMRC payment setting are bound as integers with no
            ' range check here.
            .Parameters.Append(.CreateParameter("lngAnnualTaxMonth:", adInteger, adParamInput, 0, vobjDefaultCompany.AnnualTaxMonth))
            .Parameters.Append(.CreateParameter("lngHMRCPayment:", adInteger, adParamInput, 0, vobjDefaultCompany.HMRCPayment))

            ' A single flag placed between the HMRC payment setting and the section link; its
            ' position fixes the placeholder position of everything after it.
            .Parameters.Append(.CreateParameter("blnOnePageCalcAuditReport:", adBoolean, adParamInput, 0, vobjDefaultCompany.OnePageCalcAuditReport))

            ' The section link and the effective-date option are bound as integers, directly after
            ' the one-page calc audit flag.
            .Parameters.Append(.CreateParameter("lngFKSection:", adInteger, adParamInput, 0, vobjDefaultCompany.FKSection))
            .Parameters.Append(.CreateParameter("lngEffectiveDateOption:", adInteger, adParamInput, 0, vobjDefaultCompany.EffectiveDateOption))

            ' The e-mail texts come in subject-then-message pairs, with the employee pair before
            ' the company pair, and each is guarded separately.
            If vobjDefaultCompany.EmailSubject Is Nothing Then vobjDefaultCompany.EmailSubject = ""
            .Parameters.Append(.CreateParameter("strEmailSubject:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.EmailSubject))
            If vobjDefaultCompany.EmailMessage Is Nothing Then vobjDefaultCompany.EmailMessage = ""
            .Parameters.Append(.CreateParameter("strEmailMessage:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.EmailMessage))
            If vobjDefaultCompany.CompanyEmailSubject Is Nothing Then vobjDefaultCompany.CompanyEmailSubject = ""
            .Parameters.Append(.CreateParameter("strCompanyEmailSubject:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.CompanyEmailSubject))
            If vobjDefaultCompany.CompanyEmailMessage Is Nothing Then vobjDefaultCompany.CompanyEmailMessage = ""
            .Parameters.Append(.CreateParameter("strCompanyEmailMessage:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.CompanyEmailMessage))

            ' The enrolment letter, insert and non-enrolment letter texts are each guarded and
            ' bound with the long-text size, in this order.
            If vobjDefaultCompany.AutoEnrolmentLetter Is Nothing Then vobjDefaultCompany.AutoEnrolmentLetter = ""
            .Parameters.Append(.CreateParameter("strAutoEnrolmentLetter:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.AutoEnrolmentLetter))

            If vobjDefaultCompany.AutoEnrolmentInsert Is Nothing Then vobjDefaultCompany.AutoEnrolmentInsert = ""
            .Parameters.Append(.CreateParameter("strAutoEnrolmentInsert:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.AutoEnrolmentInsert))

            If vobjDefaultCompany.NonEnrolmentLetter Is Nothing Then vobjDefaultCompany.NonEnrolmentLetter = ""
            .Parameters.Append(.CreateParameter("strNonEnrolmentLetter:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.NonEnrolmentLetter))

            'CP-117 - New Apprentice Joiner
            If vobjDefaultCompany.PostponementLetter Is Nothing Then vobjDefaultCompany.PostponementLetter = ""
            ' The postponement letter is the last text parameter, bound between the three
            ' enrolment letter texts and the trailing integer settings.
            .Parameters.Append(.CreateParameter("strPostponementLetter:", adVarChar, adParamInput, 1073741823, vobjDefaultCompany.PostponementLetter))

            ' The last three values are bound as adInteger, so whatever the properties hold is
            ' sent as a whole number. Appending after them leaves every earlier position
            ' unchanged, which makes the end of the list the safe place for new settings, provided
            ' the statement's placeholders are extended at the end too.
            .Parameters.Append(.CreateParameter("lngenmMonthlyPayslipDateSetting:", adInteger, adParamInput, 0, vobjDefaultCompany.enmMonthlyPayslipDateSetting))
            .Parameters.Append(.CreateParameter("lngFKDefaultCompanyPreviousYear:", adInteger, adParamInput, 0, vobjDefaultCompany.FKDefaultCompanyPreviousYear))
            .Parameters.Append(.CreateParameter("lngenmTriAnnualReEnrolmentType:", adInteger, adParamInput, 0, vobjDefaultCompany.enmTriAnnualReEnrolmentType))

        End With

        ' True is set only after every Append has succeeded. On failure the handler re-raises
        ' instead of returning, so this function never returns False, and callers must rely on the
        ' raised error.
        AppendDefaultCompanyQueryParams = True

        ' Leaving here stops the success path from falling into ErrorHandler, which would
        ' otherwise run the Raise with no error pending.
        Exit Function
ErrorHandler:
        ' objError refers to the current Err object, so changing its Source also changes what Err
        ' reports, while Err.Number and Err.Description on the Raise line still carry the original
        ' error.
        Dim objError As ErrObject
        objError = Err
        With objError
            ' Errors raised by ADO or another component keep their own Source. Only a Source equal
            ' to this assembly's name is replaced with the class and procedure name, so the caller
            ' can tell which fill failed.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendDefaultCompanyQueryParams"
            'Re-raise the error to be handled by the parent sub.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        objError = Nothing

    End Function

#End Region

End Class
