''' <summary>
''' Copies each record type from the closing year's business objects (QTAC1718BLEOY) to new objects
''' of the new year (CYRITO). Most functions hand the work to the shared CopyTableObjectValues
''' routine, keyed by table name. CopySourceToTargetDefaultCompany is the exception: it copies
''' fields one by one and works out the first payslip dates for the new year.
''' </summary>
Module modCopyClass
    'Purpose : This Class Module Contains Functions Which Copy Object
    '          Between Different Years

    Const mstr_MODULE_NAME As String = "modCopyClass"

    Public Function CopySourceToTargetDepartmentCosting( _
                    ByVal vobjSourceDepartmentCosting As QTAC1718BLEOY.clsDepartmentCosting, _
              ByRef robjTargetDepartmentCosting As CYRITO.clsDepartmentCosting) As Boolean

        'Purpose : This Function Copies The Values Of A clsDepartmentCosting
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        ' The ByRef target is always replaced with a fresh object, so whatever object the caller
        ' passed in is dropped and the caller's variable ends up pointing at the new one. Nothing
        ' from an earlier copy can leak into this record.
        robjTargetDepartmentCosting = New CYRITO.clsDepartmentCosting

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("DepartmentCosting", vobjSourceDepartmentCosting, robjTargetDepartmentCosting)

PROC_EXIT:

        Exit Function

PROC_ERR:
        ' Errors whose source is still the bare application title are retagged with the module and
        ' function name, so the re-raised error shows where it happened. Errors that already carry
        ' a more specific source keep it.
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetDepartmentCosting"
        End If

        ' A failure is re-raised to the caller with its original number and description rather
        ' than turned into a False return, so callers must handle errors themselves.
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetUser( _
        ByVal vobjSourceUser As QTAC1718BLEOY.clsUser, _
        ByRef robjTargetUser As CYRITO.clsUser) As Boolean

        'Purpose : This Function Copies The Values Of A clsUser
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetUser = New CYRITO.clsUser

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("User", vobjSourceUser, robjTargetUser)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetUser"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetLUBank(ByVal vobjSourceLUBank As QTAC1718BLEOY.clsLUBank, _
                                     ByRef robjTargetLUBank As CYRITO.clsLUBank) As Boolean

        'Purpose : This Function Copies The Values Of A clsLUBank
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetLUBank = New CYRITO.clsLUBank

        'Call the generic copy function to populate the return object with values from the Source Object
        gobjQTACBLTarget.CopyTableObjectValues("LUBank", vobjSourceLUBank, robjTargetLUBank)

        ' This is reached only when the copy completes; any error jumps to PROC_ERR and is
        ' re-raised before a value is returned.
        Return True

PROC_EXIT:

        Exit Function

