Option Strict Off
Option Explicit On

''' <summary>
''' The program's own enumerations, with the members its forms and modules use. Where a value is
''' stored or compared with a stored number, the member keeps that number (noted on the enum).
''' </summary>
Module modEnums

    Private Const mstr_MODULE_NAME As String = "modEnums"

    ''' <summary>
    ''' Variant.lngVariantType: 0 is the standard product, 1 DD, 2 Galralia and 3 Pastel, as the
    ''' registration screen and the trial messages compare them.
    ''' </summary>
    Public Enum qgVariant
        qgTALMEVIK = 0
        qgDD = 1
        qgGALRALIA = 2
        qgPASTEL = 3
    End Enum

    Public Enum QFeatureSetEnum
        qfsStandard = 0
        qfsMicrobiz = 1
    End Enum

    ''' <summary>
    ''' Payroll.ini ReportOPHZ1: the value read is the number of the member.
    ''' </summary>
    Public Enum qgOPHZ1
        qgCET = 0
    End Enum

    ''' <summary>
    ''' Payroll.ini ReportP45: the value read is the number of the member.
    ''' </summary>
    Public Enum qgReportAlignment
        qgReportAlignmentNone = 0
    End Enum

    Public Enum qgFieldSelectEnum
        qgAllFields = 0
        qgLongDescriptionFields = 1
    End Enum

    Public Enum qgModificationModeEnum
        qgModificationModeInsert = 0
        qgModificationModeUpdate = 1
    End Enum

    Public Enum qgModificationActionEnum
        qgModificationActionSave = 0
        qgModificationActionSaveNew = qgModificationActionSave
        qgModificationActionClose = 2
        qgModificationActionCloseForm = qgModificationActionClose
        qgModificationActionUndo = 4
        qgModificationActionAddNew = 5
        qgModificationActionDelete = 6
        qgModificationActionUndelete = 7
        qgModificationActionArchiveEmployee = 8
        qgModificationActionArchiveTaxCode = 9
        qgModActSave = qgModificationActionSave
        qgModActClose = qgModificationActionClose
        qgModActCancel = qgModificationActionUndo
        qgModActAdd = qgModificationActionAddNew
        qgModActDelete = qgModificationActionDelete
    End Enum

    ''' <summary>
    ''' The stored pay frequency codes, as GalneRen.Payroll.Enums.PayFrequency numbers them
    ''' (Monthly 1, Weekly 2 ...); the other names are the same codes.
    ''' </summary>
    Public Enum qgPayFrequencyEnum
        qgPayFrequencyNone = 0
        qgPayFrequencyMonthly = 1
        qgPayFrequencyWeekly = 2
        qgPayFrequency2Weekly = 3
        qgPayFrequency4Weekly = 4
        qgPayFrequencyQuarterly = 5
        qgPayFrequencyHalfYearly = 6
        qgPayFrequencyAnnually = 7
        qgPayFrequencyDaily = 8
        qgPayFrequencyWeekly5 = 9
        qgPayFreqRTIUnpaidPayment = 10
        qgPayFrequencyAnnual = qgPayFrequencyAnnually
        qgPayFrequency6Monthly = qgPayFrequencyHalfYearly
        qgPayFrequencyFortnightly = qgPayFrequency2Weekly
        qgPayFrequencyTwoWeekly = qgPayFrequency2Weekly
        qgPayFrequencyFourWeekly = qgPayFrequency4Weekly
        qgPayFreqWeek = qgPayFrequencyWeekly
        qgPayFreqTwoWeek = qgPayFrequency2Weekly
        qgPayFreqFourWeek = qgPayFrequency4Weekly
        qgPayFreqMonth = qgPayFrequencyMonthly
        qgPayFreqQuarter = qgPayFrequencyQuarterly
        qgPayFreqHalfYear = qgPayFrequencyHalfYearly
        pfWeekly = qgPayFrequencyWeekly
        pfTwoWeekly = qgPayFrequency2Weekly
        pfFourWeekly = qgPayFrequency4Weekly
    End Enum

    ' The same stored codes, as ValidateWeeklyTaxPeriod is handed gobjGlobalData.PayFrequency.
    Public Enum qgPayFrequency
        qgWeekly = qgPayFrequencyEnum.qgPayFrequencyWeekly
        qgTwoWeekly = qgPayFrequencyEnum.qgPayFrequency2Weekly
        qgFourWeekly = qgPayFrequencyEnum.qgPayFrequency4Weekly
        qgMonthly = qgPayFrequencyEnum.qgPayFrequencyMonthly
    End Enum

    ' The same stored codes, as frmMain compares them with gobjGlobalData.PayFrequency.
    Public Enum PayFrequency
        pyfWeekly = qgPayFrequencyEnum.qgPayFrequencyWeekly
        pyfTwoWeekly = qgPayFrequencyEnum.qgPayFrequency2Weekly
        pyfFourWeekly = qgPayFrequencyEnum.qgPayFrequency4Weekly
        pyfMonthly = qgPayFrequencyEnum.qgPayFrequencyMonthly
    End Enum

    Public Enum qgControlTypeEnum
        qgControlTypedisplay = 1
        qgControlTypeEdit = 2
        CONTROL_TYPE_DISPLAY = qgControlTypedisplay
        CONTROL_TYPE_EDIT = qgControlTypeEdit
    End Enum

    Public Enum qgCalculationModeEnum
        qgCalculationModeLoad = 0
        qgCalculationModeOpenAndPay = 1
        qgCalculationModeClose = 2
    End Enum

    Public Enum qgCalculationTypeEnum
        qgCalculationTypeGrossToNet = 0
        qgCalculationTypeNetToGross = 1
    End Enum

    Public Enum qgCalculationType
        qgCalculationTypeGrossToNet = 0
        qgCalculationTypeEnhanced = 1
        qgCalculationTypeHybridCalculations = 2
    End Enum

    Public Enum qgCalculationMethod
        qgCalculationMethodExact = 0
        qgCalculationMethodTable = 1
    End Enum

    Public Enum qgAEOType
        qgAEOTypeCCAEOPreApr1992 = 1
        qgAEOTypeCCAEOPostApr1992 = 2
        qgAEOTypeCTAEOPreOct1998 = 3
        qgAEOTypeCTAEOPostOct1998 = 4
        qgAEOTypeCTAEOPostApr2007 = 5
        qgAEOTypeDEAPercentage = 6
        qgAEOTypeDEAHigherPercentage = 7
        qgAEOTypeScottishArrestment = 8
    End Enum

    Public Enum qgAECategory
        qgAECategoryNone = 0
    End Enum

    Public Enum qgPayStatus
        qgPayStatusNew = 0
        qgPayStatusPending = 1
        qgPayStatusCalculated = 2
        qgPayStatusPaid = 3
        qgPayStatusOpenandPaid = 4
        qgPayStatusClosed = 5
        qgPayStatusHold = 6
        qgpsCheck = 7
        qgPayStatus_Paid = qgPayStatusPaid
    End Enum

    Public Enum qgPayStatusEnum
        qgPayStatusPAY = 0
        qgPayStatusLeft = 1
        qgPayStatusCOTE = 2
        qgPayStatusCoTR = 3
    End Enum

    Public Enum qgPayActionEnum
        qgPayActionNone = 0
        qgPayActionPay = 1
        qgPayActionClose = 2
    End Enum

    Public Enum qgProcedureTypeEnum
        qgProcedureTypeStoredProcedure = 0
        qgProcedureTypeQuery = 1
    End Enum

    Public Enum qgPostponementType
        qgStaging = 0
        qgNewEmployee = 1
        qgEligibleJobHolder = 2
    End Enum

    Public Enum qgOptInStatus
        qgNotOptedIn = 0
        qgOptInPrevPeriod = 1
    End Enum

    Public Enum qgCompanyTabNumberEnum
        qgTabGeneral = 0
        qgTabTaxNI = 1
        qgTabCalendar = 2
        qgTabFBI = 3
    End Enum

    Public Enum qgNICRefundFormActionEnum
        qgNICRefundFormActionShow = 0
        qgNICRefundFormActionRecalc = 1
    End Enum

    Public Enum qgNICodeAgeCheckOperation
        qgEmployee = 0
        qgExcel = 1
        qgOpenAndPay = 2
        qgPayRun = 3
        qgPayAll = 4
        qgMember65 = 5
    End Enum

    Public Enum qgGlobalRTIOptions
        FPS = 0
        EPS = 1
    End Enum

    Public Enum QReports
        qrptEventLogAnomalies = 0
    End Enum

    Public Enum qgReportCategoryEnum
        qgReportCategoryEmployee = 0
        qgReportCategoryCompany = 1
        qgReportCategoryPension = 2
        qgReportCategoryCustom = 3
        qgReportCategoryUserDefined = 4
    End Enum

    Public Enum qgReportRecipientEnum
        qgReportRecipientPrinter = 0
        qgReportRecipientEmail = 1
        qgReportRecipientExport = 2
        qgReportRecipientPortal = 3
        qgReportRecipientCompany = 4
        qgReportRecipientEmployee = 5
        qgReportRecipientCompanyAndEmployee = 6
    End Enum

    Public Enum qgRTISubmissionTypeEnum
        EmployerPaySummeryWithBithDate = 0
        EndOfYearResubmission = 1
        FullPaymentSubmission = 2
    End Enum

    Public Enum qgMainMenuItem
        qgMainMenuItemNone = 0
    End Enum

    Public Enum qgSetupMainMenuItem
        qgSetupMainMenuItemNone = 0
    End Enum

    Public Enum qgUtilityMainMenuItem
        qgUtilityMainMenuItemNone = 0
    End Enum

    Public Enum qgParamChangeType
        qgParamChangeTypeNone = 0
    End Enum

    Public Enum qgCosting
        qgCostingNone = 0
    End Enum

    ''' <summary>
    ''' The kinds of value ConvertEnumToString turns into the words of the HMRC XML files.
    ''' </summary>
    Public Enum gtsEnumType
        ts = 0
        [function] = 1
        outputformat = 2
        truefalse = 3
        workhome = 4
        authentication = 5
        hashmethod = 6
        yesno = 7
        weekmonth = 8
        EnrolStatus = 9
    End Enum

    Public Enum tstype
        request = 0
        acknowledgement = 1
        qgerror = 2
        poll = 3
        response = 4
    End Enum

    Public Enum tffunctions
        add = 0
        delete = 1
        list = 2
        read = 3
        submit = 4
    End Enum

    Public Enum gtsOutputFormat
        gooHTML = 0
        gooText = 1
        gooXML = 2
    End Enum

    Public Enum gtsTrueFalse
        NoFalse = 0
        YesTrue = 1
    End Enum

    Public Enum gtsWorkHome
        Work = 0
        Home = 1
    End Enum

    Public Enum gtsAuthentication
        Intermediary = 0
        principal = 1
        witness = 2
    End Enum

    Public Enum gtsHashMethod
        Clear = 0
        MD5 = 1
        W3Csigned = 2
    End Enum

    Public Enum gtsYesNo
        arenot = 0
        are = 1
    End Enum

    Public Enum gtsWeekMonth
        Week = 0
        Month = 1
    End Enum

    Public Enum qgNatwestPaymentType
        qgNatwestStandard = 0
        qgNatwestUrgent = 1
        qgNatwestBulk = 2
    End Enum

    Public Enum qgPadDirectionEnum
        qgPadDirectionleft = 0
        qgPadDirectionRight = 1
    End Enum

    ' Variant types (Variant.lngVariantType: 0 standard, 1 DD, 2 Galralia, 3 Pastel)
    Public Enum enumVariantType
        iEmployeesOnlyVariant = 0
        iBureauOnly = 1
        iGalraliaPayoll = 2
        iPastelPayroll = 3
        VARIANT_CORE = 0
        VARIANT_CONTRACTOR = 1
        VARIANT_EXPERT = 2
        VARIANT_CONTRACTOR_LITE = 3
    End Enum

    Public Enum enmVariantType
        enmVTAccess = 0
        enmVTDD = 1
        enmVTMamut = 2
        enmVTPastel = 3
        Production = 0
        Evaluation = 1
        Training = 2
    End Enum

    Public Enum enmVariantTypes
        VariantV1 = 0
        VariantV1Ext = 1
        VariantV2 = 2
        VariantV3 = 3
    End Enum

    ' Employee.lngLastPayStatus
    Public Enum TORTETECLastPayStatus
        qgAllLastPayTypes = 0
        qgEndOfYear = 1
        qgFinalAndEndOfYear = 2
    End Enum

    Public Enum enmLastPayStatus
        qgReFlagged = 3
    End Enum

    Public Enum qrLastPayStatus
        qrLPSIncluded = 0
        qrLPSExcluded = 4
    End Enum

    Public Enum PayStatusInt
        PayStatusCurrentlyPaid = 5
        PayStatusPreviouslyPaid = 6
        PayStatusPreviousYearPaid = 7
    End Enum

    Public Enum EMPLOYEE_STATUS
        SMP = 8
        SPP = 9
        Suspended = 10
        Unpaid = 11
    End Enum

    Public Enum enuPayPayrollStatus
        enuLeaver = 12
        enuNewStarter = 13
    End Enum

    Public Enum qgSalaryStatusEnum
        qgSalaryStatusLeaver = 12
        qgSalaryStatusNodownload = 14
        qgSalaryStatusOpeningLeaverWithEarnings = 15
    End Enum

    Public Enum qgEmployeeStatusEnum
        qgEmployeeStatusNew = 13
        qgEmployeeStatusSubmitted = 16
        qgEmployeeStatusTermination = 17
    End Enum

    ' Pay.lngPayStatus (the numbers of GalneRen.Payroll.Enums.PayStatus)
    Public Enum enumPayStatus
        Opened = 1
        OpenAndPaid = 2
        Closed = 3
        Superceded = 4
        Save_EEChanged = 5
        Save_EEPayFreqChanged = 6
        Save_EEPayParmChanged = 7
    End Enum

    Public Enum enmPayStatus
        Deferred = 10
    End Enum

    ' Portal row status of employees, companies and their parts
    Public Enum enmPortalRowStatus
        Unaffected = 0
        TOCHECK = 1
        CHANGED = 2
        Updated = 3
    End Enum

    Public Enum enmRowStatus
        qgRowStatusNone = 0
        qgUnchanged = 0
        qgRowStatusUpdated = 2
        qgUpdated = 2
    End Enum

    Public Enum qgPortalRowStatus
        qgPortalRowStatusNull = 0
        qgPortalRowStatusDownloaded = 1
        qgPortalRowStatusChanged = 2
        qgPortalRowStatusSubmitUpdate = 3
        qgPortalRowStatusExistsOnPortalOnly = 4
        qgPortalRowStatusCalculate = 5
    End Enum

    Public Enum qgPortalRowStatusEnum
        rsProcessed = 1
        rsAlteredInPortal = 2
    End Enum

    Public Enum EnumPortalRowStatus
        RowCloned = 1
        RowUpdated = 2
    End Enum

    Public Enum EmployeePortalRowStatus
        LinkedToEmployee = 1
        ModifiedByPayroll = 2
    End Enum

    Public Enum DBPortalStatus
        PortalInsertRowStatus = 0
        PortalUpdateRowStatus = 2
    End Enum

    Public Enum enmPortalSynchronisation
        SelfService = 1
    End Enum

    ' Pay frequencies (stored codes of GalneRen.Payroll.Enums.PayFrequency: Monthly 1, Weekly 2, 2-weekly 3, 4-weekly 4, Quarterly 5, Half-yearly 6, Annually 7)
    Public Enum FrequencyEnum
        frqMonthly = 1
        frqWeekly = 2
        frqFortnightly = 3
        frqFourWeekly = 4
        frqQuarterly = 5
        frqBiannually = 6
        frqAnnually = 7
    End Enum

    Public Enum enmPayFrequencies
        MONTHLY = 1
        WEEKLY = 2
        FORTNIGHTLY = 3
        FOURWEEKLY = 4
        QUARTERLY = 5
        BIANNUALLY = 6
        ANNUALLY = 7
    End Enum

    Public Enum PayFreqType
        enmMonthly = 1
        enmWeekly = 2
        enmTwoWeekly = 3
        enmSemiMonthly = 4
        enmQuarterly = 5
        enmHalfYearly = 6
        enmAnnual = 7
    End Enum

    Public Enum TORTETECPayFrequency
        qgMonthly = 1
        qgWeekly = 2
        qgFourWeekly = 4
        qgAnnual = 7
    End Enum

    Public Enum LookupDataID
        gLUICOPayFrequencyMonthly = 1
        gLUICOPayFrequencyFourWeekly = 4
    End Enum

    Public Enum CollationType
        enmCollTypeWeekly = 2
        enmCollTypeTwoWeekly = 3
        enmCollTypeFourWeekly = 4
    End Enum

    ' Auto enrolment
    Public Enum qgAutoEnrolment
        qgAutoEnrolmentAutoEnrolCalled = 0
        qgAutoEnrolmentActivityCategory1 = 1
        qgAutoEnrolmentActivityCategory2 = 2
        qgAutoEnrolmentActivityCategory5 = 3
        qgAutoEnrolmentActivityBecomeEligibleJobholder = 4
        qgAutoEnrolmentActivityEligibleJobholderOrEntryIntoAEEligible = 5
        qgAutoEnrolmentActivityOptIn = 6
        qgAutoEnrolmentActivityReenrolled = 7
        qgAutoEnrolmentActivityEAReenrolled = 8
        qgAutoEnrolmentActivityCeased = 9
        qgAutoEnrolmentActivityDeactivate = 10
        qgAutoEnrolmentActivityWorkerWithdrawn = 11
        qgAutoEnrolmentActivityLeaveNAP = 12
    End Enum

    Public Enum enmActivities
        ActivityCeasedBeforeAssessment = 1
        ActivityCessationOfContributionsDueToTakingOutExistingPensionScheme = 2
        ActivityDeclarationIssued = 3
        ActivityDuePositiveDeclaration = 4
        ActivityEmployeePostponementCeased = 5
        ActivityEmployeeProvisionallyEntitlement = 6
        ActivityEmployeeRankEligibleBeforeAssessment = 7
        ActivityEmployeeRankKnowChangeToEligibleDuringCYCI = 8
        ActivityOptOutAfterEnrolment = 9
        ActivityOutsideProvisionalPeriodJoinedScheme = 10
        ActivityOverridden = 11
    End Enum

    Public Enum enmActivityLetterStatus
        LetterNoNeed = 0
    End Enum

    Public Enum enmActivitySubmissionStatus
        NonReportable = 0
    End Enum

    Public Enum enmContributionSubmissionStatus
        NotApplicable = 0
        NotSubmitted = 1
    End Enum

    Public Enum enmAECategory
        Eligible = 3
    End Enum

    Public Enum AutoEnrolType
        STILLELIGIBLE = 0
        PRP = 1
        STAGINGDATECHANGED = 2
        POSTPONEMENTRECALCULATED = 3
    End Enum

    Public Enum AutoEnrolmentTypeEnum
        AETypeCancelled = 0
    End Enum

    Public Enum enumEvents
        qgEnrolment = 0
        qgOptOut = 1
    End Enum

    Public Enum qgPostponementState
        qgUnset = 0
    End Enum

    Public Enum enmCalculationType
        qgComplete = 0
        qgQualifyingEarningsIncluded = 1
    End Enum

    Public Enum qgPensionSchemeConstruction
        qgAutomatic = 0
    End Enum

    Public Enum qgN2GPensionOperationEnum
        qgNet2GrossPensionOperationNetEE = 0
    End Enum

    ' Calculation and pay
    Public Enum enumCalculationTypes
        Gross2Net = 0
        Net2Gross = 1
        P45Check = 2
        Wheeler = 3
    End Enum

    Public Enum qgEnmCalculationType
        Contractor = 1
    End Enum

    Public Enum qgEmployeeCalculationType
        Normal = 0
    End Enum

    Public Enum enumModeToCalc
        CyneTecModeED = 1
    End Enum

    Public Enum BasicPayAdjustmentOptions
        NotAdjusted = 0
        NoBasicPayDeduct = 1
        FullBasicPay = 2
    End Enum

    Public Enum qgBasicPayAdjustmentEnum
        qgBasicPayAdjustmentNothing = 0
        qgBasicPayAdjustmentCurrentMonth = 1
        qgBasicPayAdjustmentPreviousMonth = 2
    End Enum

    ' Batch input types beyond the import's extra input codes (0 to &H17), so that no HOURS,
    ' HOLHOURS or HOL HOURS line is taken for one of them.
    Public Enum PayInputTypeAllocation
        PAYMENT_DATE = &H18
        EXTRA_PAYMENT = &H19
        COMBINED_PAYMENT = &H1A
    End Enum

    Public Enum BenefitInKindTypes
        Car = 6
    End Enum

    Public Enum qgEmploymentAllowance
        EANotSet = 0
    End Enum

    ' Default company template
    Public Enum enumDefaultCompanyHMRCPayment
        NotSet = 0
        MonthlyPayment = 1
        QuarterlyPayment = 2
        AnnualPayment = 3
    End Enum

    Public Enum enumkDefaultCompanyBasicPayAdjustment
        Standard = 0
        PayAsEntered = 1
        Nopay = 2
    End Enum

    Public Enum enumkDefaultCompanyEffectiveDateOption
        StartDate = 0
        StarOfPayPeriod = 1
        DayBefore = 2
    End Enum

    Public Enum enumkDefaultCompanyMonthlyPayslipDateSetting
        LastDayOfTheMonth = 0
        DayOfMonth = 1
        LastWorkingDayOfTheMonth = 2
    End Enum

    Public Enum enumkDefaultCompanyTriAnnualReEnrolmentType
        Postponement = 1
    End Enum

    Public Enum enumConsConSelection
        qgClientInstruction = 1
    End Enum

    ' Employee details
    Public Enum enumMaritalStatuses
        [Single] = 0
        Married = 1
        Widowed = 2
        Divorced = 3
    End Enum

    Public Enum qgMaritalStatusEnum
        qgMaritalStatusSingle = 0
        qgMaritalStatusMarried = 1
        qgMaritalStatusWidowed = 2
        qgMaritalStatusDivorced = 3
    End Enum

    Public Enum qgGenderEnum
        qgGenderMale = 0
        qgGenderFemale = 1
    End Enum

    Public Enum enumDaysOfWeek
        Sunday = 1
        Monday = 2
        Tuesday = 3
        Wednesday = 4
        Thursday = 5
        Friday = 6
        Saturday = 7
    End Enum

    Public Enum EmployeeSelectionTypeEnum
        All = 0
        PAYEEmployees = 1
        CISEmployees = 2
    End Enum

    ' Screens
    Public Enum qgEmployeeTabNumberEnum
        qgTabSearch = 0
    End Enum

    Public Enum qgEnableControlsEnum
        qgFalse = 0
        qgTrue = 1
    End Enum

    ' The Enabled value of a control (a Boolean, as the Option Strict On screens assign it).
    Public NotInheritable Class qgEnabled
        Public Const qgDisabled As Boolean = False
    End Class

    Public Enum qgImportExportOption
        qgCompanyExport = 0
        qgEmployeeYTDExport = 1
        qgCompanyUpdateImport = 2
    End Enum

    Public Enum qgPayslipActionEnum
        qgPayslipActionFileByInternet = 1
        qgPayslipActionPrintAndFileByInternet = 2
    End Enum

    Public Enum qgFeatureTypeAvailabilityEnum
        qgFeatureTypeBureau = 1
        qgFeatureTypeConsultancy = 2
        qgFeatureTypeCombined = 3
    End Enum

    Public Enum enumFeatureSet
        Standard_Configuration = 0
        Expert_Configuration = 1
    End Enum

    Public Enum qgLateSubmissionReason
        qgLateSub_NA = 0
        qgLateSub_MECB = 1
        qgLateSub_ImpracticalToSubmitOnTime = 2
    End Enum

    Public Enum qgPaymentType
        qgStandard = 0
        qgSameDay = 1
    End Enum

    Public Enum enBACSPaymentType
        enBP_Standard = 0
        enBP_Urgent = 1
        enBP_Bulk = 2
        enBP_FasterPayments = 3
        enBP_CompanyOnline = 4
        enBP_Business2Business = 5
    End Enum

    Public Enum enmAutomatedReportsExportFolderStructure
        [Default] = 0
        CompanyNamePayFrequencyPayPeriodMRUReport = 2
    End Enum


    ' tblEmployee.lngProRataCalculationType: how a first salary payment is pro-rated.
    Public Enum ProRataCalculationTypeEnum
        ProRataBy365Days = 0
        ProRataBy252Days = 1
        ProRataByMonth = 2
    End Enum

    ' A subcontractor's CIS payment: gross, or net of the deduction.
    Public Enum enmPaymentType
        qgcGross = 0
        qgcNet = 1
    End Enum

End Module
