Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports GALNETECDA.clsQTACDA
Imports ADODB

Partial Public Class clsQTACBL


    ''' <summary>
    ''' Appends every company field to rcmdTorteTec as an input parameter, one per field, in a fixed
    ''' order. ADO matches a stored procedure's parameters by position unless the command is set to
    ''' use named parameters. So this order and count must stay in step with the procedure's
    ''' parameter list: inserting, removing or swapping one line here shifts every later value onto
    ''' the wrong argument. The changes are made on vobjCompany's own properties, not on locals:
    ''' text properties that are Nothing become "", and a new company may get an ID. The function
    ''' returns True once every parameter is appended. It never returns False, because any error is
    ''' raised again to the caller.
    ''' </summary>
    Private Function AppendCompanyQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjCompany As clsCompany) As Boolean
        ' Any failure from here on jumps to ErrLabel. Parameters already appended stay on the
        ' command, and fields already defaulted stay changed. After an error the command therefore
        ' holds only part of the list, and executing it would pass fewer arguments than the
        ' procedure expects.
        On Error GoTo ErrLabel
        ' Append adds after whatever the collection already holds. Existing parameters would come
        ' before these and push them out of position, and a second call on the same command adds a
        ' second full set. Integer, Boolean, double and date parameters are given size 0 because
        ' ADO takes their size from the data type; only the adVarChar parameters carry a length.
        With rcmdTorteTec
            'Set all of the parameters to the insert procedure.
            'lngFKBankAccount
            .Parameters.Append(.CreateParameter("lngFKBankAccount:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKBankAccount))
            'lngFKLUPayFrequency
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKLUPayFrequency))
            'lngFKLUBACSFileFormat
            .Parameters.Append(.CreateParameter("lngFKLUBACSFileFormat:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKLUBACSFileFormat))
            'lngFKContact
            .Parameters.Append(.CreateParameter("lngFKContact:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKContact))
            'lngFKPayslipReport
            .Parameters.Append(.CreateParameter("lngFKPayslipReport:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKPayslipReport))
            'strGLCode
            If vobjCompany.GLCode Is Nothing Then vobjCompany.GLCode = ""
            ' This is the first text parameter and shows the pattern every text field follows. A
            ' Nothing value is replaced by "" first, so the parameter gets an empty string rather
            ' than Nothing. The check must stay before CreateParameter, because the argument is
            ' read from the property at the moment of the call. Only Nothing is replaced; an empty
            ' or all-blank string goes through unchanged. The size, 20 here, is the declared
            ' maximum length, and nothing in this routine trims a longer value.
            .Parameters.Append(.CreateParameter("strGLCode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjCompany.GLCode))
            'lngGLCodeCompanyLength
            .Parameters.Append(.CreateParameter("lngGLCodeCompanyLength:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeCompanyLength))
            'lngGLCodeDivisionLength
            .Parameters.Append(.CreateParameter("lngGLCodeDivisionLength:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeDivisionLength))
            'lngGLCodeDepartmentLength
            .Parameters.Append(.CreateParameter("lngGLCodeDepartmentLength:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeDepartmentLength))
            'lngGLCodeLocationLength
            .Parameters.Append(.CreateParameter("lngGLCodeLocationLength:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeLocationLength))
            'lngGLCodeEventLength
            .Parameters.Append(.CreateParameter("lngGLCodeEventLength:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeEventLength))
            'lngGLCodeCompanyPosition
            .Parameters.Append(.CreateParameter("lngGLCodeCompanyPosition:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeCompanyPosition))
            'lngGLCodeDivisionPosition
            .Parameters.Append(.CreateParameter("lngGLCodeDivisionPosition:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeDivisionPosition))
            'lngGLCodeDepartmentPosition
            .Parameters.Append(.CreateParameter("lngGLCodeDepartmentPosition:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeDepartmentPosition))
            'lngGLCodeLocationPosition
            .Parameters.Append(.CreateParameter("lngGLCodeLocationPosition:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeLocationPosition))
            'lngGLCodeEventPosition
            .Parameters.Append(.CreateParameter("lngGLCodeEventPosition:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GLCodeEventPosition))
            'strVPCompanyRef
            If vobjCompany.VPCompanyRef Is Nothing Then vobjCompany.VPCompanyRef = ""
            ' VPCompanyRef has the same 20-character limit as GLCode.
            .Parameters.Append(.CreateParameter("strVPCompanyRef:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjCompany.VPCompanyRef))
            'strCompanyName
            If vobjCompany.CompanyName Is Nothing Then vobjCompany.CompanyName = ""
            ' CompanyName allows up to 50 characters. The four address lines and the country below
            ' use the same width.
            .Parameters.Append(.CreateParameter("strCompanyName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.CompanyName))
            'strAddress1
            If vobjCompany.Address1 Is Nothing Then vobjCompany.Address1 = ""
            ' Address1 is the first of four address lines sent one after another at width 50 each.
            ' A long street address stays in one parameter: nothing here moves overflow into
            ' Address2. An address line left unset on the object reaches the procedure as an empty
            ' string, and the object keeps that empty string afterwards.
            .Parameters.Append(.CreateParameter("strAddress1:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.Address1))
            'strAddress2
            If vobjCompany.Address2 Is Nothing Then vobjCompany.Address2 = ""
            ' Address2 follows the same default-then-append pattern. A company whose address fits
            ' on one line usually has Address2 Nothing on entry and leaves with Address2 set to
            ' "". Code that later checks `Address2 Is Nothing` on the same object will therefore
            ' find it set.
            .Parameters.Append(.CreateParameter("strAddress2:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.Address2))
            'strAddress3
            If vobjCompany.Address3 Is Nothing Then vobjCompany.Address3 = ""
            ' Address3 keeps its fixed position between Address2 and Address4. If the three middle
            ' address lines were reordered here, each value would still be sent at width 50, so
            ' nothing would fail. The lines would simply be saved into each other's columns.
            .Parameters.Append(.CreateParameter("strAddress3:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.Address3))
            'strAddress4
            If vobjCompany.Address4 Is Nothing Then vobjCompany.Address4 = ""
            ' Address4 is the last of the 50-wide address lines. The 9-wide postcode follows it
            ' directly, so a value meant for this line that ended up in the next position would
            ' exceed the postcode's declared width.
            .Parameters.Append(.CreateParameter("strAddress4:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.Address4))
            'strPostcode
            If vobjCompany.Postcode Is Nothing Then vobjCompany.Postcode = ""
            ' The postcode is the narrowest address field at 9 characters. A 10-character value is
            ' over this limit even though the 50-character address lines would hold it.
            .Parameters.Append(.CreateParameter("strPostcode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 9, vobjCompany.Postcode))
            'strCountry
            If vobjCompany.Country Is Nothing Then vobjCompany.Country = ""
            ' Country goes back to width 50 after the narrow postcode. It is sent as free text,
            ' with no lookup key, so any spelling passes through this routine unchanged.
            .Parameters.Append(.CreateParameter("strCountry:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.Country))
            'strPhoneNumber
            If vobjCompany.PhoneNumber Is Nothing Then vobjCompany.PhoneNumber = ""
            ' The phone number is sent as text of width 20, not as a number. Spaces, a leading
            ' zero or a plus sign therefore pass exactly as typed. FaxNumber, much further down,
            ' uses the same width.
            .Parameters.Append(.CreateParameter("strPhoneNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjCompany.PhoneNumber))
            'strTaxRef
            If vobjCompany.TaxRef Is Nothing Then vobjCompany.TaxRef = ""
            ' TaxRef allows 15 characters, the same width as EOYPermit and LockedBy.
            .Parameters.Append(.CreateParameter("strTaxRef:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 15, vobjCompany.TaxRef))
            'strAutoPayRef
            If vobjCompany.AutoPayRef Is Nothing Then vobjCompany.AutoPayRef = ""
            ' AutoPayRef is capped at 4 characters, and the two AutoPay fields after it at 8 each.
            .Parameters.Append(.CreateParameter("strAutoPayRef:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 4, vobjCompany.AutoPayRef))
            'strAutoPayAcNo
            If vobjCompany.AutoPayAcNo Is Nothing Then vobjCompany.AutoPayAcNo = ""
            ' AutoPayAcNo is sent as text of width 8. An 8-digit account number fits exactly, and
            ' its leading zeros are kept because no numeric conversion takes place.
            .Parameters.Append(.CreateParameter("strAutoPayAcNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 8, vobjCompany.AutoPayAcNo))
            'strAutoPayCustomerNumber
            If vobjCompany.AutoPayCustomerNumber Is Nothing Then vobjCompany.AutoPayCustomerNumber = ""
            ' AutoPayCustomerNumber is the last of the three AutoPay text fields. The next
            ' parameters switch to Boolean flags, so a text value slipped into this block would
            ' land on a Boolean position.
            .Parameters.Append(.CreateParameter("strAutoPayCustomerNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 8, vobjCompany.AutoPayCustomerNumber))
            'blnDepartment
            .Parameters.Append(.CreateParameter("blnDepartment:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.Department))
            'blnDivision
            .Parameters.Append(.CreateParameter("blnDivision:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.Division))
            'blnLocation
            .Parameters.Append(.CreateParameter("blnLocation:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.Location))
            'lngViewByDepartment
            .Parameters.Append(.CreateParameter("lngViewByDepartment:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ViewByDepartment))
            'lngViewByDivision
            .Parameters.Append(.CreateParameter("lngViewByDivision:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ViewByDivision))
            'lngViewByLocation
            .Parameters.Append(.CreateParameter("lngViewByLocation:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ViewByLocation))
            'lngNICMethod
            .Parameters.Append(.CreateParameter("lngNICMethod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.NICMethod))
            'lngCalculationType
            .Parameters.Append(.CreateParameter("lngCalculationType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.CalculationType))
            'blnSERelief
            .Parameters.Append(.CreateParameter("blnSERelief:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SERelief))
            'blnForenamesOnPayslip
            .Parameters.Append(.CreateParameter("blnForenamesOnPayslip:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ForenamesOnPayslip))
            'blnDisplayForenames
            .Parameters.Append(.CreateParameter("blnDisplayForenames:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.DisplayForenames))
            'blnShowPayMethod
            .Parameters.Append(.CreateParameter("blnShowPayMethod:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowPayMethod))
            'blnPrintZeroNetPay
            .Parameters.Append(.CreateParameter("blnPrintZeroNetPay:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PrintZeroNetPay))
            'strEOYPermit
            If vobjCompany.EOYPermit Is Nothing Then vobjCompany.EOYPermit = ""
            ' The double and date parameters pass the property as it is. Unlike the text fields,
            ' no default is substituted for them.
            .Parameters.Append(.CreateParameter("strEOYPermit:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 15, vobjCompany.EOYPermit))
            'dblRounding
            .Parameters.Append(.CreateParameter("dblRounding:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.Rounding))
            'lngStaffNoLength
            .Parameters.Append(.CreateParameter("lngStaffNoLength:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.StaffNoLength))
            'blnPayPeriodsAccepted
            .Parameters.Append(.CreateParameter("blnPayPeriodsAccepted:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PayPeriodsAccepted))
            'blnClosed
            .Parameters.Append(.CreateParameter("blnClosed:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.Closed))
            'blnLocked
            .Parameters.Append(.CreateParameter("blnLocked:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.Locked))
            'blnTaxCodesUplifted
            .Parameters.Append(.CreateParameter("blnTaxCodesUplifted:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TaxCodesUplifted))
            'blnPrintSecurityPayslipBoxes
            .Parameters.Append(.CreateParameter("blnPrintSecurityPayslipBoxes:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PrintSecurityPayslipBoxes))
            'blnSortByStaffNumber
            .Parameters.Append(.CreateParameter("blnSortByStaffNumber:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SortByStaffNumber))
            'blnSortByStaffName
            .Parameters.Append(.CreateParameter("blnSortByStaffName:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SortByStaffName))
            'blnSortByCurrentTaxPeriod
            .Parameters.Append(.CreateParameter("blnSortByCurrentTaxPeriod:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SortByCurrentTaxPeriod))
            'blnIncludeLeavers
            .Parameters.Append(.CreateParameter("blnIncludeLeavers:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.IncludeLeavers))
            'blnAlwaysExpandDisplayTree
            .Parameters.Append(.CreateParameter("blnAlwaysExpandDisplayTree:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AlwaysExpandDisplayTree))
            'lngMigrationToNextTaxYear
            .Parameters.Append(.CreateParameter("lngMigrationToNextTaxYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.MigrationToNextTaxYear))
            'blnSinglePayslipPerPage
            .Parameters.Append(.CreateParameter("blnSinglePayslipPerPage:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SinglePayslipPerPage))
            'blnShowBACSHeader
            .Parameters.Append(.CreateParameter("blnShowBACSHeader:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowBACSHeader))
            'lngSchemeType
            .Parameters.Append(.CreateParameter("lngSchemeType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SchemeType))
            'strECON
            If vobjCompany.ECON Is Nothing Then vobjCompany.ECON = ""
            ' ECON is sent with a width of 7, and its suffix follows as a separate parameter of
            ' width 1. The two are not joined into one value.
            .Parameters.Append(.CreateParameter("strECON:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 7, vobjCompany.ECON))
            'strECONSuffix
            If vobjCompany.ECONSuffix Is Nothing Then vobjCompany.ECONSuffix = ""
            ' Width 1. When the suffix is Nothing, an empty string is sent, not a blank character.
            .Parameters.Append(.CreateParameter("strECONSuffix:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, vobjCompany.ECONSuffix))
            'lngECONSchemeType
            .Parameters.Append(.CreateParameter("lngECONSchemeType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ECONSchemeType))
            'dtmLockedDate
            .Parameters.Append(.CreateParameter("dtmLockedDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.LockedDate))
            'strLockedBy
            If vobjCompany.LockedBy Is Nothing Then vobjCompany.LockedBy = ""
            ' LockedBy allows 15 characters. It sits between the LockedDate and CreationDate
            ' parameters, and moving it would put a text value where the procedure expects a date.
            .Parameters.Append(.CreateParameter("strLockedBy:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 15, vobjCompany.LockedBy))
            'dtmCreationDate
            .Parameters.Append(.CreateParameter("dtmCreationDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.CreationDate))
            'dtmModificationDate
            .Parameters.Append(.CreateParameter("dtmModificationDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ModificationDate))
            'strBACSDefaultPath
            If vobjCompany.BACSDefaultPath Is Nothing Then vobjCompany.BACSDefaultPath = ""
            ' BACSDefaultPath is limited to 50 characters. That is less than the 255 given to
            ' LogoLocation and InvoiceFolder, or the 128 given to AutoReportsFolder.
            .Parameters.Append(.CreateParameter("strBACSDefaultPath:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.BACSDefaultPath))
            'blnShowHolidayPay
            .Parameters.Append(.CreateParameter("blnShowHolidayPay:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowHolidayPay))
            'blnShowEmployersPension
            .Parameters.Append(.CreateParameter("blnShowEmployersPension:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowEmployersPension))
            'blnPrintSalutation
            .Parameters.Append(.CreateParameter("blnPrintSalutation:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PrintSalutation))
            'blnSuppressTitles
            .Parameters.Append(.CreateParameter("blnSuppressTitles:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SuppressTitles))
            'blnShowAddressOnPayrollLabels
            .Parameters.Append(.CreateParameter("blnShowAddressOnPayrollLabels:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowAddressOnPayrollLabels))
            'blnPayifNoHours
            .Parameters.Append(.CreateParameter("blnPayifNoHours:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PayifNoHours))
            'dblHolidayGPPer
            .Parameters.Append(.CreateParameter("dblHolidayGPPer:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.HolidayGPPer))
            'dblGrossPayLimit
            .Parameters.Append(.CreateParameter("dblGrossPayLimit:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GrossPayLimit))
            'lngTreeViewDisplayOrder
            .Parameters.Append(.CreateParameter("lngTreeViewDisplayOrder:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TreeViewDisplayOrder))
            'blnShowHolidayCredits
            .Parameters.Append(.CreateParameter("blnShowHolidayCredits:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowHolidayCredits))
            'strRemittersNarrative
            If vobjCompany.RemittersNarrative Is Nothing Then vobjCompany.RemittersNarrative = ""
            ' RemittersNarrative is text of width 50. It is paired with BeneficiaryNarrative on
            ' the next line, and the CHAPS payment narrative further on uses the same width.
            .Parameters.Append(.CreateParameter("strRemittersNarrative:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.RemittersNarrative))
            'strBeneficiaryNarrative
            If vobjCompany.BeneficiaryNarrative Is Nothing Then vobjCompany.BeneficiaryNarrative = ""
            ' BeneficiaryNarrative has the same width of 50 as the remitter's narrative. The two
            ' are separate parameters, and this routine never copies one into the other when one
            ' is empty.
            .Parameters.Append(.CreateParameter("strBeneficiaryNarrative:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.BeneficiaryNarrative))
            'blnPageThrowSections
            .Parameters.Append(.CreateParameter("blnPageThrowSections:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PageThrowSections))
            'blnSupressSupercededP11
            .Parameters.Append(.CreateParameter("blnSupressSupercededP11:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SupressSupercededP11))
            'blnParallelRun
            .Parameters.Append(.CreateParameter("blnParallelRun:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ParallelRun))
            'blnBacsReportIncOpenedEmp
            .Parameters.Append(.CreateParameter("blnBacsReportIncOpenedEmp:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BacsReportIncOpenedEmp))
            'dtmGoLiveDate
            .Parameters.Append(.CreateParameter("dtmGoLiveDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.GoLiveDate))
            'lngFKTaxDistrict
            .Parameters.Append(.CreateParameter("lngFKTaxDistrict:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKTaxDistrict))
            'strCompanyGLCode
            If vobjCompany.CompanyGLCode Is Nothing Then vobjCompany.CompanyGLCode = ""
            ' CompanyGLCode is sent at width 20, matching GLCode near the top of the list. Both
            ' are appended independently from their own properties, and this routine does not
            ' derive either one from the other or from the GL segment lengths and positions.
            .Parameters.Append(.CreateParameter("strCompanyGLCode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjCompany.CompanyGLCode))
            'blnDisableHolCreditWarning
            .Parameters.Append(.CreateParameter("blnDisableHolCreditWarning:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.DisableHolCreditWarning))
            'blnCalcAuditNINetRebate
            .Parameters.Append(.CreateParameter("blnCalcAuditNINetRebate:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.CalcAuditNINetRebate))
            'blnSuppressTitleShading
            .Parameters.Append(.CreateParameter("blnSuppressTitleShading:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SuppressTitleShading))
            'blnHolCreditsIncStatPayments
            .Parameters.Append(.CreateParameter("blnHolCreditsIncStatPayments:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.HolCreditsIncStatPayments))
            'strSenderId
            If vobjCompany.SenderId Is Nothing Then vobjCompany.SenderId = ""
            ' SenderId is sent as text of width 50. Like every other text value here, it is passed
            ' as it stands on the object, with no trimming or change of case.
            .Parameters.Append(.CreateParameter("strSenderId:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.SenderId))
            'strAuthenicationValue
            If vobjCompany.AuthenicationValue Is Nothing Then vobjCompany.AuthenicationValue = ""
            ' AuthenicationValue is sent as text of width 50, directly after SenderId. The
            ' property name is used exactly as it is spelled, and any rename on the company object
            ' must be matched in this line.
            .Parameters.Append(.CreateParameter("strAuthenicationValue:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.AuthenicationValue))
            'strP14UniqueID
            If vobjCompany.P14UniqueID Is Nothing Then vobjCompany.P14UniqueID = ""
            ' P14UniqueID allows 12 characters, as do ClientNumber, CMECReference, PayFreqMigrated
            ' and EASUniquePartID.
            .Parameters.Append(.CreateParameter("strP14UniqueID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 12, vobjCompany.P14UniqueID))
            'blnEOYAccepted
            .Parameters.Append(.CreateParameter("blnEOYAccepted:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EOYAccepted))
            'strClientNumber
            If vobjCompany.ClientNumber Is Nothing Then vobjCompany.ClientNumber = ""
            ' ClientNumber is sent as text of width 12, not as an integer, so leading zeros go
            ' through as given.
            .Parameters.Append(.CreateParameter("strClientNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 12, vobjCompany.ClientNumber))
            'lngCompanyIndex
            .Parameters.Append(.CreateParameter("lngCompanyIndex:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.CompanyIndex))
            'lngAverageHoursPeriod
            .Parameters.Append(.CreateParameter("lngAverageHoursPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AverageHoursPeriod))
            'lngFontSize
            .Parameters.Append(.CreateParameter("lngFontSize:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FontSize))
            'blnShowEeCostIRRem
            .Parameters.Append(.CreateParameter("blnShowEeCostIRRem:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowEeCostIRRem))
            'blnEmployeePayAdvice
            .Parameters.Append(.CreateParameter("blnEmployeePayAdvice:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EmployeePayAdvice))
            'lngFKSection
            .Parameters.Append(.CreateParameter("lngFKSection:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKSection))
            'strEmailAddress
            If vobjCompany.EmailAddress Is Nothing Then vobjCompany.EmailAddress = ""
            ' The email address allows 255 characters. That is the widest fixed width in this list
            ' apart from the long-text fields.
            .Parameters.Append(.CreateParameter("strEmailAddress:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjCompany.EmailAddress))
            'strAccountOfficeRef
            If vobjCompany.AccountOfficeRef Is Nothing Then vobjCompany.AccountOfficeRef = ""
            ' AccountOfficeRef allows 13 characters.
            .Parameters.Append(.CreateParameter("strAccountOfficeRef:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 13, vobjCompany.AccountOfficeRef))
            'strAccountOffice
            If vobjCompany.AccountOffice Is Nothing Then vobjCompany.AccountOffice = ""
            ' AccountOffice allows 50 characters. That is wider than the 13 allowed for
            ' AccountOfficeRef on the line before, so the two cannot swap positions without the
            ' longer value exceeding the narrower parameter.
            .Parameters.Append(.CreateParameter("strAccountOffice:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.AccountOffice))
            'strEmailPassword
            If vobjCompany.EmailPassword Is Nothing Then vobjCompany.EmailPassword = ""
            ' EmailPassword is 40 characters wide, while EmailLoginPassword further on takes 100.
            .Parameters.Append(.CreateParameter("strEmailPassword:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 40, vobjCompany.EmailPassword))
            'dtmCessationDate
            .Parameters.Append(.CreateParameter("dtmCessationDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.CessationDate))
            'blnFBI2Registered
            .Parameters.Append(.CreateParameter("blnFBI2Registered:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FBI2Registered))
            'blnCHAPSAdviceIndicator
            .Parameters.Append(.CreateParameter("blnCHAPSAdviceIndicator:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.CHAPSAdviceIndicator))
            'strCHAPSPaymentNarrative
            If vobjCompany.CHAPSPaymentNarrative Is Nothing Then vobjCompany.CHAPSPaymentNarrative = ""
            ' CHAPSPaymentNarrative is text of width 50. It comes straight after the
            ' CHAPSAdviceIndicator Boolean, and the two are read from separate properties with no
            ' check between them.
            .Parameters.Append(.CreateParameter("strCHAPSPaymentNarrative:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.CHAPSPaymentNarrative))
            'strEOYCorreleationID
            If vobjCompany.EOYCorreleationID Is Nothing Then vobjCompany.EOYCorreleationID = ""
            ' The three correlation IDs each take 32 characters, and each is followed by its
            ' one-character status. The three error texts come after all six, at 250 characters
            ' each.
            .Parameters.Append(.CreateParameter("strEOYCorreleationID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 32, vobjCompany.EOYCorreleationID))
            'strEOYStatus(1)
            If vobjCompany.EOYStatus Is Nothing Then vobjCompany.EOYStatus = ""
            ' The "(1)" in the comment above is the width. When EOYStatus is Nothing, an empty
            ' string is sent, not a blank character.
            .Parameters.Append(.CreateParameter("strEOYStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, vobjCompany.EOYStatus))
            'strEOYP35PartCorreleationID
            If vobjCompany.EOYP35PartCorreleationID Is Nothing Then vobjCompany.EOYP35PartCorreleationID = ""
            ' EOYP35PartCorreleationID is the second correlation ID, also 32 wide. Its
            ' one-character status must follow on the next line, keeping the ID-then-status pairs
            ' in step.
            .Parameters.Append(.CreateParameter("strEOYP35PartCorreleationID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 32, vobjCompany.EOYP35PartCorreleationID))
            'strEOYP35PartStatus(1)
            If vobjCompany.EOYP35PartStatus Is Nothing Then vobjCompany.EOYP35PartStatus = ""
            ' EOYP35PartStatus is the status partner of the ID above, at width 1. A status of two
            ' or more characters exceeds the declared size, because nothing here shortens it.
            .Parameters.Append(.CreateParameter("strEOYP35PartStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, vobjCompany.EOYP35PartStatus))
            'strEOYP14PartCorreleationID
            If vobjCompany.EOYP14PartCorreleationID Is Nothing Then vobjCompany.EOYP14PartCorreleationID = ""
            ' EOYP14PartCorreleationID is the third and last correlation ID, at width 32. After
            ' its status, the three error texts follow in the same EOY, P35, P14 order as the IDs.
            .Parameters.Append(.CreateParameter("strEOYP14PartCorreleationID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 32, vobjCompany.EOYP14PartCorreleationID))
            'strEOYP14PartStatus(1)
            If vobjCompany.EOYP14PartStatus Is Nothing Then vobjCompany.EOYP14PartStatus = ""
            ' EOYP14PartStatus closes the three ID-and-status pairs at width 1. The comment marker
            ' above carries "(1)", which is the width in the same way as the EOYStatus line.
            .Parameters.Append(.CreateParameter("strEOYP14PartStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, vobjCompany.EOYP14PartStatus))
            'strEOYError(250)
            If vobjCompany.EOYError Is Nothing Then vobjCompany.EOYError = ""
            ' Each error text allows 250 characters.
            .Parameters.Append(.CreateParameter("strEOYError:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjCompany.EOYError))
            'strEOYP35PartError(250)
            If vobjCompany.EOYP35PartError Is Nothing Then vobjCompany.EOYP35PartError = ""
            ' EOYP35PartError allows 250 characters, like the general EOY error before it. The
            ' three error texts follow the same order as the correlation IDs, so the P35 error
            ' sits second.
            .Parameters.Append(.CreateParameter("strEOYP35PartError:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjCompany.EOYP35PartError))
            'strEOYP14PartError(250)
            If vobjCompany.EOYP14PartError Is Nothing Then vobjCompany.EOYP14PartError = ""
            ' EOYP14PartError is the last of the three 250-wide error texts. The Boolean YTDIRRem
            ' follows it, so the run of EOY text fields ends here.
            .Parameters.Append(.CreateParameter("strEOYP14PartError:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjCompany.EOYP14PartError))
            'blnYTDIRRem
            .Parameters.Append(.CreateParameter("blnYTDIRRem:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.YTDIRRem))
            'strUserDefinedLabel1
            If vobjCompany.UserDefinedLabel1 Is Nothing Then vobjCompany.UserDefinedLabel1 = ""
            ' UserDefinedLabel1 opens a run of five label fields, each 50 wide. They are appended
            ' in number order, 1 to 5, and the procedure receives them in that order.
            .Parameters.Append(.CreateParameter("strUserDefinedLabel1:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.UserDefinedLabel1))
            'strUserDefinedLabel2
            If vobjCompany.UserDefinedLabel2 Is Nothing Then vobjCompany.UserDefinedLabel2 = ""
            ' UserDefinedLabel2 has the same width and default rule as the first label. A Nothing
            ' label reaches the procedure as an empty string, so an unused label slot is still
            ' sent as a parameter.
            .Parameters.Append(.CreateParameter("strUserDefinedLabel2:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.UserDefinedLabel2))
            'strUserDefinedLabel3
            If vobjCompany.UserDefinedLabel3 Is Nothing Then vobjCompany.UserDefinedLabel3 = ""
            ' UserDefinedLabel3 sits in the middle of the five labels. Because every label shares
            ' the same type and width, swapping two of these lines would raise no error and would
            ' only store each text under the other label.
            .Parameters.Append(.CreateParameter("strUserDefinedLabel3:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.UserDefinedLabel3))
            'strUserDefinedLabel4
            If vobjCompany.UserDefinedLabel4 Is Nothing Then vobjCompany.UserDefinedLabel4 = ""
            ' UserDefinedLabel4 follows the same pattern at width 50. All five labels are always
            ' sent, whether or not a company uses them.
            .Parameters.Append(.CreateParameter("strUserDefinedLabel4:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.UserDefinedLabel4))
            'strUserDefinedLabel5
            If vobjCompany.UserDefinedLabel5 Is Nothing Then vobjCompany.UserDefinedLabel5 = ""
            ' UserDefinedLabel5 is the last label. The integer FKCompanyExtension follows it, so
            ' any added label must still go before that integer parameter to keep the order
            ' intact.
            .Parameters.Append(.CreateParameter("strUserDefinedLabel5:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.UserDefinedLabel5))
            'lngFKCompanyExtension
            .Parameters.Append(.CreateParameter("lngFKCompanyExtension:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKCompanyExtension))
            'blnWindowedOHPZ1
            .Parameters.Append(.CreateParameter("blnWindowedOHPZ1:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.WindowedOHPZ1))
            'strLogoLocation
            If vobjCompany.LogoLocation Is Nothing Then vobjCompany.LogoLocation = ""
            ' LogoLocation allows 255 characters, the same as the invoice folder and the three
            ' invoice text fields. It is stored as plain text, and this routine does not check
            ' that the location exists.
            .Parameters.Append(.CreateParameter("strLogoLocation:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjCompany.LogoLocation))
            'strCoRegNo
            If vobjCompany.CoRegNo Is Nothing Then vobjCompany.CoRegNo = ""
            ' CoRegNo is sent at width 50. The similarly named InvCellCoRegNo further down is a
            ' separate 10-wide field with its own value, and nothing here links the two.
            .Parameters.Append(.CreateParameter("strCoRegNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.CoRegNo))
            'strVATNo
            If vobjCompany.VATNo Is Nothing Then vobjCompany.VATNo = ""
            ' VATNo is text of width 50. Like CoRegNo, it has a separate 10-wide InvCell
            ' counterpart later in the list, read from its own property.
            .Parameters.Append(.CreateParameter("strVATNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.VATNo))
            'strAccountNo
            If vobjCompany.AccountNo Is Nothing Then vobjCompany.AccountNo = ""
            ' AccountNo is text of width 50. Leading zeros and letters are kept, because it is
            ' never converted to a number here.
            .Parameters.Append(.CreateParameter("strAccountNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.AccountNo))
            'blnPrePrintedStationary
            .Parameters.Append(.CreateParameter("blnPrePrintedStationary:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PrePrintedStationary))
            'blnNonDisclosure
            .Parameters.Append(.CreateParameter("blnNonDisclosure:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.NonDisclosure))
            'lngNextInvoiceNo
            .Parameters.Append(.CreateParameter("lngNextInvoiceNo:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.NextInvoiceNo))
            'strPaymentTerms
            If vobjCompany.PaymentTerms Is Nothing Then vobjCompany.PaymentTerms = ""
            ' PaymentTerms allows 255 characters. It sits between the integer NextInvoiceNo and
            ' InvoiceSchedule, two different types, so a misplaced line here would put text where
            ' the procedure expects an integer.
            .Parameters.Append(.CreateParameter("strPaymentTerms:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjCompany.PaymentTerms))
            'strInvoiceSchedule
            If vobjCompany.InvoiceSchedule Is Nothing Then vobjCompany.InvoiceSchedule = ""
            ' InvoiceSchedule is text of width 255. It is passed as it stands; this routine does
            ' not parse or check it.
            .Parameters.Append(.CreateParameter("strInvoiceSchedule:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjCompany.InvoiceSchedule))
            'strInvoiceTemplate()
            If vobjCompany.InvoiceTemplate Is Nothing Then vobjCompany.InvoiceTemplate = ""
            ' InvoiceTemplate is text of width 255. The comment marker above ends in empty
            ' parentheses, unlike the "(1)" and "(250)" markers elsewhere, so it carries no width:
            ' the width is only the 255 in this call.
            .Parameters.Append(.CreateParameter("strInvoiceTemplate:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjCompany.InvoiceTemplate))
            'lngInvoiceLines()
            .Parameters.Append(.CreateParameter("lngInvoiceLines:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.InvoiceLines))
            'strInvCellEmployeeNo()
            If vobjCompany.InvCellEmployeeNo Is Nothing Then vobjCompany.InvCellEmployeeNo = ""
            ' Every InvCell field from here through InvCellInvoiceTotal is declared 10 characters
            ' wide, as are InvCellInvoiceHeading and InvCellCustomerAddress further on.
            .Parameters.Append(.CreateParameter("strInvCellEmployeeNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellEmployeeNo))
            'strInvCellEmployeeName()
            If vobjCompany.InvCellEmployeeName Is Nothing Then vobjCompany.InvCellEmployeeName = ""
            ' InvCellEmployeeName has the same 10-character width as the other InvCell fields,
            ' however long the employee names it stands for may be. The value is whatever text the
            ' company object holds for this cell.
            .Parameters.Append(.CreateParameter("strInvCellEmployeeName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellEmployeeName))
            'strInvCellPosition()
            If vobjCompany.InvCellPosition Is Nothing Then vobjCompany.InvCellPosition = ""
            ' InvCellPosition is text of width 10, in the fixed InvCell order that runs from
            ' EmployeeNo to InvoiceTotal.
            .Parameters.Append(.CreateParameter("strInvCellPosition:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellPosition))
            'strInvCellDescription()
            If vobjCompany.InvCellDescription Is Nothing Then vobjCompany.InvCellDescription = ""
            ' InvCellDescription is text of width 10. Each InvCell field is defaulted and appended
            ' separately, so one left Nothing does not affect its neighbours.
            .Parameters.Append(.CreateParameter("strInvCellDescription:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellDescription))
            'strInvCellRate()
            If vobjCompany.InvCellRate Is Nothing Then vobjCompany.InvCellRate = ""
            ' InvCellRate is sent as text, not as a double. Any number written in it is passed
            ' through as characters, with no rounding or numeric conversion here.
            .Parameters.Append(.CreateParameter("strInvCellRate:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellRate))
            'strInvCellHours()
            If vobjCompany.InvCellHours Is Nothing Then vobjCompany.InvCellHours = ""
            ' InvCellHours is text of width 10, like InvCellRate. Its value is passed as
            ' characters, not as a number, and this routine makes no check against the rate.
            .Parameters.Append(.CreateParameter("strInvCellHours:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellHours))
            'strInvCellValue()
            If vobjCompany.InvCellValue Is Nothing Then vobjCompany.InvCellValue = ""
            ' InvCellValue is text of width 10. It is independent of the numeric pay-rate and
            ' hours properties elsewhere on the company, none of which are read here to fill it.
            .Parameters.Append(.CreateParameter("strInvCellValue:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellValue))
            'strInvCellReference()
            If vobjCompany.InvCellReference Is Nothing Then vobjCompany.InvCellReference = ""
            ' InvCellReference is text of width 10, continuing the fixed InvCell order.
            .Parameters.Append(.CreateParameter("strInvCellReference:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellReference))
            'strInvCellCoRegNo()
            If vobjCompany.InvCellCoRegNo Is Nothing Then vobjCompany.InvCellCoRegNo = ""
            ' InvCellCoRegNo is limited to 10 characters, far narrower than the 50 allowed for
            ' CoRegNo itself. The two values come from separate properties.
            .Parameters.Append(.CreateParameter("strInvCellCoRegNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellCoRegNo))
            'strInvCellVATNo()
            If vobjCompany.InvCellVATNo Is Nothing Then vobjCompany.InvCellVATNo = ""
            ' InvCellVATNo is text of width 10 and is read from its own property, not from VATNo.
            .Parameters.Append(.CreateParameter("strInvCellVATNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellVATNo))
            'strInvCellInvoiceNo()
            If vobjCompany.InvCellInvoiceNo Is Nothing Then vobjCompany.InvCellInvoiceNo = ""
            ' InvCellInvoiceNo is text, while NextInvoiceNo earlier is an integer. They are
            ' separate parameters, and this routine does not copy the number into the cell field.
            .Parameters.Append(.CreateParameter("strInvCellInvoiceNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellInvoiceNo))
            'strInvCellInvoiceDate()
            If vobjCompany.InvCellInvoiceDate Is Nothing Then vobjCompany.InvCellInvoiceDate = ""
            ' InvCellInvoiceDate is sent as text of width 10, not as an adDate parameter. No date
            ' conversion takes place here: eight digits with two separators just fit, and anything
            ' longer exceeds the declared size.
            .Parameters.Append(.CreateParameter("strInvCellInvoiceDate:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellInvoiceDate))
            'strInvCellPONumber()
            If vobjCompany.InvCellPONumber Is Nothing Then vobjCompany.InvCellPONumber = ""
            ' InvCellPONumber is text of width 10, in the same unbroken InvCell run.
            .Parameters.Append(.CreateParameter("strInvCellPONumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellPONumber))
            'strInvCellAccountNo()
            If vobjCompany.InvCellAccountNo Is Nothing Then vobjCompany.InvCellAccountNo = ""
            ' InvCellAccountNo is 10 wide, against 50 for AccountNo. Each is defaulted and
            ' appended from its own property.
            .Parameters.Append(.CreateParameter("strInvCellAccountNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellAccountNo))
            'strInvCellPaymentTerms()
            If vobjCompany.InvCellPaymentTerms Is Nothing Then vobjCompany.InvCellPaymentTerms = ""
            ' InvCellPaymentTerms is 10 wide, while PaymentTerms is 255 wide. The cell field is a
            ' separate value, not a shortened copy.
            .Parameters.Append(.CreateParameter("strInvCellPaymentTerms:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellPaymentTerms))
            'strInvCellLogo()
            If vobjCompany.InvCellLogo Is Nothing Then vobjCompany.InvCellLogo = ""
            ' InvCellLogo is 10 characters wide, much narrower than the 255 allowed for
            ' LogoLocation, and it is filled from its own property.
            .Parameters.Append(.CreateParameter("strInvCellLogo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellLogo))
            'strInvCellTotalNet()
            If vobjCompany.InvCellTotalNet Is Nothing Then vobjCompany.InvCellTotalNet = ""
            ' InvCellTotalNet is text, not a double. Whatever the property holds is passed as
            ' characters, with no arithmetic on it here.
            .Parameters.Append(.CreateParameter("strInvCellTotalNet:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellTotalNet))
            'strInvCellTotalVAT()
            If vobjCompany.InvCellTotalVAT Is Nothing Then vobjCompany.InvCellTotalVAT = ""
            ' InvCellTotalVAT is text of width 10. Nothing here computes or checks it against the
            ' net total.
            .Parameters.Append(.CreateParameter("strInvCellTotalVAT:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellTotalVAT))
            'strInvCellInvoiceTotal()
            If vobjCompany.InvCellInvoiceTotal Is Nothing Then vobjCompany.InvCellInvoiceTotal = ""
            ' InvCellInvoiceTotal ends the unbroken InvCell run. The integer InvoiceDetailStartRow
            ' follows, and after it the last two InvCell fields are split by InvoiceFolder.
            .Parameters.Append(.CreateParameter("strInvCellInvoiceTotal:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellInvoiceTotal))
            'lngInvoiceDetailStartRow
            .Parameters.Append(.CreateParameter("lngInvoiceDetailStartRow:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.InvoiceDetailStartRow))
            'strInvCellInvoiceHeading
            If vobjCompany.InvCellInvoiceHeading Is Nothing Then vobjCompany.InvCellInvoiceHeading = ""
            ' InvCellInvoiceHeading comes after the integer InvoiceDetailStartRow, not with the
            ' other InvCell fields. Its place in the order follows the procedure's list, not the
            ' grouping by name.
            .Parameters.Append(.CreateParameter("strInvCellInvoiceHeading:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellInvoiceHeading))
            'strInvoiceFolder
            If vobjCompany.InvoiceFolder Is Nothing Then vobjCompany.InvoiceFolder = ""
            ' InvoiceFolder allows 255 characters and sits between two 10-wide InvCell fields.
            ' Moving it next to them would put a possibly long path into a 10-wide slot.
            .Parameters.Append(.CreateParameter("strInvoiceFolder:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjCompany.InvoiceFolder))
            'strInvCellCustomerAddress
            If vobjCompany.InvCellCustomerAddress Is Nothing Then vobjCompany.InvCellCustomerAddress = ""
            ' InvCellCustomerAddress is the last InvCell field and is 10 wide like the rest. Its
            ' place after InvoiceFolder must be kept so that the Boolean SuppressTreeView still
            ' follows it.
            .Parameters.Append(.CreateParameter("strInvCellCustomerAddress:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.InvCellCustomerAddress))
            'blnSuppressTreeView
            .Parameters.Append(.CreateParameter("blnSuppressTreeView:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SuppressTreeView))
            'strSubmissionSerialNo
            If vobjCompany.SubmissionSerialNo Is Nothing Then vobjCompany.SubmissionSerialNo = ""
            ' SubmissionSerialNo is text of width 6, the same as APACSBACSNumber.
            .Parameters.Append(.CreateParameter("strSubmissionSerialNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 6, vobjCompany.SubmissionSerialNo))
            'lngCompanyBacsNo
            .Parameters.Append(.CreateParameter("lngCompanyBacsNo:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.CompanyBacsNo))
            'blnShowERNI
            .Parameters.Append(.CreateParameter("blnShowERNI:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowERNI))
            'blnAllowHolAccRelease
            .Parameters.Append(.CreateParameter("blnAllowHolAccRelease:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AllowHolAccRelease))
            'strTemplateRef
            If vobjCompany.TemplateRef Is Nothing Then vobjCompany.TemplateRef = ""
            ' TemplateRef allows 18 characters.
            .Parameters.Append(.CreateParameter("strTemplateRef:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 18, vobjCompany.TemplateRef))
            'lngMAMUTCompanyDatabaseID
            .Parameters.Append(.CreateParameter("lngMAMUTCompanyDatabaseID:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.MAMUTCompanyDatabaseID))
            'lngBasicPayAdjustment
            .Parameters.Append(.CreateParameter("lngBasicPayAdjustment:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BasicPayAdjustment))
            'blnThreePartP45Stat
            .Parameters.Append(.CreateParameter("blnThreePartP45Stat:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ThreePartP45Stat))
            'lngBacsPaymentType
            .Parameters.Append(.CreateParameter("lngBacsPaymentType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BacsPaymentType))
            'blnExcludeOnHold
            .Parameters.Append(.CreateParameter("blnExcludeOnHold:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ExcludeOnHold))
            'blnShowErsNIEarnOnCalcAudit
            .Parameters.Append(.CreateParameter("blnShowErsNIEarnOnCalcAudit:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ShowErsNIEarnOnCalcAudit))
            'blnPrintBoxesOnMasterMailer
            .Parameters.Append(.CreateParameter("blnPrintBoxesOnMasterMailer:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PrintBoxesOnMasterMailer))
            'blnBankOfAmericaFormat
            .Parameters.Append(.CreateParameter("blnBankOfAmericaFormat:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BankOfAmericaFormat))
            'strCMECReference
            If vobjCompany.CMECReference Is Nothing Then vobjCompany.CMECReference = ""
            ' CMECReference is text of width 12, one of the 12-wide fields grouped with
            ' P14UniqueID and ClientNumber.
            .Parameters.Append(.CreateParameter("strCMECReference:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 12, vobjCompany.CMECReference))
            'blnDEOFormat
            .Parameters.Append(.CreateParameter("blnDEOFormat:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.DEOFormat))
            'blnEncryptemail
            .Parameters.Append(.CreateParameter("blnEncryptemail:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.Encryptemail))
            'blnSuppressAddressOPHZ
            .Parameters.Append(.CreateParameter("blnSuppressAddressOPHZ:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SuppressAddressOPHZ))
            'strAPACSBACSNumber
            If vobjCompany.APACSBACSNumber Is Nothing Then vobjCompany.APACSBACSNumber = ""
            ' APACSBACSNumber is text of width 6.
            .Parameters.Append(.CreateParameter("strAPACSBACSNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 6, vobjCompany.APACSBACSNumber))
            'strAutoReportsFolder
            If vobjCompany.AutoReportsFolder Is Nothing Then vobjCompany.AutoReportsFolder = ""
            ' AutoReportsFolder allows 128 characters.
            .Parameters.Append(.CreateParameter("strAutoReportsFolder:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 128, vobjCompany.AutoReportsFolder))
            'blnEmailPayslipToEmp
            .Parameters.Append(.CreateParameter("blnEmailPayslipToEmp:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EmailPayslipToEmp))
            'strPayFreqMigrated
            If vobjCompany.PayFreqMigrated Is Nothing Then vobjCompany.PayFreqMigrated = ""
            ' PayFreqMigrated is sent as text of width 12, not as an integer or Boolean. Any value
            ' the object holds passes through as characters.
            .Parameters.Append(.CreateParameter("strPayFreqMigrated:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 12, vobjCompany.PayFreqMigrated))
            'blnSalaried
            .Parameters.Append(.CreateParameter("blnSalaried:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.Salaried))
            'lngTargetPK
            .Parameters.Append(.CreateParameter("lngTargetPK:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TargetPK))
            'blnRTIEnabled
            .Parameters.Append(.CreateParameter("blnRTIEnabled:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.RTIEnabled))
            'blnBACSTELIP
            .Parameters.Append(.CreateParameter("blnBACSTELIP:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BACSTELIP))
            'lngFKRTILog
            .Parameters.Append(.CreateParameter("lngFKRTILog:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKRTILog))
            'blnRTIOnboarded
            .Parameters.Append(.CreateParameter("blnRTIOnboarded:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.RTIOnboarded))
            'blnFinalSubmissionSubmitted
            .Parameters.Append(.CreateParameter("blnFinalSubmissionSubmitted:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FinalSubmissionSubmitted))
            'blnIrregularPayment
            .Parameters.Append(.CreateParameter("blnIrregularPayment:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.IrregularPayment))
            'strNormalHoursWorked
            If vobjCompany.NormalHoursWorked Is Nothing Then vobjCompany.NormalHoursWorked = ""
            ' NormalHoursWorked is sent as text one character wide, not as a number, so only a
            ' single character fits.
            .Parameters.Append(.CreateParameter("strNormalHoursWorked:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, vobjCompany.NormalHoursWorked))
            'blnHolidayHours
            .Parameters.Append(.CreateParameter("blnHolidayHours:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.HolidayHours))
            'dblHolsAllowance
            .Parameters.Append(.CreateParameter("dblHolsAllowance:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.HolsAllowance))
            'lngFKLUPaymentMethod
            .Parameters.Append(.CreateParameter("lngFKLUPaymentMethod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKLUPaymentMethod))
            'dblPayRate
            .Parameters.Append(.CreateParameter("dblPayRate:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PayRate))
            'dblStdHours
            .Parameters.Append(.CreateParameter("dblStdHours:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.StdHours))
            'lngFKLUPensionSchemeType
            .Parameters.Append(.CreateParameter("lngFKLUPensionSchemeType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKLUPensionSchemeType))
            'lngFKLUNICode
            .Parameters.Append(.CreateParameter("lngFKLUNICode:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKLUNICode))
            'lngFKPensionFund
            .Parameters.Append(.CreateParameter("lngFKPensionFund:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKPensionFund))
            'strFaxNumber
            If vobjCompany.FaxNumber Is Nothing Then vobjCompany.FaxNumber = ""
            ' FaxNumber is 20 wide, the same as PhoneNumber near the top. It is text, so
            ' separators and a leading zero are kept.
            .Parameters.Append(.CreateParameter("strFaxNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjCompany.FaxNumber))
            'strWebsite
            If vobjCompany.Website Is Nothing Then vobjCompany.Website = ""
            ' Website allows 250 characters, the same as Footer.
            .Parameters.Append(.CreateParameter("strWebsite:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjCompany.Website))
            'blnHMRCPaymentQuarterly
            .Parameters.Append(.CreateParameter("blnHMRCPaymentQuarterly:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.HMRCPaymentQuarterly))
            'strWorkTimes
            If vobjCompany.WorkTimes Is Nothing Then vobjCompany.WorkTimes = ""
            ' WorkTimes is text of width 50, sent as written. Nothing here interprets it as a time
            ' or a range.
            .Parameters.Append(.CreateParameter("strWorkTimes:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.WorkTimes))
            'strQuarterlyRptText
            If vobjCompany.QuarterlyRptText Is Nothing Then vobjCompany.QuarterlyRptText = ""
            ' 1073741823 is 2^30 - 1. It is the size given to every long-text field in this list:
            ' the quarterly report texts, Signature, the email subjects and messages, and the
            ' auto-enrolment notes and letters. These fields are not held to a short width.
            .Parameters.Append(.CreateParameter("strQuarterlyRptText:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.QuarterlyRptText))
            'strQuartRptModified
            If vobjCompany.QuartRptModified Is Nothing Then vobjCompany.QuartRptModified = ""
            ' QuartRptModified uses the same long-text size as QuarterlyRptText before it and is
            ' sent as text, not as a date parameter.
            .Parameters.Append(.CreateParameter("strQuartRptModified:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.QuartRptModified))
            'strSignature
            If vobjCompany.Signature Is Nothing Then vobjCompany.Signature = ""
            ' Signature is sent with the long-text size, so its length is not held to a short
            ' width as the other text fields are.
            .Parameters.Append(.CreateParameter("strSignature:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.Signature))
            'blnPayDirect
            .Parameters.Append(.CreateParameter("blnPayDirect:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PayDirect))
            'dblTotalDue
            .Parameters.Append(.CreateParameter("dblTotalDue:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TotalDue))
            'dblEOYTotalSSPRecovery
            .Parameters.Append(.CreateParameter("dblEOYTotalSSPRecovery:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EOYTotalSSPRecovery))
            'strFooter
            If vobjCompany.Footer Is Nothing Then vobjCompany.Footer = ""
            ' Footer allows 250 characters, matching Website. It comes between two double amounts
            ' and an integer, so its text type must stay in this exact spot.
            .Parameters.Append(.CreateParameter("strFooter:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjCompany.Footer))
            'lngFKContactBureau
            .Parameters.Append(.CreateParameter("lngFKContactBureau:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKContactBureau))
            'blnTotalLinesOnUmbrella
            .Parameters.Append(.CreateParameter("blnTotalLinesOnUmbrella:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TotalLinesOnUmbrella))
            'dtmDutyStart
            .Parameters.Append(.CreateParameter("dtmDutyStart:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.DutyStart))
            'dtmDBPasingEnd
            .Parameters.Append(.CreateParameter("dtmDBPasingEnd:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.DBPasingEnd))
            'lngWeeklyPostponement
            .Parameters.Append(.CreateParameter("lngWeeklyPostponement:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.WeeklyPostponement))
            'lngTwoWeeklyPostponement
            .Parameters.Append(.CreateParameter("lngTwoWeeklyPostponement:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TwoWeeklyPostponement))
            'lngFourWeeklyPostponement
            .Parameters.Append(.CreateParameter("lngFourWeeklyPostponement:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FourWeeklyPostponement))
            'lngMonthlyPostponement
            .Parameters.Append(.CreateParameter("lngMonthlyPostponement:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.MonthlyPostponement))
            'lngEASNumberOfParts
            .Parameters.Append(.CreateParameter("lngEASNumberOfParts:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EASNumberOfParts))
            'strEASUniquePartID
            If vobjCompany.EASUniquePartID Is Nothing Then vobjCompany.EASUniquePartID = ""
            ' EASUniquePartID is text of width 12, directly after the integer EASNumberOfParts.
            ' The count and the ID are separate values, and nothing here checks one against the
            ' other.
            .Parameters.Append(.CreateParameter("strEASUniquePartID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 12, vobjCompany.EASUniquePartID))
            'dtmEPSInactivityDate
            .Parameters.Append(.CreateParameter("dtmEPSInactivityDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EPSInactivityDate))
            'lngAnnualTaxMonth
            .Parameters.Append(.CreateParameter("lngAnnualTaxMonth:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AnnualTaxMonth))
            'lngHMRCPayment
            .Parameters.Append(.CreateParameter("lngHMRCPayment:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.HMRCPayment))
            'blnSplitPAYEScheme
            .Parameters.Append(.CreateParameter("blnSplitPAYEScheme:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.SplitPAYEScheme))
            'blnOnePageCalcAuditReport
            .Parameters.Append(.CreateParameter("blnOnePageCalcAuditReport:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.OnePageCalcAuditReport))
            'blnForiegnTaxDeduction
            .Parameters.Append(.CreateParameter("blnForiegnTaxDeduction:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ForiegnTaxDeduction))
            'lngFKAdditionDeductionForiegnTax
            .Parameters.Append(.CreateParameter("lngFKAdditionDeductionForiegnTax:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKAdditionDeductionForiegnTax))
            'blnAllowTalmevikToAssessWorkers
            .Parameters.Append(.CreateParameter("blnAllowTalmevikToAssessWorkers:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AllowTalmevikToAssessWorkers))
            'lngFKAEPensionSchemeType
            .Parameters.Append(.CreateParameter("lngFKAEPensionSchemeType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKAEPensionSchemeType))
            'dtmThreeYearAnniversary
            .Parameters.Append(.CreateParameter("dtmThreeYearAnniversary:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ThreeYearAnniversary))
            'blnStagingAssesmentRun
            .Parameters.Append(.CreateParameter("blnStagingAssesmentRun:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.StagingAssesmentRun))
            'lngEmploymentAllowance
            .Parameters.Append(.CreateParameter("lngEmploymentAllowance:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EmploymentAllowance))
            'strCOTAXUTR
            If vobjCompany.COTAXUTR Is Nothing Then vobjCompany.COTAXUTR = ""
            ' COTAXUTR and SAUTR are sent as text of width 10 each.
            .Parameters.Append(.CreateParameter("strCOTAXUTR:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.COTAXUTR))
            'strSAUTR
            If vobjCompany.SAUTR Is Nothing Then vobjCompany.SAUTR = ""
            ' SAUTR is text of width 10, the partner of COTAXUTR. Being text, a 10-digit value
            ' keeps any leading zeros.
            .Parameters.Append(.CreateParameter("strSAUTR:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.SAUTR))
            'lngFKBankAccountHMRC
            .Parameters.Append(.CreateParameter("lngFKBankAccountHMRC:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKBankAccountHMRC))
            'blnUseBankForHMRCREpayments
            .Parameters.Append(.CreateParameter("blnUseBankForHMRCREpayments:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.UseBankForHMRCREpayments))
            'blnBankAccountDetailsSentToHMRC
            .Parameters.Append(.CreateParameter("blnBankAccountDetailsSentToHMRC:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BankAccountDetailsSentToHMRC))
            'dtmEmpAllowSubmissionDate
            .Parameters.Append(.CreateParameter("dtmEmpAllowSubmissionDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EmpAllowSubmissionDate))
            'blnMicroEmployerTempRelaxation
            .Parameters.Append(.CreateParameter("blnMicroEmployerTempRelaxation:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.MicroEmployerTempRelaxation))
            'blnPostponeAssessonStaging
            .Parameters.Append(.CreateParameter("blnPostponeAssessonStaging:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PostponeAssessonStaging))
            'blnPostponeNewEmployees
            .Parameters.Append(.CreateParameter("blnPostponeNewEmployees:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PostponeNewEmployees))
            'blnEnableEJPostponement
            .Parameters.Append(.CreateParameter("blnEnableEJPostponement:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EnableEJPostponement))
            'blnPRPalignedToTaxperiod
            .Parameters.Append(.CreateParameter("blnPRPalignedToTaxperiod:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PRPalignedToTaxperiod))
            'blnProRataAgreement
            .Parameters.Append(.CreateParameter("blnProRataAgreement:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ProRataAgreement))
            'dtmDelayAssessmentDate
            .Parameters.Append(.CreateParameter("dtmDelayAssessmentDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.DelayAssessmentDate))
            'lngWeeklyPostponementNewEmp
            .Parameters.Append(.CreateParameter("lngWeeklyPostponementNewEmp:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.WeeklyPostponementNewEmp))
            'lngTwoWeeklyPostponementNewEmp
            .Parameters.Append(.CreateParameter("lngTwoWeeklyPostponementNewEmp:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TwoWeeklyPostponementNewEmp))
            'lngFourWeeklyPostponementNewEmp
            .Parameters.Append(.CreateParameter("lngFourWeeklyPostponementNewEmp:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FourWeeklyPostponementNewEmp))
            'lngMonthlyPostponementNewEmp
            .Parameters.Append(.CreateParameter("lngMonthlyPostponementNewEmp:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.MonthlyPostponementNewEmp))
            'lngPostponeAllNewEmps
            .Parameters.Append(.CreateParameter("lngPostponeAllNewEmps:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PostponeAllNewEmps))
            'lngWeeklyPostponementEJ
            .Parameters.Append(.CreateParameter("lngWeeklyPostponementEJ:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.WeeklyPostponementEJ))
            'lngTwoWeeklyPostponementEJ
            .Parameters.Append(.CreateParameter("lngTwoWeeklyPostponementEJ:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TwoWeeklyPostponementEJ))
            'lngFourWeeklyPostponementEJ
            .Parameters.Append(.CreateParameter("lngFourWeeklyPostponementEJ:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FourWeeklyPostponementEJ))
            'lngMonthlyPostponementEJ
            .Parameters.Append(.CreateParameter("lngMonthlyPostponementEJ:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.MonthlyPostponementEJ))
            'lngPostponeAllEJs
            .Parameters.Append(.CreateParameter("lngPostponeAllEJs:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.PostponeAllEJs))
            'blnDefineOwnPostponementOnStaging
            .Parameters.Append(.CreateParameter("blnDefineOwnPostponementOnStaging:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.DefineOwnPostponementOnStaging))
            'blnWholeMonthPostponementOnNewEmp
            .Parameters.Append(.CreateParameter("blnWholeMonthPostponementOnNewEmp:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.WholeMonthPostponementOnNewEmp))
            'blnWholeMonthPostponementOnEJ
            .Parameters.Append(.CreateParameter("blnWholeMonthPostponementOnEJ:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.WholeMonthPostponementOnEJ))
            'lngEffectiveDateOption
            .Parameters.Append(.CreateParameter("lngEffectiveDateOption:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EffectiveDateOption))
            'lngEmailDeliveryMethodEnum
            .Parameters.Append(.CreateParameter("lngEmailDeliveryMethodEnum:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EmailDeliveryMethodEnum))
            'strEmailSmtpServer
            If vobjCompany.EmailSmtpServer Is Nothing Then vobjCompany.EmailSmtpServer = ""
            ' The SMTP server, login name, login password, sender name and sender address are each
            ' given 100 characters.
            .Parameters.Append(.CreateParameter("strEmailSmtpServer:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjCompany.EmailSmtpServer))
            'lngEmailSmtpPortNo
            .Parameters.Append(.CreateParameter("lngEmailSmtpPortNo:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EmailSmtpPortNo))
            'strEmailLoginName
            If vobjCompany.EmailLoginName Is Nothing Then vobjCompany.EmailLoginName = ""
            ' EmailLoginName allows 100 characters, the same as the SMTP server and sender fields.
            .Parameters.Append(.CreateParameter("strEmailLoginName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjCompany.EmailLoginName))
            'strEmailLoginPassword
            If vobjCompany.EmailLoginPassword Is Nothing Then vobjCompany.EmailLoginPassword = ""
            ' EmailLoginPassword allows 100 characters, wider than the 40 for EmailPassword
            ' earlier. The two are separate properties, and both are sent.
            .Parameters.Append(.CreateParameter("strEmailLoginPassword:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjCompany.EmailLoginPassword))
            'strEmailSenderName
            If vobjCompany.EmailSenderName Is Nothing Then vobjCompany.EmailSenderName = ""
            ' EmailSenderName is 100 wide. The double BFEmpAllowance follows, so the run of email
            ' text fields is broken here before EmailSenderAddress.
            .Parameters.Append(.CreateParameter("strEmailSenderName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjCompany.EmailSenderName))
            'dblBFEmpAllowance
            .Parameters.Append(.CreateParameter("dblBFEmpAllowance:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BFEmpAllowance))
            'lngEASetAndEPSSubmittedPeriod
            .Parameters.Append(.CreateParameter("lngEASetAndEPSSubmittedPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EASetAndEPSSubmittedPeriod))
            'blnEmailSmtpSSL
            .Parameters.Append(.CreateParameter("blnEmailSmtpSSL:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EmailSmtpSSL))
            'strEmailSenderAddress
            If vobjCompany.EmailSenderAddress Is Nothing Then vobjCompany.EmailSenderAddress = ""
            ' EmailSenderAddress is 100 wide, narrower than the 255 given to the company's
            ' EmailAddress. An address that fits one of these parameters may still be too long for
            ' the other.
            .Parameters.Append(.CreateParameter("strEmailSenderAddress:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjCompany.EmailSenderAddress))
            'dtmLastDateOfReportedInactivity
            .Parameters.Append(.CreateParameter("dtmLastDateOfReportedInactivity:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.LastDateOfReportedInactivity))
            'strEmailSubject
            If vobjCompany.EmailSubject Is Nothing Then vobjCompany.EmailSubject = ""
            ' The email subject uses the same long-text size as the message, so it is not held to
            ' a short width either.
            .Parameters.Append(.CreateParameter("strEmailSubject:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.EmailSubject))
            'strEmailMessage
            If vobjCompany.EmailMessage Is Nothing Then vobjCompany.EmailMessage = ""
            ' EmailMessage uses the long-text size, like EmailSubject on the previous parameter,
            ' so neither is capped at a short width.
            .Parameters.Append(.CreateParameter("strEmailMessage:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.EmailMessage))
            'lngWPKCompany
            .Parameters.Append(.CreateParameter("lngWPKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.WPKCompany))
            'lngenmPortalRowStatus
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmPortalRowStatus))
            'lngEABroughtForwardPeriod
            .Parameters.Append(.CreateParameter("lngEABroughtForwardPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EABroughtForwardPeriod))
            'blnAEActionPlanCreated
            .Parameters.Append(.CreateParameter("blnAEActionPlanCreated:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AEActionPlanCreated))
            'blnAECostAnalysisProduced
            .Parameters.Append(.CreateParameter("blnAECostAnalysisProduced:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AECostAnalysisProduced))
            'blnAEEmployerDataVerified
            .Parameters.Append(.CreateParameter("blnAEEmployerDataVerified:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AEEmployerDataVerified))
            'blnAEDeclarationOfComplianceSubmitted
            .Parameters.Append(.CreateParameter("blnAEDeclarationOfComplianceSubmitted:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AEDeclarationOfComplianceSubmitted))
            'blnTalmevikToSubmitAEComms
            .Parameters.Append(.CreateParameter("blnTalmevikToSubmitAEComms:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TalmevikToSubmitAEComms))
            'blnTalmevikToProduceAELetters
            .Parameters.Append(.CreateParameter("blnTalmevikToProduceAELetters:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.TalmevikToProduceAELetters))
            'strCompanyEmailSubject
            If vobjCompany.CompanyEmailSubject Is Nothing Then vobjCompany.CompanyEmailSubject = ""
            ' CompanyEmailSubject is a separate long-text parameter from EmailSubject. Both are
            ' sent, each from its own property.
            .Parameters.Append(.CreateParameter("strCompanyEmailSubject:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.CompanyEmailSubject))
            'strCompanyEmailMessage
            If vobjCompany.CompanyEmailMessage Is Nothing Then vobjCompany.CompanyEmailMessage = ""
            ' CompanyEmailMessage is the long-text partner of CompanyEmailSubject. It is followed
            ' by a Boolean and then a run of integer enums.
            .Parameters.Append(.CreateParameter("strCompanyEmailMessage:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.CompanyEmailMessage))
            'blnNestRetrieveCurrentSetupDetails
            .Parameters.Append(.CreateParameter("blnNestRetrieveCurrentSetupDetails:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.NestRetrieveCurrentSetupDetails))
            'lngenmMonthlyPayslipDateSetting
            .Parameters.Append(.CreateParameter("lngenmMonthlyPayslipDateSetting:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmMonthlyPayslipDateSetting))
            'lngDayOfMonth
            .Parameters.Append(.CreateParameter("lngDayOfMonth:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.DayOfMonth))
            'lngenmWeekInMonth
            .Parameters.Append(.CreateParameter("lngenmWeekInMonth:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmWeekInMonth))
            'lngenmDayOfWeek
            .Parameters.Append(.CreateParameter("lngenmDayOfWeek:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmDayOfWeek))
            'strAutoEnrolmentNotes
            If vobjCompany.AutoEnrolmentNotes Is Nothing Then vobjCompany.AutoEnrolmentNotes = ""
            ' AutoEnrolmentNotes is long text. The date NextThreeYearAnniversary follows it, so a
            ' misplaced line here would put text where a date is expected.
            .Parameters.Append(.CreateParameter("strAutoEnrolmentNotes:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.AutoEnrolmentNotes))
            'dtmNextThreeYearAnniversary
            .Parameters.Append(.CreateParameter("dtmNextThreeYearAnniversary:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.NextThreeYearAnniversary))
            'lngFKLUInvoiceFrequency
            .Parameters.Append(.CreateParameter("lngFKLUInvoiceFrequency:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKLUInvoiceFrequency))
            'lngenmInvoiceMethod
            .Parameters.Append(.CreateParameter("lngenmInvoiceMethod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmInvoiceMethod))
            'lngInvoiceDueDays
            .Parameters.Append(.CreateParameter("lngInvoiceDueDays:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.InvoiceDueDays))
            'lngenmAutoChaseLevel
            .Parameters.Append(.CreateParameter("lngenmAutoChaseLevel:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmAutoChaseLevel))
            'blnVATApplicable
            .Parameters.Append(.CreateParameter("blnVATApplicable:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.VATApplicable))
            'blnEnableInvoicing
            .Parameters.Append(.CreateParameter("blnEnableInvoicing:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.EnableInvoicing))
            'strInvoicePrefix
            If vobjCompany.InvoicePrefix Is Nothing Then vobjCompany.InvoicePrefix = ""
            ' InvoicePrefix allows 50 characters. It is sent on its own; this routine does not
            ' join it to the number seed or the suffix.
            .Parameters.Append(.CreateParameter("strInvoicePrefix:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.InvoicePrefix))
            'strInvoiceSuffix
            If vobjCompany.InvoiceSuffix Is Nothing Then vobjCompany.InvoiceSuffix = ""
            ' InvoiceSuffix is 50 wide, like the prefix. The integer InvoiceNumberSeed follows,
            ' still as a separate value.
            .Parameters.Append(.CreateParameter("strInvoiceSuffix:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCompany.InvoiceSuffix))
            'lngInvoiceNumberSeed
            .Parameters.Append(.CreateParameter("lngInvoiceNumberSeed:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.InvoiceNumberSeed))
            'lngenmPayPeriodPRPType
            .Parameters.Append(.CreateParameter("lngenmPayPeriodPRPType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmPayPeriodPRPType))
            'strAutoEnrolmentLetter
            If vobjCompany.AutoEnrolmentLetter Is Nothing Then vobjCompany.AutoEnrolmentLetter = ""
            ' AutoEnrolmentLetter starts a run of four long-text letter fields, each sent with the
            ' same long-text size.
            .Parameters.Append(.CreateParameter("strAutoEnrolmentLetter:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.AutoEnrolmentLetter))
            'strAutoEnrolmentInsert
            If vobjCompany.AutoEnrolmentInsert Is Nothing Then vobjCompany.AutoEnrolmentInsert = ""
            ' AutoEnrolmentInsert is the second of the four letter texts and is defaulted the same
            ' way, so an unset insert reaches the procedure as an empty string.
            .Parameters.Append(.CreateParameter("strAutoEnrolmentInsert:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.AutoEnrolmentInsert))
            'strNonEnrolmentLetter
            If vobjCompany.NonEnrolmentLetter Is Nothing Then vobjCompany.NonEnrolmentLetter = ""
            ' NonEnrolmentLetter is the third long-text letter, kept in its fixed place between
            ' the insert and the postponement letter.
            .Parameters.Append(.CreateParameter("strNonEnrolmentLetter:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.NonEnrolmentLetter))
            'strPostponementLetter
            If vobjCompany.PostponementLetter Is Nothing Then vobjCompany.PostponementLetter = ""
            ' PostponementLetter is the last letter text. Two date parameters follow it directly.
            .Parameters.Append(.CreateParameter("strPostponementLetter:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjCompany.PostponementLetter))
            'dtmLastSyncedWithPensionProvider
            .Parameters.Append(.CreateParameter("dtmLastSyncedWithPensionProvider:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.LastSyncedWithPensionProvider))
            'dtmReEnrolmentDate
            .Parameters.Append(.CreateParameter("dtmReEnrolmentDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ReEnrolmentDate))
            'strCompaniesHouseNumber
            If vobjCompany.CompaniesHouseNumber Is Nothing Then vobjCompany.CompaniesHouseNumber = ""
            ' CompaniesHouseNumber and PensionsRegulatorLetterCode are each 10 characters wide.
            .Parameters.Append(.CreateParameter("strCompaniesHouseNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.CompaniesHouseNumber))
            'strPensionsRegulatorLetterCode
            If vobjCompany.PensionsRegulatorLetterCode Is Nothing Then vobjCompany.PensionsRegulatorLetterCode = ""
            ' PensionsRegulatorLetterCode is text of width 10. It is followed by two Booleans, so
            ' the text-to-Boolean boundary falls here.
            .Parameters.Append(.CreateParameter("strPensionsRegulatorLetterCode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjCompany.PensionsRegulatorLetterCode))
            'blnCompanyAutoEnrolmentSettingsSelected
            .Parameters.Append(.CreateParameter("blnCompanyAutoEnrolmentSettingsSelected:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.CompanyAutoEnrolmentSettingsSelected))
            'blnQualifyingEarningsConfigured
            .Parameters.Append(.CreateParameter("blnQualifyingEarningsConfigured:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.QualifyingEarningsConfigured))
            'lngenmNetToGrossPensionOperation
            .Parameters.Append(.CreateParameter("lngenmNetToGrossPensionOperation:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmNetToGrossPensionOperation))
            'strAccountingReference
            If vobjCompany.AccountingReference Is Nothing Then vobjCompany.AccountingReference = ""
            ' AccountingReference allows 100 characters.
            .Parameters.Append(.CreateParameter("strAccountingReference:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjCompany.AccountingReference))
            'lngenmBillingModel
            .Parameters.Append(.CreateParameter("lngenmBillingModel:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmBillingModel))
            'lngWFKPortalRegistration
            .Parameters.Append(.CreateParameter("lngWFKPortalRegistration:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.WFKPortalRegistration))
            'lngenmApprenticeLevyClaimStatus
            .Parameters.Append(.CreateParameter("lngenmApprenticeLevyClaimStatus:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmApprenticeLevyClaimStatus))
            'dblApprenticeLevyAllowance
            .Parameters.Append(.CreateParameter("dblApprenticeLevyAllowance:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ApprenticeLevyAllowance))
            'dblBFApprenticeLevyPaid
            .Parameters.Append(.CreateParameter("dblBFApprenticeLevyPaid:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BFApprenticeLevyPaid))
            'lngApprenticeLevyBFPeriod
            .Parameters.Append(.CreateParameter("lngApprenticeLevyBFPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ApprenticeLevyBFPeriod))
            'blnAERedeclarationOfComplianceSubmitted
            .Parameters.Append(.CreateParameter("blnAERedeclarationOfComplianceSubmitted:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.AERedeclarationOfComplianceSubmitted))
            'dblInvoiceDiscountAmount
            .Parameters.Append(.CreateParameter("dblInvoiceDiscountAmount:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.InvoiceDiscountAmount))
            'blnBasicPlusHolidayInUmbrellaEarnings
            .Parameters.Append(.CreateParameter("blnBasicPlusHolidayInUmbrellaEarnings:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.BasicPlusHolidayInUmbrellaEarnings))
            'dblApprenticeLevyOverride
            .Parameters.Append(.CreateParameter("dblApprenticeLevyOverride:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ApprenticeLevyOverride))
            'dblApprenticeLevyAllowanceOverride
            .Parameters.Append(.CreateParameter("dblApprenticeLevyAllowanceOverride:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjCompany.ApprenticeLevyAllowanceOverride))
            'lngenmInvoiceDateOption
            .Parameters.Append(.CreateParameter("lngenmInvoiceDateOption:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmInvoiceDateOption))
            'strBACSReference
            If vobjCompany.BACSReference Is Nothing Then vobjCompany.BACSReference = ""
            ' BACSReference allows 30 characters.
            .Parameters.Append(.CreateParameter("strBACSReference:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 30, vobjCompany.BACSReference))
            'lngenmPortalSynchronisation
            .Parameters.Append(.CreateParameter("lngenmPortalSynchronisation:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmPortalSynchronisation))
            'lngFKCompanyPreviousYear
            .Parameters.Append(.CreateParameter("lngFKCompanyPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.FKCompanyPreviousYear))
            'lngenmEmployeePortalAccess
            .Parameters.Append(.CreateParameter("lngenmEmployeePortalAccess:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmEmployeePortalAccess))
            'lngenmEmployeePayslipReleaseTiming
            .Parameters.Append(.CreateParameter("lngenmEmployeePayslipReleaseTiming:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmEmployeePayslipReleaseTiming))
            'lngenmEmployeeP60ReleaseTiming
            .Parameters.Append(.CreateParameter("lngenmEmployeeP60ReleaseTiming:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmEmployeeP60ReleaseTiming))
            'lngenmEmployeeP45ReleaseTiming
            .Parameters.Append(.CreateParameter("lngenmEmployeeP45ReleaseTiming:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmEmployeeP45ReleaseTiming))
            'lngenmPayslipType
            .Parameters.Append(.CreateParameter("lngenmPayslipType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmPayslipType))
            'lngenmCompanyPortalAccess
            .Parameters.Append(.CreateParameter("lngenmCompanyPortalAccess:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmCompanyPortalAccess))
            'lngenmAllowCompanyToSetRemittancePaid
            .Parameters.Append(.CreateParameter("lngenmAllowCompanyToSetRemittancePaid:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmAllowCompanyToSetRemittancePaid))
            'blnUsePayrollGroupsForReportDistribution
            .Parameters.Append(.CreateParameter("blnUsePayrollGroupsForReportDistribution:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjCompany.UsePayrollGroupsForReportDistribution))

            'strID
            If vobjCompany.PKCompany < 1 And (vobjCompany.ID Is Nothing Or vobjCompany.ID = "") Then vobjCompany.ID = Guid.NewGuid.ToString()
            ' A new identifier is made only when both conditions hold: PKCompany is below 1, and
            ' ID is Nothing or empty. For example, PKCompany 0 with ID "" gets a new GUID.
            ' PKCompany 42 keeps whatever ID it has, even an empty one. A new company that already
            ' carries an ID also keeps it. The GUID is written onto vobjCompany, so saving the
            ' same object again while PKCompany is still below 1 sends the same ID rather than
            ' another new one. Guid.ToString() with no format gives 32 hex digits and 4 hyphens,
            ' which is 36 characters, exactly the declared size. In VB, comparing a string with =
            ' treats Nothing as equal to "", so the second test alone already covers Nothing.
            .Parameters.Append(.CreateParameter("strID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 36, vobjCompany.ID))
            'lngenmTriAnnualReEnrolmentType
            .Parameters.Append(.CreateParameter("lngenmTriAnnualReEnrolmentType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjCompany.enmTriAnnualReEnrolmentType))

        End With
        ' Reached only when every Append has succeeded.
        AppendCompanyQueryParams = True
        ' Keeps the success path from falling into the error handler.
        Exit Function
' Every runtime error raised after the On Error statement jumps to this label. Execution does not
' resume at the failing Append: it only passes through the handler below, which always raises
' again.
ErrLabel:
        ' VB.Err is the Microsoft.VisualBasic Err object reached through the VB import alias. It
        ' still holds the number, source and description of the error that caused the jump.
        With VB.Err
            ' Only an error whose Source is still this assembly's name is retagged with this
            ' routine's name. That is what Err.Source holds for an error raised in this assembly
            ' without a source of its own. An error already tagged by a deeper routine, or one
            ' coming from another component such as ADO, keeps its Source. The name shown
            ' therefore points at the first routine that tagged the error.
            If .Source = My.Application.Info.AssemblyName Then
                '1st in chain
                .Source = "clsQTACBL.AppendCompanyQueryParams"
            End If
            ' Raises the same number and description again, so the caller sees the original error
            ' with a Source added. Because the handler always raises, the function never returns
            ' False, and a caller testing the result only ever sees True.
            .Raise(.Number, .Source, .Description)
        End With
    End Function
End Class