PROC_ERR:
        ' This group compares against the assembly title from My.Application.Info instead of
        ' gobjGlobalData.ApplicationTitle. The source is renamed only when it matches that title.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "modCopyClass.CopySourceToTargetLUBank"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetLUPaymentMethod(ByVal vobjSourceLUPaymentMethod As QTAC1718BLEOY.clsLUPaymentMethod, _
                                     ByRef robjTargetLUPaymentMethod As CYRITO.clsLUPaymentMethod) As Boolean

        'Purpose : This Function Copies The Values Of A clsLUPaymentMethod
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetLUPaymentMethod = New CYRITO.clsLUPaymentMethod

        'Call the generic copy function to populate the return object with values from the Source Object
        gobjQTACBLTarget.CopyTableObjectValues("LUPaymentMethod", vobjSourceLUPaymentMethod, robjTargetLUPaymentMethod)

        Return True

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "modCopyClass.CopySourceToTargetLUPaymentMethod"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetCompanyAELetters( _
        ByVal vobjSourceCompanyAELetters As QTAC1718BLEOY.clsCompanyAELetters, _
        ByRef robjTargetCompanyAELetters As CYRITO.clsCompanyAELetters) As Boolean

        'Purpose : This Function Copies The Values Of A clsCompanyAELetters
        '          Object To A New Object Of The Current Year

        Dim lclsCompanyAELetters As New CYRITO.clsCompanyAELetters

        On Error GoTo PROC_ERR

        robjTargetCompanyAELetters = New CYRITO.clsCompanyAELetters

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("CompanyAELetters", vobjSourceCompanyAELetters, robjTargetCompanyAELetters)

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "modCopyClass.CopySourceToTargetCompanyAELetters"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetBeneficiaryType( _
        ByVal vobjSourceBeneficiaryType As QTAC1718BLEOY.clsBeneficiaryType, _
        ByRef robjTargetBeneficiaryType As CYRITO.clsBeneficiaryType) As Boolean

        'Purpose : This Function Copies The Values Of A clsBeneficiaryType
        '          Object To A New Object Of The Current Year

        Dim lclsBeneficiaryType As New CYRITO.clsBeneficiaryType

        On Error GoTo PROC_ERR

        robjTargetBeneficiaryType = New CYRITO.clsBeneficiaryType

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("BeneficiaryType", vobjSourceBeneficiaryType, robjTargetBeneficiaryType)

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "modCopyClass.CopySourceToTargetBeneficiaryType"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployeeAutoEnrolHistory( _
        ByVal vobjSourceAutoEnrolHistory As QTAC1718BLEOY.clsAutoEnrolHistory, _
        ByRef robjTargetAutoEnrolHistory As CYRITO.clsAutoEnrolHistory) As Boolean

        'Purpose : This Function Copies The Values Of A clsAutoEnrolHistory
        '          Object To A New Object Of The Current Year

        Dim lclsAutoEnrolHistory As New CYRITO.clsAutoEnrolHistory

        On Error GoTo PROC_ERR

        robjTargetAutoEnrolHistory = New CYRITO.clsAutoEnrolHistory

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("AutoEnrolHistory", vobjSourceAutoEnrolHistory, robjTargetAutoEnrolHistory)

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployeeAutoEnrolHistory"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetBeneficiary( _
        ByVal vobjSourceBeneficiary As QTAC1718BLEOY.clsBeneficiary, _
        ByRef robjTargetBeneficiary As CYRITO.clsBeneficiary) As Boolean

        'Purpose : This Function Copies The Values Of A clsBeneficiary
        '          Object To A New Object Of The Current Year

        Dim lclsBeneficiary As New CYRITO.clsBeneficiary

        On Error GoTo PROC_ERR

        robjTargetBeneficiary = New CYRITO.clsBeneficiary

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("Beneficiary", vobjSourceBeneficiary, robjTargetBeneficiary)

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "modCopyClass.CopySourceToTargetBeneficiary"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetAEContact( _
       ByVal vobjSourceAEContact As QTAC1718BLEOY.clsAEContact, _
       ByRef robjTargetAEContact As CYRITO.clsAEContact) As Boolean

        'Purpose : This Function Copies The Values Of A clsAEContact
        '          Object To A New Object Of The Current Year

        Dim lclsAEContact As New CYRITO.clsAEContact
        On Error GoTo PROC_ERR

        robjTargetAEContact = New CYRITO.clsAEContact

        lclsAEContact.Surname = vobjSourceAEContact.Surname
        lclsAEContact.Forename = vobjSourceAEContact.Forename
        lclsAEContact.Email = vobjSourceAEContact.Email

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("AEContact", vobjSourceAEContact, robjTargetAEContact)

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "modCopyClass.CopySourceToTargetAEContact"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Copies a printer only when its device name is not already used in the target year. The port
    ''' is always left empty in the copied record.
    ''' </summary>
    Public Function CopySourceToTargetPrinter(
     ByVal vobjSourcePrinter As QTAC1718BLEOY.clsPrinter, _
     ByRef robjTargetPrinter As CYRITO.clsPrinter) As Boolean

        'Purpose : This Function Copies The Values Of A clsPrinter
        '          Object To A New Object Of The Current Year

        Dim lclsPrinter As New CYRITO.clsPrinter
        On Error GoTo PROC_ERR

        robjTargetPrinter = New CYRITO.clsPrinter

        ' The source object is shared by reference even though it is passed ByVal. Clearing its
        ' Port below therefore also changes the caller's object, and the copy then takes the empty
        ' port.
        lclsPrinter.DeviceName = vobjSourcePrinter.DeviceName
        ' don't need a port.while we have printer ..
        vobjSourcePrinter.Port = ""

        ' When this check fails the target stays a new, empty printer object and the function
        ' still returns True. Callers cannot tell a skipped printer from a copied one by the
        ' return value.
        If gobjQTACBLTarget.TorteTecIsUniqueEntityDescription("Printer", lclsPrinter) Then
            'Call the generic copy function to populate the return object with values from the Source Object

            gobjQTACBLTarget.CopyTableObjectValues("Printer", vobjSourcePrinter, robjTargetPrinter)
        End If

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "modCopyClass.CopySourceToTargetPrinter"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetReportDeptDivLoc( _
        ByVal vobjSourceReportDeptDivLoc As QTAC1718BLEOY.clsReportDeptDivLoc, _
        ByRef robjTargetReportDeptDivLoc As CYRITO.clsReportDeptDivLoc) As Boolean

        'Purpose : This Function Copies The Values Of A clsReportDeptDivLoc
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetReportDeptDivLoc = New CYRITO.clsReportDeptDivLoc

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("ReportDeptDivLoc", vobjSourceReportDeptDivLoc, robjTargetReportDeptDivLoc)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetReportDeptDivLoc"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetBankAccount( _
        ByVal vobjSourceBankAccount As QTAC1718BLEOY.clsBankAccount, _
        ByRef robjTargetBankAccount As CYRITO.clsBankAccount) As Boolean

        'Purpose : This Function Copies The Values Of A clsBankAccount
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetBankAccount = New CYRITO.clsBankAccount

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("BankAccount", vobjSourceBankAccount, robjTargetBankAccount)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetBankAccount"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetLUTitle( _
        ByVal vobjSourceLUTitle As QTAC1718BLEOY.clsLUTitle, _
        ByRef robjTargetLUTitle As CYRITO.clsLUTitle) As Boolean

        'Purpose : This Function Copies The Values Of A clsLUTitle
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetLUTitle = New CYRITO.clsLUTitle

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("LUTitle", vobjSourceLUTitle, robjTargetLUTitle)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetLUTitle"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Copies the company defaults field by field, then works out the first weekly, two-weekly and
    ''' four-weekly payslip and pay-period-end dates for the new year. For each pay frequency, the
    ''' payslip date keeps the source year's weekday, and the period end keeps the same gap in days
    ''' before the payslip date. Monthly dates are moved on one year.
    ''' </summary>
    Public Function CopySourceToTargetDefaultCompany( _
        ByVal vobjSourceDefaultCompany As QTAC1718BLEOY.clsDefaultCompany, _
        ByRef robjTargetDefaultCompany As CYRITO.clsDefaultCompany _
        ) As Boolean

        'Purpose : This Function copies The Values Of A clsDefaultCompany
        '          Object To A New Object Of The Current Year

        Dim ldteSunday As Date      ' First sunday in tax year
        Dim lintCounter As Integer
        Dim lintRequired As Integer ' Days between the payslip date and the pay period end date
        Dim lintLastYear As Integer ' Day of week of tax year-end date in year being copied
        Dim lintThisYear As Integer ' Day of week of tax year-end date in NEW year 
        Dim ldteThisYearEnd As Date ' Tax year-end date in new year


        On Error GoTo PROC_ERR

        'echo source object to target 
        With robjTargetDefaultCompany
            ' Unlike the other copy functions, this one never creates the target. The caller must
            ' pass an existing object, or the first assignment fails and the error is re-raised.
            ' The target's own FirstMonthlyPayslipDate is also read further down, so its value on
            ' entry matters.
            .AccountOffice = vobjSourceDefaultCompany.AccountOffice
            .BACSListDates = vobjSourceDefaultCompany.BACSListDates
            .BasicPayAdjustment = vobjSourceDefaultCompany.BasicPayAdjustment
            .CalcAuditNINetRebate = vobjSourceDefaultCompany.CalcAuditNINetRebate
            .CalculationType = vobjSourceDefaultCompany.CalculationType
            .CHAPSAdviceIndicator = vobjSourceDefaultCompany.CHAPSAdviceIndicator
            .CompanyGLCode = vobjSourceDefaultCompany.CompanyGLCode
            .DateOfEachMonth = vobjSourceDefaultCompany.DateOfEachMonth

            'New Day Of Week and Week Number Of Month fields
            .DayOfWeek = vobjSourceDefaultCompany.DayOfWeek

            .DisplayForenames = vobjSourceDefaultCompany.DisplayForenames
            .ExcludeOnHold = vobjSourceDefaultCompany.ExcludeOnHold
            .ForenamesOnPayslip = vobjSourceDefaultCompany.ForenamesOnPayslip
            .GLCode = vobjSourceDefaultCompany.GLCode

            'BR16349
            .GLCodeCompanyLength = vobjSourceDefaultCompany.GLCodeCompanyLength
            .GLCodeCompanyPosition = vobjSourceDefaultCompany.GLCodeCompanyPosition
            .GLCodeDepartmentLength = vobjSourceDefaultCompany.GLCodeDepartmentLength
            .GLCodeDepartmentPosition = vobjSourceDefaultCompany.GLCodeDepartmentPosition
            .GLCodeDivisionLength = vobjSourceDefaultCompany.GLCodeDivisionLength
            .GLCodeDivisionPosition = vobjSourceDefaultCompany.GLCodeDivisionPosition
            .GLCodeEventPosition = vobjSourceDefaultCompany.GLCodeEventPosition
            .GLCodeEventLength = vobjSourceDefaultCompany.GLCodeEventLength
            .GLCodeLocationLength = vobjSourceDefaultCompany.GLCodeLocationLength
            .GLCodeLocationPosition = vobjSourceDefaultCompany.GLCodeLocationPosition

            .NICMethod = vobjSourceDefaultCompany.NICMethod
            .PageThrowSections = vobjSourceDefaultCompany.PageThrowSections

            .PayifNoHours = vobjSourceDefaultCompany.PayifNoHours
            .PrintSalutation = vobjSourceDefaultCompany.PrintSalutation

            .PrintSecurityPayslipBoxes = vobjSourceDefaultCompany.PrintSecurityPayslipBoxes
            .PrintZeroNetPay = vobjSourceDefaultCompany.PrintZeroNetPay

            .Rounding = vobjSourceDefaultCompany.Rounding

            'BR18008
            .SchemeType = vobjSourceDefaultCompany.SchemeType

            .SERelief = vobjSourceDefaultCompany.SERelief
            .ShowAddressOnPayrollLabels = vobjSourceDefaultCompany.ShowAddressOnPayrollLabels
            .ShowBACSHeader = vobjSourceDefaultCompany.ShowBACSHeader
            .ShowEeCostIRRem = vobjSourceDefaultCompany.ShowEeCostIRRem
            .ShowEmployersPension = vobjSourceDefaultCompany.ShowEmployersPension

            .ShowERNI = vobjSourceDefaultCompany.ShowERNI
            .ShowHolidayCredits = vobjSourceDefaultCompany.ShowHolidayCredits
            .ShowHolidayPay = vobjSourceDefaultCompany.ShowHolidayPay

            .ShowPayMethod = vobjSourceDefaultCompany.ShowPayMethod

            .SinglePayslipPerPage = vobjSourceDefaultCompany.SinglePayslipPerPage
            .StaffNoLength = vobjSourceDefaultCompany.StaffNoLength

            .SuppressTitles = vobjSourceDefaultCompany.SuppressTitles
            .SuppressTitleShading = vobjSourceDefaultCompany.SuppressTitleShading
            .SupressSupercededP11 = vobjSourceDefaultCompany.SupressSupercededP11
            .ThreePartP45Stat = vobjSourceDefaultCompany.ThreePartP45Stat

            'BR17252 10/09/2015
            .WeekNumberOfMonth = vobjSourceDefaultCompany.WeekNumberOfMonth

            .WindowedOHPZ1 = vobjSourceDefaultCompany.WindowedOHPZ1
            .YTDIRRem = vobjSourceDefaultCompany.YTDIRRem

            'Following dates should be first weekday of the day of the week corresponding to the old date, in current year
            ' get current year First sunday or Saturday ( alway here)
            ldteSunday = DateSerial(2018, 4, 6)
            'day of the week for year-1
            lintLastYear = Weekday(vobjSourceDefaultCompany.FirstWeeklyPayslipDate)
            ' Days from the source pay-period end to the source payslip date. For example, a
            ' Friday payslip for a period ending the Wednesday before gives 2. If the period end
            ' came after the payslip date, this is negative and the new period end also lands
            ' after the new payslip date.
            lintRequired = vobjSourceDefaultCompany.FirstWeeklyPayslipDate.ToOADate - vobjSourceDefaultCompany.FirstWeeklyPayPeriodEndDate.ToOADate

            'day of the week for year 0 year end + 1
            lintThisYear = Weekday(ldteSunday)
            ' Weekday counts 1 for Sunday through 7 for Saturday. Stepping forward one day at a
            ' time reaches the source payslip weekday within at most six steps, so the loop always
            ' ends. For example, if the start date is a Tuesday (3) and the source payslip was a
            ' Friday (6), three days are added.
            If lintThisYear <> lintLastYear Then
                ' Compare day of the week of the the first tax year start date
                Do While lintThisYear <> lintLastYear
                    ' And increment until the new days match
                    lintCounter = lintCounter + 1
                    ldteSunday = ldteSunday.AddDays(1)
                    lintThisYear = Weekday(ldteSunday)
                Loop
            End If
            ' add a week if
            If ldteSunday < DateSerial(2018, 4, 6) Then
                ' Keeps the payslip date from falling before the new year's start date built
                ' above, by moving it on one whole week.
                ldteSunday = DateAdd(DateInterval.WeekOfYear, 1, ldteSunday)
            End If
            .FirstWeeklyPayslipDate = ldteSunday
            ' Applies the same gap as the source year. With the example above, a Friday payslip
            ' gives a Wednesday period end.
            .FirstWeeklyPayPeriodEndDate = ldteSunday.AddDays(-lintRequired)
            ' The new first weekly payslip date is kept here. The two-weekly and four-weekly
            ' searches below start from it, so this assignment must stay before them.
            ldteThisYearEnd = ldteSunday

            'BR16006
            'Following dates should be first weekday of the day of the week corresponding to the old date, in current year
            ' get current year First sunday or Saturday ( alway here)
            If vobjSourceDefaultCompany.FirstTwoWeeklyPayslipDate < DateAdd(DateInterval.Day, 7, DateSerial(2017, 4, 6)) Then
                ' When the source two-weekly cycle began in the first seven days of the closing
                ' year, the search starts again at the new year's start date.
                ldteSunday = DateSerial(2018, 4, 6)
            Else
                ' Otherwise the search starts one week after the new first weekly payslip date.
                ' The loop then moves forward to the two-weekly payslip weekday, which keeps the
                ' two-weekly cycle aligned with the weekly one.
                ldteSunday = ldteThisYearEnd.AddDays(7)
                'Ldtesunday will also have correct 2 week pp end from before
            End If

            'day of the week for year-1
            lintLastYear = Weekday(vobjSourceDefaultCompany.FirstTwoWeeklyPayslipDate)
            ' Same gap rule as the weekly dates, taken from the two-weekly pair in the source
            ' year.
            lintRequired = vobjSourceDefaultCompany.FirstTwoWeeklyPayslipDate.ToOADate - vobjSourceDefaultCompany.FirstTwoWeeklyPayPeriodEndDate.ToOADate

            'day of the week for year 0 year end + 1
            lintThisYear = Weekday(ldteSunday)
            If lintThisYear <> lintLastYear Then
                ' Compare day of the week of the the first tax year start date
                Do While lintThisYear <> lintLastYear
                    ' And increment until the new days match
                    lintCounter = lintCounter + 1
                    ldteSunday = ldteSunday.AddDays(1)
                    lintThisYear = Weekday(ldteSunday)
                Loop
            End If
            ' add a week if
            If ldteSunday < DateSerial(2018, 4, 6) Then
                ldteSunday = DateAdd(DateInterval.WeekOfYear, 1, ldteSunday)
            End If

            .FirstTwoWeeklyPayslipDate = ldteSunday
            ' The two-weekly period end is set back by the source year's gap. A gap of 0 makes it
            ' equal to the payslip date.
            .FirstTwoWeeklyPayPeriodEndDate = ldteSunday.AddDays(-lintRequired)

            'BR16006
            'Following dates should be first weekday of the day of the week corresponding to the old date, in current year
            ' get current year First sunday or Saturday ( alway here)
            If vobjSourceDefaultCompany.FirstFourWeeklyPayslipDate < DateAdd(DateInterval.Day, 7, DateSerial(2017, 4, 6)) Then
                ' When the source four-weekly cycle began in the first seven days of the closing
                ' year, the search starts again at the new year's start date.
                ldteSunday = DateSerial(2018, 4, 6)
            Else
                ' Otherwise the search starts three weeks (21 days) after the new first weekly
                ' payslip date, before moving forward to the four-weekly payslip weekday.
                ldteSunday = ldteThisYearEnd.AddDays(3 * 7)
                'Ldtesunday will also have correct 4 week pp end from before
            End If
            'day of the week for year-1
            lintLastYear = Weekday(vobjSourceDefaultCompany.FirstFourWeeklyPayslipDate)
            ' Same gap rule as the weekly dates, taken from the four-weekly pair in the source
            ' year.
            lintRequired = vobjSourceDefaultCompany.FirstFourWeeklyPayslipDate.ToOADate - vobjSourceDefaultCompany.FirstFourWeeklyPayPeriodEndDate.ToOADate

            'day of the week for year 0 year end + 1
            lintThisYear = Weekday(ldteSunday)
            If lintThisYear <> lintLastYear Then
                ' Compare day of the week of the the first tax year start date
                Do While lintThisYear <> lintLastYear
                    ' And increment until the new days match
                    lintCounter = lintCounter + 1
                    ldteSunday = ldteSunday.AddDays(1)
                    lintThisYear = Weekday(ldteSunday)
                Loop
            End If
            ' add a week if
            If ldteSunday < DateSerial(2018, 4, 6) Then
                ldteSunday = DateAdd(DateInterval.WeekOfYear, 1, ldteSunday)
            End If
            .FirstFourWeeklyPayslipDate = ldteSunday
            ' The four-weekly period end is set back by the source year's gap. A gap of 0 makes it
            ' equal to the payslip date.
            .FirstFourWeeklyPayPeriodEndDate = ldteSunday.AddDays(-lintRequired)

            ' monthly payslip dates are also just set to 1 tax year after import date
            ldteThisYearEnd = robjTargetDefaultCompany.FirstMonthlyPayslipDate
            ' At this point ldteThisYearEnd holds the target's FirstMonthlyPayslipDate as it was
            ' on entry. It is read before the line below overwrites that property and serves as
            ' the lower limit for both monthly dates. The period end is the source date one year
            ' later; for example, 28/04/2017 becomes 28/04/2018.
            .FirstMonthlyPayPeriodEndDate = vobjSourceDefaultCompany.FirstMonthlyPayPeriodEndDate.AddYears(1)
            ' A monthly period end that would fall before the lower limit is raised to that limit.
            If .FirstMonthlyPayPeriodEndDate < ldteThisYearEnd Then
                .FirstMonthlyPayPeriodEndDate = ldteThisYearEnd
            End If
            ' AddYears keeps the day and month. A 29 February date becomes 28 February in a year
            ' without that day.
            .FirstMonthlyPayslipDate = vobjSourceDefaultCompany.FirstMonthlyPayslipDate.AddYears(1)
            ' A monthly payslip date that would fall before the lower limit is raised to that
            ' limit.
            If .FirstMonthlyPayslipDate < ldteThisYearEnd Then
                .FirstMonthlyPayslipDate = ldteThisYearEnd
            End If

        End With
PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetDefaultCompany"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetFBIRegistration( _
        ByVal vobjSourceFBIRegistration As QTAC1718BLEOY.clsFBIRegistration, _
        ByRef robjTargetFBIRegistration As CYRITO.clsFBIRegistration) As Boolean

        'Purpose : This Function Copies The Values Of A clsFBIRegistration
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetFBIRegistration = New CYRITO.clsFBIRegistration

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("FBIRegistration", vobjSourceFBIRegistration, robjTargetFBIRegistration)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetFBIRegistration"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetDefaultUserManagement( _
        ByVal vobjSourceDefaultUserManagement As QTAC1718BLEOY.clsDefaultUserManagement, _
        ByRef robjTargetDefaultUserManagement As CYRITO.clsDefaultUserManagement) As Boolean

        'Purpose : This Function Copies The Values Of A clsDefaultUserManagement
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetDefaultUserManagement = New CYRITO.clsDefaultUserManagement

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("DefaultUserManagement", vobjSourceDefaultUserManagement, robjTargetDefaultUserManagement)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetDefaultUserManagement"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetLUVPDBName( _
        ByVal vobjSourceLUVPDBName As QTAC1718BLEOY.clsLUVPDBName, _
        ByRef robjTargetLUVPDBName As CYRITO.clsLUVPDBName) As Boolean

        'Purpose : This Function Copies The Values Of A clsLUVPDBName
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetLUVPDBName = New CYRITO.clsLUVPDBName

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("LUVPDBName", vobjSourceLUVPDBName, robjTargetLUVPDBName)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetLUVPDBName"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetContact(
            ByVal vobjSourceContact As QTAC1718BLEOY.clsContact,
            ByRef robjTargetContact As CYRITO.clsContact) As Boolean

        'Purpose: To copy the source Contact to the Target Contact

        On Error GoTo PROC_ERR

        robjTargetContact = New CYRITO.clsContact

        gobjQTACBLTarget.CopyTableObjectValues("Contact", vobjSourceContact, robjTargetContact)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetContact"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetCompany( _
            ByVal vobjSourceCompany As QTAC1718BLEOY.clsCompany, _
            ByRef robjTargetCompany As CYRITO.clsCompany) As Boolean

        'Purpose: To copy the source Company to the Target Company

        On Error GoTo PROC_ERR

        robjTargetCompany = New CYRITO.clsCompany

        gobjQTACBLTarget.CopyTableObjectValues("Company", vobjSourceCompany, robjTargetCompany)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetCompany"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetDepartment( _
                                ByVal vobjSourceDepartment As QTAC1718BLEOY.clsDepartment, _
                                ByRef robjTargetDepartment As CYRITO.clsDepartment) As Boolean

        ' Purpose : This Function Copies The Values Of A clsDepartment
        '           Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetDepartment = New CYRITO.clsDepartment

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("Department", vobjSourceDepartment, robjTargetDepartment)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetDepartment"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetDivision( _
                        ByVal vobjSourceDivision As QTAC1718BLEOY.clsDivision, _
                        ByRef robjTargetDivision As CYRITO.clsDivision) As Boolean

        ' Purpose : This Function Copies The Values Of A clsDivision
        '           Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetDivision = New CYRITO.clsDivision

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("Division", vobjSourceDivision, robjTargetDivision)


PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetDivision"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetLocation( _
            ByVal vobjSourceLocation As QTAC1718BLEOY.clsLocation, _
            ByRef robjTargetLocation As CYRITO.clsLocation) As Boolean

        ' Purpose : This Function Copies The Values Of A clsLocation
        '           Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetLocation = New CYRITO.clsLocation

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("Location", vobjSourceLocation, robjTargetLocation)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetLocation"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetGeneralLedger(
        ByVal vobjSourceGeneralLedger As QTAC1718BLEOY.clsGeneralLedger,
        ByRef robjTargetGeneralLedger As CYRITO.clsGeneralLedger) As Boolean

        'Purpose : This Function Copies The Values Of A clsGeneralLedger
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetGeneralLedger = New CYRITO.clsGeneralLedger

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("GeneralLedger", vobjSourceGeneralLedger, robjTargetGeneralLedger)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetGeneralLedger"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetAdditionDeduction(
        ByVal vobjSourceAdditionDeduction As QTAC1718BLEOY.clsAdditionDeduction,
        ByRef robjTargetAdditionDeduction As CYRITO.clsAdditionDeduction) As Boolean

        'Purpose : This Function Copies The Values Of A clsAdditionDeduction
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetAdditionDeduction = New CYRITO.clsAdditionDeduction

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("AdditionDeduction", vobjSourceAdditionDeduction, robjTargetAdditionDeduction)


PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetAdditionDeduction"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetCustomer(
        ByVal vobjSourceCustomer As QTAC1718BLEOY.clsCustomer,
        ByRef robjTargetCustomer As CYRITO.clsCustomer) As Boolean

        'Purpose : This Function Copies The Values Of A clsCustomer
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetCustomer = New CYRITO.clsCustomer

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("Customer", vobjSourceCustomer, robjTargetCustomer)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetCustomer"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetBillingRate(
        ByVal vobjSourceBillingRate As QTAC1718BLEOY.clsBillingRate,
        ByRef robjTargetBillingRate As CYRITO.clsBillingRate) As Boolean

        'Purpose : This Function Copies The Values Of A clsBillingRate
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetBillingRate = New CYRITO.clsBillingRate

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("BillingRate", vobjSourceBillingRate, robjTargetBillingRate)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetBillingRate"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetPensionFund(
            ByVal vobjSourcePensionFund As QTAC1718BLEOY.clsPensionFund,
            ByRef robjTargetPensionFund As CYRITO.clsPensionFund) As Boolean

        'Purpose : This Function Copies The Values Of A clsPensionFund
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetPensionFund = New CYRITO.clsPensionFund

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("PensionFund", vobjSourcePensionFund, robjTargetPensionFund)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetPensionFund"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetPensionExportDetail(
            ByVal vobjSourcePensionExportDetail As QTAC1718BLEOY.clsPensionExportDetail,
            ByRef robjTargetPensionExportDetail As CYRITO.clsPensionExportDetail) As Boolean

        'Purpose : This Function Copies The Values Of A clsPensionExportDetail
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetPensionExportDetail = New CYRITO.clsPensionExportDetail

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("PensionExportDetail", vobjSourcePensionExportDetail, robjTargetPensionExportDetail)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetPensionExportDetail"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetPensionExport(
            ByVal vobjSourcePensionExport As QTAC1718BLEOY.clsPensionExport,
            ByRef robjTargetPensionExport As CYRITO.clsPensionExport) As Boolean

        'Purpose : This Function Copies The Values Of A clsPensionExport
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetPensionExport = New CYRITO.clsPensionExport

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("PensionExport", vobjSourcePensionExport, robjTargetPensionExport)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetPensionExport"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetPensionExportField(
            ByVal vobjSourcePensionExportField As QTAC1718BLEOY.clsPensionExportField,
            ByRef robjTargetPensionExportField As CYRITO.clsPensionExportField) As Boolean

        'Purpose : This Function Copies The Values Of A clsPensionExportField
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetPensionExportField = New CYRITO.clsPensionExportField

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("PensionExportField", vobjSourcePensionExportField, robjTargetPensionExportField)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetPensionExportField"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetPensionExportGroup(
            ByVal vobjSourcePensionExportGroup As QTAC1718BLEOY.clsPensionExportGroup,
            ByRef robjTargetPensionExportGroup As CYRITO.clsPensionExportGroup) As Boolean

        'Purpose : This Function Copies The Values Of A clsPensionExportGroup
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetPensionExportGroup = New CYRITO.clsPensionExportGroup

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("PensionExportGroup", vobjSourcePensionExportGroup, robjTargetPensionExportGroup)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetPensionExportGroup"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetAEGroup(
                        ByVal vobjSourceAEGroup As QTAC1718BLEOY.clsAEGroup,
                        ByRef robjTargetAEGroup As CYRITO.clsAEGroup) As Boolean

        'Purpose : This Function Copies The Values Of A clsAEGroup
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetAEGroup = New CYRITO.clsAEGroup

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("AEGroup", vobjSourceAEGroup, robjTargetAEGroup)


PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetAEGroup"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetPaymentSource(
                        ByVal vobjSourcePaymentSource As QTAC1718BLEOY.clsPaymentSource,
                        ByRef robjTargetPaymentSource As CYRITO.clsPaymentSource) As Boolean

        'Purpose : This Function Copies The Values Of A clsPaymentSource
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetPaymentSource = New CYRITO.clsPaymentSource

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("PaymentSource", vobjSourcePaymentSource, robjTargetPaymentSource)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetPaymentSource"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetTaxDistrict(
            ByVal vobjSourceTaxDistrict As QTAC1718BLEOY.clsTaxDistrict,
            ByRef robjTargetTaxDistrict As CYRITO.clsTaxDistrict) As Boolean

        'Purpose : This Function Copies The Values Of A clsTaxDistrict
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetTaxDistrict = New CYRITO.clsTaxDistrict

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("TaxDistrict", vobjSourceTaxDistrict, robjTargetTaxDistrict)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetTaxDistrict"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function


    Public Function CopySourceToTargetStandardGL(
            ByVal vobjSourceStandardGL As QTAC1718BLEOY.clsCompanyStandardGL,
            ByRef robjTargetStandardGL As CYRITO.clsCompanyStandardGL,
            ByVal vlngPKNoneGeneralLedger As Long) As Boolean

        'Purpose: To copy the source StandardGL to the Target StandardGL

        On Error GoTo PROC_ERR

        robjTargetStandardGL = New CYRITO.clsCompanyStandardGL

        gobjQTACBLTarget.CopyTableObjectValues("CompanyStandardGL", vobjSourceStandardGL, robjTargetStandardGL)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetStandardGL"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetUserCompany(
            ByVal vobjSourceUserCompany As QTAC1718BLEOY.clsUserCompany,
            ByRef robjTargetUserCompany As CYRITO.clsUserCompany) As Boolean

        'Purpose : This Function Copies The Values Of A clsUserCompany
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetUserCompany = New CYRITO.clsUserCompany

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("UserCompany", vobjSourceUserCompany, robjTargetUserCompany)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetUserCompany"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployee(
            ByVal vobjSourceEmployee As QTAC1718BLEOY.clsEmployee,
            ByRef robjTargetEmployee As CYRITO.clsEmployee) As Boolean

        'Purpose : This Function Copies The Values Of A clsEmployee
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetEmployee = New CYRITO.clsEmployee

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("Employee", vobjSourceEmployee, robjTargetEmployee)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployee"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployeePensionFund(
            ByVal vobjSourceEmployeePensionFund As QTAC1718BLEOY.clsEmployeePensionFund,
            ByRef robjTargetEmployeePensionFund As CYRITO.clsEmployeePensionFund) As Boolean

        'Purpose : This Function Copies The Values Of A clsEmployeePensionFund
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetEmployeePensionFund = New CYRITO.clsEmployeePensionFund

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("EmployeePensionFund", vobjSourceEmployeePensionFund, robjTargetEmployeePensionFund)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployeePensionFund"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployeeAdditionDeduction(
            ByVal vobjSourceEmployeeAdditionDeduction As QTAC1718BLEOY.clsEmployeeAdditionDeduction,
            ByRef robjTargetEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction) As Boolean

        'Purpose : This Function Copies The Values Of A clsEmployeeAdditionDeduction
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetEmployeeAdditionDeduction = New CYRITO.clsEmployeeAdditionDeduction

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("EmployeeAdditionDeduction", vobjSourceEmployeeAdditionDeduction, robjTargetEmployeeAdditionDeduction)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployeeAdditionDeduction"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployeeAEO(
            ByVal vobjSourceEmployeeAEO As QTAC1718BLEOY.clsEmployeeAEO,
            ByRef robjTargetEmployeeAEO As CYRITO.clsEmployeeAEO) As Boolean

        'Purpose : This Function Copies The Values Of A clsEmployeeAEO
        '          Object To A New Object Of The Current Year


        On Error GoTo PROC_ERR

        robjTargetEmployeeAEO = New CYRITO.clsEmployeeAEO

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("EmployeeAEO", vobjSourceEmployeeAEO, robjTargetEmployeeAEO)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployeeAEO"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployeeSharedPL(
            ByVal vobjSourceEmployeeSharedPL As QTAC1718BLEOY.clsEmployeeSharedPL,
            ByRef robjTargetEmployeeSharedPL As CYRITO.clsEmployeeSharedPL) As Boolean

        'Purpose : This Function Copies The Values Of A clsEmployeeSharedPL
        '          Object To A New Object Of The Current Year


        On Error GoTo PROC_ERR

        robjTargetEmployeeSharedPL = New CYRITO.clsEmployeeSharedPL

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("EmployeeSharedPL", vobjSourceEmployeeSharedPL, robjTargetEmployeeSharedPL)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployeeSharedPL"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetPartnerDetails(
            ByVal vobjSourcePartnerDetails As QTAC1718BLEOY.clsPartnerDetails,
            ByRef robjTargetPartnerDetails As CYRITO.clsPartnerDetails) As Boolean

        'Purpose : This Function Copies The Values Of A clsPartnerDetails
        '          Object To A New Object Of The Current Year


        On Error GoTo PROC_ERR

        robjTargetPartnerDetails = New CYRITO.clsPartnerDetails

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("PartnerDetails", vobjSourcePartnerDetails, robjTargetPartnerDetails)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetPartnerDetails"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployeeSMP(ByVal vobjSourceEmployeeSMP As QTAC1718BLEOY.clsEmployeeSMP, _
                                         ByRef robjTargetEmployeeSMP As CYRITO.clsEmployeeSMP) As Boolean

        'Purpose : This Function Copies The Values Of A clsEmployeeSMP
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetEmployeeSMP = New CYRITO.clsEmployeeSMP

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("EmployeeSMP", vobjSourceEmployeeSMP, robjTargetEmployeeSMP)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployeeSMP"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployeeSAP(ByVal vobjSourceEmployeeSAP As QTAC1718BLEOY.clsEmployeeSAP, _
                                         ByRef robjTargetEmployeeSAP As CYRITO.clsEmployeeSAP) As Boolean

        'Purpose : This Function Copies The Values Of A clsEmployeeSAP
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetEmployeeSAP = New CYRITO.clsEmployeeSAP

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("EmployeeSAP", vobjSourceEmployeeSAP, robjTargetEmployeeSAP)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployeeSAP"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetEmployeeSPP( _
                    ByVal vobjSourceEmployeeSPP As QTAC1718BLEOY.clsEmployeeSPP, _
                    ByRef robjTargetEmployeeSPP As CYRITO.clsEmployeeSPP) As Boolean


        'Purpose : This Function Copies The Values Of A clsEmployeeSPP
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetEmployeeSPP = New CYRITO.clsEmployeeSPP

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("EmployeeSPP", vobjSourceEmployeeSPP, robjTargetEmployeeSPP)


PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetEmployeeSPP"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetPayHistory( _
            ByVal vobjSourcePayHistory As QTAC1718BLEOY.clsPayHistory, _
            ByRef robjTargetPayHistory As CYRITO.clsPayHistory) As Boolean

        'Purpose : This Function Copies The Values Of A clsPayHistory
        '          Object To A New Object Of The Current YeAR

        On Error GoTo PROC_ERR

        robjTargetPayHistory = New CYRITO.clsPayHistory

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("PayHistory", vobjSourcePayHistory, robjTargetPayHistory)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetPayHistory"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetSection( _
                    ByVal vobjSourceSection As QTAC1718BLEOY.clsSection, _
                    ByRef robjTargetSection As CYRITO.clsSection) As Boolean


        'Purpose : This Function Copies The Values Of A clsSection
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetSection = New CYRITO.clsSection

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("Section", vobjSourceSection, robjTargetSection)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetSection"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetCompanyExtension(
                 ByVal vobjSourceCompanyExtension As QTAC1718BLEOY.clsCompanyExtension,
                 ByRef robjTargetCompanyExtension As CYRITO.clsCompanyExtension) As Boolean

        'Purpose : This Function Copies The Values Of A clsCompanyExtension
        '          Object To A New Object Of The Current Year

        On Error GoTo PROC_ERR

        robjTargetCompanyExtension = New CYRITO.clsCompanyExtension

        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("CompanyExtension", vobjSourceCompanyExtension, robjTargetCompanyExtension)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetCompanyExtension"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetRegistration(
          ByVal vobjSourceRegistration As QTAC1718BLEOY.clsRegistration,
          ByRef robjTargetRegistration As CYRITO.clsRegistration) As Boolean

        'Purpose : This Function Copies The Values Of A clsRegistration
        'Object To A New Object Of The Current Year 

        On Error GoTo PROC_ERR

        robjTargetRegistration = New CYRITO.clsRegistration

        'bug 12922
        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("Registration", vobjSourceRegistration, robjTargetRegistration)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetRegistration"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function CopySourceToTargetCompanyAutomatedReport(
          ByVal vobjSourceCompanyAutomatedReport As QTAC1718BLEOY.clsCompanyAutomatedReport,
          ByRef robjTargetCompanyAutomatedReport As CYRITO.clsCompanyAutomatedReport) As Boolean

        'Purpose : This Function Copies The Values Of A clsCompanyAutomatedReport
        'Object To A New Object Of The Current Year 

        On Error GoTo PROC_ERR

        robjTargetCompanyAutomatedReport = New CYRITO.clsCompanyAutomatedReport

        'bug 12922
        'Call the generic copy function to populate the return object with values from the Source Object

        gobjQTACBLTarget.CopyTableObjectValues("CompanyAutomatedReport", vobjSourceCompanyAutomatedReport, robjTargetCompanyAutomatedReport)

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modCopyClass.CopySourceToTargetCompanyAutomatedReport"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

End Module
