' Imports one company from its folder of source CSV files into the target database, through
' ProcessCompany. It reads the company's source record and fills a new company from the default
' company for the matched section. It then inserts the bank, contact, company, extension, index
' and self-link rows, and rebuilds weekly, two-weekly, four-weekly and monthly periods for the
' current tax year. Additions and deductions are loaded next, then pension funds, after which
' every user is linked and employees are processed using the source collections built earlier.
' Module-level flags and gcolPensions carry results forward, and each step depends on keys set by
' the steps before it, so the order matters.
#Region " Imports "

Imports System.IO

Imports CompanyImport.modMain
Imports CYRITO.clsQTACBL
Imports GalneRen.Generic.Constants.clsDefaultColumnValues

Imports CompanyImport.modDeclarations
Imports CYRITO

#End Region

Partial Module modProcessing

#Region " Private constants "


#End Region

#Region " Private variables "

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Returns False when the default company or extension defaults cannot be applied, or when
    ''' ValidateCompany rejects the record. When the source company cannot be read it shows a
    ''' message and returns False. Otherwise it returns cblnCompanySet, which by then holds the
    ''' result of the final Company update. The LU collections and rcolLUVPDBNames are handed on to
    ''' ProcessCompanyEmployees, and item 1 of vcolLUTitles supplies the contact's title.
    ''' </summary>
    Public Function ProcessCompany(ByVal vstrCompanyName As String, _
                               ByVal vlngCompanyNumber As Integer, _
                               ByVal vcolUsersSource As clsUsers, _
                               ByVal vcolUserNumbersSource As Collection, _
                               ByVal vcolDepartments As clsDepartments, _
                               ByVal vcolDepartmentNumbers As Collection, _
                               ByVal vcolDivisions As clsDivisions, _
                               ByVal vcolDivisionNumbers As Collection, _
                               ByVal vcolLocations As clsLocations, _
                               ByVal vcolLocationNumbers As Collection, _
                               ByVal vcolLUNICodes As clsLUNICodes, _
                               ByVal vcolLUPayFrequencys As clsLUPayFrequencys, _
                               ByVal vcolLUPaymentMethods As clsLUPaymentMethods, _
                               ByVal vcolLUPayrollStatuss As clsLUPayrollStatuss, _
                               ByVal vcolLUPensionSchemeTypesMain As clsLUPensionSchemeTypes, _
                               ByVal vcolLUPensionSchemeTypesAdd As clsLUPensionSchemeTypes, _
                               ByVal vcolLUTaxYears As clsLUTaxYears, _
                               ByVal vcolLUTitles As clsLUTitles, _
                               ByVal vcolLUBACSFileFormats As clsLUBACSFileFormats, _
                               ByRef rcolLUVPDBNames As clsLUVPDBNames, _
                               ByVal vblnP45CheckUsePreBudgetTaxRates As Boolean) As Boolean

        Dim cstrInputFileName As String = ""
        ' cstrInvalidField, cblnFileExists and cintExpectedNumFields are reused by all three
        ' ValidInputFileFormat calls. Each failure message is picked from them in this order: file
        ' missing, then unknown field name, then wrong field count.
        Dim cstrInvalidField As String = ""
        Dim cstrDefaultDateFormat As String = ""
        Dim cstrDefaultWorkPattern As String = ""

        Dim cblnFileExists As Boolean
        ' First records whether SelectSourceCompanyRecord produced a company, which chooses
        ' between the import branch and the message branch. After that it is overwritten by later
        ' insert, select and update results.
        Dim cblnCompanySet As Boolean

        Dim cstrInputFileFolder As String
        ' The messages print this as the number of fields the file currently contains. Zero means
        ' no field count problem was reported, and then no count message is written.
        Dim cintExpectedNumFields As Integer

        Dim cintDefaultCompanyPK As Integer

        ' These three keys are refilled for each pension by the beneficiary, AE group and payment
        ' source lookups.
        Dim clngPKAEGroup As Long
        Dim clngPKBeneficiary As Long
        Dim clngPKPaymentSouce As Long

        Dim cintPKNoDepartment As Integer
        Dim cintPKNoDivision As Integer
        Dim cintPKNoLocation As Integer
        Dim cintPKNoGL As Integer
        ' Stays 0 unless IdentifySectionRecord finds the source company's section among
        ' colSections. It selects the default company, the extension and the addition/deduction
        ' defaults, and is passed on to employee processing.
        Dim cintPKSection As Integer = 0

        Dim clngWeekIndex As Integer
        Dim clngMonthIndex As Integer
        Dim clngPKUser As Integer
        Dim cintIndex As Integer
        Dim cintPKLUTaxYear As Integer

        Dim cintPKTaxDistrict As Integer
        Dim cintPKCompany As Integer

        ' Filled by ReturnNoneSectionPK only when the section-specific addition or deduction
        ' defaults cannot be applied. It is then used for a second attempt.
        Dim cintNoneSectionPK As Integer = 0

        ' Replaced by the first DefaultCompany row when that select succeeds. Otherwise the period
        ' generators read the date fields of this freshly created object.
        Dim objDefaultCompany As New clsDefaultCompany

        Dim objBankAccount As New clsBankAccount
        Dim objLUBank As New clsLUBank
        Dim objCompany As New clsCompany
        Dim objCompanyExtension As New clsCompanyExtension
        Dim objCompanyMonth As clsCompanyMonth
        Dim objCompanyMonths As New clsCompanyMonths
        Dim objCompanyWeek As clsCompanyWeek
        Dim objCompanyWeeks As New clsCompanyWeeks
        ' Created at declaration. If the two-week loop adds nothing, the extra closing period
        ' below is derived from this unfilled instance; the same holds for the four-week instance
        ' two lines down.
        Dim objCompanyTwoWeek As New clsCompanyTwoWeek
        Dim objCompanyTwoWeeks As New clsCompanyTwoWeeks
        Dim objCompanyFourWeek As New clsCompanyFourWeek
        Dim objCompanyFourWeeks As New clsCompanyFourWeeks
        Dim objCompanyStandardGL As clsCompanyStandardGL
        Dim objContact As clsContact
        Dim objDepartment As clsDepartment
        Dim objDivision As clsDivision
        Dim objLocation As clsLocation
        Dim objAdditionDeduction As clsAdditionDeduction
        Dim objPensionFund As clsPensionFund
        Dim objSourceCompany As New clsSourceCompany
        Dim objSourceAddDed As New clsSourceAddDed
        Dim objSourceAddDeds As New clsSourceAddDeds
        Dim objSourcePension As New clsSourcePension
        Dim objSourcePensions As New clsSourcePensions
        Dim objUserCompany As New clsUserCompany
        Dim objTaxDistricts As New clsTaxDistricts

        Dim objLUNICode As clsLUNICode
        Dim objLUPayFrequency As clsLUPayFrequency
        Dim objLUPaymentMethod As clsLUPaymentMethod
        Dim objLUPayrollStatus As clsLUPayrollStatus
        Dim objLUPensionSchemeType As clsLUPensionSchemeType
        Dim objLUTaxYear As clsLUTaxYear
        Dim objLUTitle As clsLUTitle

        Dim colCompany As clsCompanys
        Dim colGLs As clsGeneralLedgers
        Dim colPensionFunds As clsPensionFunds
        Dim colUsers As clsUsers
        Dim colBeneficiarys As New clsBeneficiarys
        Dim colDefaultCompany As clsDefaultCompanys
        Dim objGeneralLedger As clsGeneralLedger
        Dim colPeriodWeeks As clsPeriodWeeks
        Dim colPeriodMonths As clsPeriodMonths
        Dim colPaymentSources As New clsPaymentSources
        Dim colAEGroups As New clsAEGroups
        Dim colSections As New clsSections
        Dim colReports As clsReports
        Dim colAdEDs As clsAdditionDeductions

        Dim colTarget As Collection
        Dim colSource As Collection
        Dim strTargetItem As String

        ' Hold the extra closing period that is appended after each two-week and four-week series.
        Dim objCompanyTwoWeek1740 As clsCompanyTwoWeek
        Dim objCompanyFourWeek1740 As clsCompanyFourWeek

        Dim blnTimePlusHalfExists As Boolean
        Dim blnTwoThirdsOfTimeExists As Boolean

        Dim intIndex As Integer

        ProcessCompany = False

        Try

            ' Stored in the module-level field before any other step, so it is already set for
            ' everything called afterwards.
            mstrCompanyName = vstrCompanyName

            'Read the source company and import it into the target tables

            blnTwoThirdsOfTimeExists = False

            ' The count and progress display advance before any work, so a company that later
            ' fails or returns False is still counted.
            gobjGlobalData.CompanyCount += 1
            gfrmMainObject.DisplayProgress()

            'Must pass both parameters ByRef  , below
            PopulateSourceCompanyClass(gobjGlobalData.SourceFolder, vstrCompanyName, objSourceCompany)

            'SELECT and IDENTIFY Section record
            'SELECT all records into Collection Object 
            'and look for the matching record

            SelectSectionRecords(colSections)
            ' cintPKSection is set only when a matching section is found. Otherwise it stays 0,
            ' and that value then drives every default lookup below.
            IdentifySectionRecord(objSourceCompany.Section, colSections, cintPKSection)

            'Get the default company record that will be associated with the
            'Company record created here.
            'Populate the company record with the default values
            '=================================================================

            'Must pass both parameters ByRef , below
            If Not gobjCYRITO.PopulateCompanyFromDefaultCompany(objCompany, cintPKSection) Then

                ' No insert call in this method has run yet, so returning here adds no rows for
                ' this company.
                WriteToFile(vbNewLine & "* Company " & objSourceCompany.CompanyName & " " & objSourceCompany.ClientNumber & "not Imported. Default values have not been set from Default Company", False, "[" & gobjGlobalData.CurrentCompanyName & "]")

                Return False

            End If

            'Get the company extension that will be associated with the
            'Company extansion record created here.
            'Populate the company record with the default values
            '=================================================================

            'Must pass both parameters ByRef , below
            If Not gobjCYRITO.PopulateCompanyExtensionFromDefaultCompany(objCompanyExtension, cintPKSection) Then

                ' Same early exit for the extension defaults. The company record itself is
                ' inserted only later, after validation.
                WriteToFile(vbNewLine & "* Company " & objSourceCompany.CompanyName & " " & objSourceCompany.ClientNumber & " not Imported. Default values have not been set from Company Extension table.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")

                Return False

            End If

            'Read the Company fields from specified Source CSV file
            'and populate the target Company database table.
            'Must pass all parameters ByRef , below
            cblnCompanySet = SelectSourceCompanyRecord(vlngCompanyNumber, vcolLUPayFrequencys, vcolLUBACSFileFormats, objCompany, objBankAccount, objLUBank, objCompanyMonths, objCompanyWeeks, objCompanyTwoWeeks, objCompanyFourWeeks, cstrDefaultDateFormat, cstrDefaultWorkPattern, objSourceCompany)

            ' Runs on the merged record before the read result is tested. A record rejected here
            ' returns False with no message from this method and no rows inserted.
            If Not ValidateCompany(objCompany) Then
                Return False
            End If

            'Populate the Company record.
            '----------------------------
            If cblnCompanySet Then

                'Insert LUBank record (if the record already exists then return the PK of the found record)

                InsertLUBankRecord(objLUBank)

                'Insert the BankAccount record
                objBankAccount.FKLUBank = objLUBank.PKLUBank
                ' Must run before the company insert so that PKBankAccount is set when it is
                ' copied into FKBankAccount below.
                InsertBankAccountRecord(objBankAccount)

                'Create the contact record
                objContact = New clsContact

                '!!!! LUTitle  1 = "Mr" must ALWAYS be in the db regardless 13/03/2015
                InsertContactRecord(objContact, CInt(vcolLUTitles.Item(1).PKLUTitle))

                'Now the bankaccount and contact records have been created, assign their primary key
                'values to the foreign keys in the Company record and enter the company record to the database
                objCompany.FKContact = objContact.PKContact
                ' Both foreign keys are copied only after their rows exist. If InsertCompanyRecord
                ' ran before the contact or bank account inserts, it would store unset keys.
                objCompany.FKBankAccount = objBankAccount.PKBankAccount

                'We can add the RTI settings through the migration here, as we know that all go-live have done it this way.
                objCompany.RTIEnabled = True
                objCompany.RTIOnboarded = True

                'Add to the Company table
                'Primary keyy of inserted company record is populated
                'automatically within BL.
                InsertCompanyRecord(objCompany)

                'Insert the Company extension record.
                objCompanyExtension.FKCompany = objCompany.PKCompany
                ' From here on, each insert, select and update overwrites cblnCompanySet. The
                ' function's result therefore reflects only the last of them, the Company update,
                ' and not these inserts.
                cblnCompanySet = gobjCYRITO.TorteTecInsertEntity("CompanyExtension", objCompanyExtension)

                'Insert the company index record with a default index a one
                Dim objCompanyIndex As New clsCompanyIndex

                objCompanyIndex.FKCompany = objCompany.PKCompany
                objCompanyIndex.CompanyIndex = 1
                ' Each new company starts with index 1 in CompanyIndex.
                cblnCompanySet = gobjCYRITO.TorteTecInsertEntity("CompanyIndex", objCompanyIndex)

                'Insert the company link record, pointing the newly inserted company to itself.
                Dim objCompanyLink As New clsCompanyLink

                objCompanyLink.FKCompany = objCompany.PKCompany
                objCompanyLink.FKCompanyLinkedTo = objCompany.PKCompany
                ' The link row uses the new key on both sides, so the company is linked to itself.
                cblnCompanySet = gobjCYRITO.TorteTecInsertEntity("CompanyLink", objCompanyLink)

                'Save the PK value of the newly created Company record, to use for
                'ALL related tables, e.g. Periods, User settings
                cintPKCompany = objCompany.PKCompany

                'Set the global variable to the current company for security processing
                gobjGlobalData.CurrentCompanyPK = cintPKCompany

                'Create NONE records for tables that have no Source CSV files
                'from which to populate tables.
                InsertNoneRecordsForCompany(cintPKCompany)

                ' Only the first row returned is used, as the source of the first pay dates for
                ' every frequency below. If the select returns False, objDefaultCompany keeps the
                ' values it had at declaration.
                colDefaultCompany = New clsDefaultCompanys

                If gobjCYRITO.TorteTecSelectEntities("DefaultCompany", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colDefaultCompany) Then
                    objDefaultCompany = colDefaultCompany.Item(1)

                End If

                'Populate the Periods for the imported company
                'based upon the same info received from the default company

                cintPKLUTaxYear = gobjGlobalData.PKLUTaxYear
                colPeriodWeeks = New clsPeriodWeeks
                ' The week rows for the current tax year, in collection order, are the template
                ' for all three week-based frequencies below. Every loop indexes them from 1.
                cblnCompanySet = gobjCYRITO.TorteTecSelectPeriodWeeksForTaxYear(cintPKLUTaxYear, colPeriodWeeks)

                ' objCompanyWeeks was handed to SelectSourceCompanyRecord earlier, so it is
                ' emptied before the tax-year weeks are copied in.
                objCompanyWeeks.Clear()

                ' Adds one company week per tax-year week, copying number, start, end and pay date
                ' and stamping the new company key. With 52 weeks returned this adds 52 rows.
                For clngWeekIndex = 1 To colPeriodWeeks.Count

                    'Create the new record in the collection
                    objCompanyWeek = objCompanyWeeks.Add("")

                    With objCompanyWeek
                        .FKCompany = CLng(cintPKCompany)
                        .WeekNumber = colPeriodWeeks(clngWeekIndex).WeekNumber
                        .WeekStartDate = colPeriodWeeks(clngWeekIndex).WeekStartDate
                        .WeekEndDate = colPeriodWeeks(clngWeekIndex).WeekEndDate
                        .PayDate = colPeriodWeeks(clngWeekIndex).PayDate

                    End With

                Next clngWeekIndex

                ' The first week's pay date and end date are replaced by the default company's
                ' first weekly dates, and GenerateTaxWeeks is then given those same dates together
                ' with the collection. Item 1 must exist, so the tax year must return at least one
                ' week.
                objCompanyWeeks(1).PayDate = objDefaultCompany.FirstWeeklyPayslipDate
                objCompanyWeeks(1).WeekEndDate = objDefaultCompany.FirstWeeklyPayPeriodEndDate

                GenerateTaxWeeks(objDefaultCompany.FirstWeeklyPayslipDate, objDefaultCompany.FirstWeeklyPayPeriodEndDate, objCompanyWeeks)

                objCompanyTwoWeeks.Clear()

                ' Pairs of weeks become one two-week period. The loop visits weeks 2, 4, 6 and so
                ' on, taking the start date from the week before and the number, end date and pay
                ' date from the even week. With 52 weeks this gives 26 periods; with 53 the last
                ' week is not paired.
                For clngWeekIndex = 2 To colPeriodWeeks.Count Step 2

                    'Create the new record in the collection
                    objCompanyTwoWeek = objCompanyTwoWeeks.Add("")

                    With objCompanyTwoWeek
                        .FKCompany = CLng(cintPKCompany)
                        .WeekNumber = colPeriodWeeks(clngWeekIndex).WeekNumber
                        .WeekStartDate = colPeriodWeeks(clngWeekIndex - 1).WeekStartDate
                        .WeekEndDate = colPeriodWeeks(clngWeekIndex).WeekEndDate
                        .PayDate = colPeriodWeeks(clngWeekIndex).PayDate

                    End With

                Next clngWeekIndex

                'CREATE THE CS-39 PERIOD

                objCompanyTwoWeek1740 = objCompanyTwoWeeks.Add("")

                ' The extra period continues from the last period the loop built, still held in
                ' objCompanyTwoWeek. Its week number is one higher, and it starts the day after
                ' that period ends.
                With objCompanyTwoWeek1740

                    'FIRST - WEEK-NUMBER
                    .WeekNumber = objCompanyTwoWeek.WeekNumber + 1

                    'SECOND - START-DATE
                    .WeekStartDate = DateAdd(DateInterval.Day, 1, objCompanyTwoWeek.WeekEndDate)

                    'THIRD - END-DATE & PAY-DATE
                    Dim lngTaxYear As String = RightString(FormatString(objCompanyTwoWeek.PayDate, "dd/MM/yyyy"), 4)
                    ' End date and pay date are built as text: 05, the separator, 04, the
                    ' separator, then the year. The year is the last four characters of the
                    ' previous pay date formatted as dd/MM/yyyy. With a slash separator and a
                    ' previous pay date in year yyyy, this gives 05/04/yyyy.
                    .WeekEndDate = "05" & DateSeparator() & "04" & DateSeparator() & lngTaxYear
                    .PayDate = "05" & DateSeparator() & "04" & DateSeparator() & lngTaxYear

                    'FOURTH - FK-COMPANY
                    .FKCompany = CLng(cintPKCompany)

                End With

                ' The first two-week period takes both its pay date and its end date from
                ' FirstTwoWeeklyPayslipDate. GenerateTaxTwoWeeks receives that same value as both
                ' of its date arguments.
                objCompanyTwoWeeks(1).PayDate = objDefaultCompany.FirstTwoWeeklyPayslipDate
                objCompanyTwoWeeks(1).WeekEndDate = objDefaultCompany.FirstTwoWeeklyPayslipDate
                objCompanyTwoWeeks(1).FKCompany = CLng(cintPKCompany)
                GenerateTaxTwoWeeks(objDefaultCompany.FirstTwoWeeklyPayslipDate, objDefaultCompany.FirstTwoWeeklyPayslipDate, objCompanyTwoWeeks)

                ' Cleared for the same reason as the weekly collection, since
                ' SelectSourceCompanyRecord also received it.
                objCompanyFourWeeks.Clear()

                ' Groups of four weeks become one period. The loop visits weeks 4, 8, 12 and so
                ' on, starting at week i - 3 and ending at week i. When week numbers run 1 to 52
                ' this gives 13 periods numbered 4 to 52, and any weeks after the last multiple of
                ' four are not covered.
                For clngWeekIndex = 4 To colPeriodWeeks.Count Step 4

                    'Create the new record in the collection
                    objCompanyFourWeek = objCompanyFourWeeks.Add("")

                    With objCompanyFourWeek
                        .FKCompany = CLng(cintPKCompany)
                        .WeekNumber = colPeriodWeeks(clngWeekIndex).WeekNumber
                        .WeekStartDate = colPeriodWeeks(clngWeekIndex - 3).WeekStartDate
                        .WeekEndDate = colPeriodWeeks(clngWeekIndex).WeekEndDate
                        .PayDate = colPeriodWeeks(clngWeekIndex).PayDate

                    End With

                Next clngWeekIndex

                'CREATE THE CS-39 PERIOD

                objCompanyFourWeek1740 = objCompanyFourWeeks.Add("")

                ' Built the same way as the two-week closing period, from the last four-week
                ' period. For example, a last period numbered 52 gives week number 53 and a start
                ' date one day after its end date.
                With objCompanyFourWeek1740

                    'FIRST - WEEK-NUMBER
                    .WeekNumber = objCompanyFourWeek.WeekNumber + 1

                    'SECOND - START-DATE
                    .WeekStartDate = DateAdd(DateInterval.Day, 1, objCompanyFourWeek.WeekEndDate)

                    'THIRD - END-DATE & PAY-DATE
                    Dim lngTaxYear As String = RightString(FormatString(objCompanyFourWeek.PayDate, "dd/MM/yyyy"), 4)
                    ' Same 05, 04 and year construction as in the two-week series, with the year
                    ' taken from the last four-week pay date.
                    .WeekEndDate = "05" & DateSeparator() & "04" & DateSeparator() & lngTaxYear
                    .PayDate = "05" & DateSeparator() & "04" & DateSeparator() & lngTaxYear

                    'FOURTH - FK-COMPANY
                    .FKCompany = CLng(cintPKCompany)

                End With

                ' Both first dates come from FirstFourWeeklyPayslipDate, which
                ' GenerateTaxFourWeeks also receives as both of its date arguments.
                objCompanyFourWeeks(1).PayDate = objDefaultCompany.FirstFourWeeklyPayslipDate
                objCompanyFourWeeks(1).WeekEndDate = objDefaultCompany.FirstFourWeeklyPayslipDate
                GenerateTaxFourWeeks(objDefaultCompany.FirstFourWeeklyPayslipDate, objDefaultCompany.FirstFourWeeklyPayslipDate, objCompanyFourWeeks)

                'Populate the Periods for the imported company
                'based upon the same info received from the default company
                cintPKLUTaxYear = gobjGlobalData.PKLUTaxYear
                colPeriodMonths = New clsPeriodMonths
                ' Month template for the same tax year key. Each month row is copied with the new
                ' company key before one of the two month generators is called.
                cblnCompanySet = gobjCYRITO.TorteTecSelectPeriodMonthsForTaxYear(cintPKLUTaxYear, colPeriodMonths)

                ' Cleared because SelectSourceCompanyRecord received this collection as well.
                objCompanyMonths.Clear()

                For clngMonthIndex = 1 To colPeriodMonths.Count

                    'Create the new record in the collection
                    objCompanyMonth = objCompanyMonths.Add("")

                    With objCompanyMonth
                        .FKCompany = CLng(cintPKCompany)
                        .MonthNumber = colPeriodMonths(clngMonthIndex).MonthNumber
                        .MonthStartDate = colPeriodMonths(clngMonthIndex).MonthStartDate
                        .MonthEndDate = colPeriodMonths(clngMonthIndex).MonthEndDate
                        .PayDate = colPeriodMonths(clngMonthIndex).PayDate

                    End With

                Next clngMonthIndex

                ' A positive DateOfEachMonth selects fixed day-of-month dates, passed as an
                ' Integer together with the first monthly period end date. Zero or a negative
                ' value falls back to a weekday pattern built from DayOfWeek and
                ' WeekNumberOfMonth. For example, 25 takes the first branch and 0 takes the
                ' second.
                If objDefaultCompany.DateOfEachMonth > 0 Then

                    GenerateTaxMonthsWithSameDates(CInt(objDefaultCompany.DateOfEachMonth), objDefaultCompany.FirstMonthlyPayPeriodEndDate, objCompanyMonths)

                Else

                    GenerateTaxMonthsWithDifferentDates(CInt(objDefaultCompany.DayOfWeek), CInt(objDefaultCompany.WeekNumberOfMonth), objDefaultCompany.FirstMonthlyPayPeriodEndDate, objCompanyMonths)

                End If

                'Insert eoy records for CL066 report that are required for each company
                InsertEOYTotals(cintPKCompany)

                colGLs = New clsGeneralLedgers
                ' Reads back the ledgers of the new company. The first one found, or a new
                ' modifiable ledger with an empty code when there are none, becomes the ledger of
                ' every imported addition and deduction.
                cblnCompanySet = gobjCYRITO.TorteTecSelectEntityByFK("GeneralLedger", "Company", CInt(cintPKCompany), colGLs)

                'Create a GL record 
                If colGLs.Count = 0 Then

                    objGeneralLedger = New clsGeneralLedger

                    With objGeneralLedger
                        .FKCompany = CLng(cintPKCompany)
                        .GLCode = ""
                        .GLDescription = ""
                        .Modifiable = True

                    End With

                    ' The key of this object is later copied into FKGeneralLedger on each addition
                    ' and deduction.
                    InsertGLRecord(objGeneralLedger)

                Else

                    objGeneralLedger = colGLs.Item(1)

                End If

                'We should insert None Records for AEGroups and PaymentSources if no source files exist
                'so that if a PensionFund table row references -1 for the Payment Source, if not found in
                'Source data, then the Import should default the value to a NONE target record.
                'AEGroupPaymentProcessing
                AddNoneRecordForAEGroup(cintPKCompany)

                'PaymentSourceProcessing
                AddNoneRecordForPaymentSource(cintPKCompany)

                ' The folder is SourceFolder plus the company name, so SourceFolder must already
                ' end with a path separator. The messages add a backslash before the file name.
                cstrInputFileFolder = gobjGlobalData.SourceFolder & vstrCompanyName

                ' A False result is explained by the first cause that applies: missing file,
                ' unknown field name, then wrong field count. If none applies, no message is
                ' written. In every False case the addition/deduction import is skipped.
                If ValidInputFileFormat(cstrInputFileFolder, "ADDITIONDEDUCTION.CSV", cblnFileExists, cstrInvalidField, cintExpectedNumFields) = False Then
                    If cblnFileExists = False Then
                        WriteToFile("* " & cstrInputFileFolder & "\AdditionDeduction.csv does not exist.", False, "")

                    ElseIf cstrInvalidField <> "" Then

                        WriteToFile("*" & cstrInvalidField & " field does not exist within " & cstrInputFileFolder & "\AdditionDeduction.csv", False, "")

                    ElseIf cintExpectedNumFields <> 0 Then
                        ' The expected count of 20 appears only in the message text; the check
                        ' itself is done by ValidInputFileFormat.
                        WriteToFile(vbNewLine & "* " & cstrInputFileFolder & "\AdditionDeduction.csv contains the wrong number of fields." & vbNewLine & "It should contain " & 20 & " but currently contains " & cintExpectedNumFields, False, "")

                    End If

                    ' Module-level flag, so leaving it False tells later processing for this
                    ' company that no additions or deductions were imported.
                    mblnCompanyAdditionDeductionsExist = False

                Else
                    ' Set before any rows are read, so it stays True even if the file holds no
                    ' data rows.
                    mblnCompanyAdditionDeductionsExist = True
                    'Reads the records within the addition deduction source table
                    'specified by source company. 
                    'Must pass both parameter ByRef , below
                    PopulateSourceAdditionDeductions(gobjGlobalData.SourceFolder, vstrCompanyName, objSourceAddDeds)

                    'One record processed at a time here
                    'One Collection per Company processed

                    For Each objSourceAddDed In objSourceAddDeds.CollectionObj

                        ' A new target record is made for each source row, so no values carry over
                        ' from the previous row.
                        objAdditionDeduction = New clsAdditionDeduction

                        With objAdditionDeduction

                            .FKCompany = CLng(cintPKCompany)
                            ' Text flags count as true only for YES, Y, TRUE or T in any letter
                            ' case, or exactly -1 or 1. So yes and t give True, while No, 0 or 2
                            ' give False. An empty Addition makes the row a deduction.
                            If objSourceAddDed.Addition = "" Then
                                .Addition = False

                            Else
                                .Addition = UCase(objSourceAddDed.Addition) = "YES" Or UCase(objSourceAddDed.Addition) = "Y" Or UCase(objSourceAddDed.Addition) = "TRUE" Or UCase(objSourceAddDed.Addition) = "T" Or objSourceAddDed.Addition = "-1" Or objSourceAddDed.Addition = "1"
                            End If

                            ' Defaults come from the company's section first. If
                            ' PopulateDefaultAddition reports failure, the None section key is
                            ' fetched and the defaults are applied from it, and the result of that
                            ' second attempt is not checked. Deductions below follow the same
                            ' pattern.
                            If .Addition Then
                                If Not PopulateDefaultAddition(cintPKSection, objAdditionDeduction) Then
                                    gobjCYRITO.ReturnNoneSectionPK(cintNoneSectionPK)
                                    PopulateDefaultAddition(cintNoneSectionPK, objAdditionDeduction)
                                End If

                            Else

                                'Populate the deduction record with the default values
                                '=================================================================

                                'Must pass both parameters ByRef , below
                                If Not PopulateDefaultDeduction(cintPKSection, objAdditionDeduction) Then
                                    gobjCYRITO.ReturnNoneSectionPK(cintNoneSectionPK)
                                    PopulateDefaultDeduction(cintNoneSectionPK, objAdditionDeduction)

                                End If
                            End If

                            ' Every row gets the ledger chosen above, replacing any ledger set by
                            ' the defaults.
                            .FKGeneralLedger = objGeneralLedger.PKGeneralLedger
                            .Display = True
                            .Description = objSourceAddDed.Description
                            .ShortDesc = objSourceAddDed.ShortDesc

                            ' For Tax through QE, an empty source value leaves the flag as set by
                            ' the default addition or deduction. Only non-empty text replaces it,
                            ' using the same true-value list as Addition.
                            If Not objSourceAddDed.Tax = "" Then
                                .Tax = UCase(objSourceAddDed.Tax) = "YES" Or UCase(objSourceAddDed.Tax) = "Y" Or UCase(objSourceAddDed.Tax) = "TRUE" Or UCase(objSourceAddDed.Tax) = "T" Or objSourceAddDed.Tax = "-1" Or objSourceAddDed.Tax = "1"
                            End If

                            If Not objSourceAddDed.NIC = "" Then
                                .NIC = UCase(objSourceAddDed.NIC) = "YES" Or UCase(objSourceAddDed.NIC) = "Y" Or UCase(objSourceAddDed.NIC) = "TRUE" Or UCase(objSourceAddDed.NIC) = "T" Or objSourceAddDed.NIC = "-1" Or objSourceAddDed.NIC = "1"
                            End If

                            If Not objSourceAddDed.Pension = "" Then
                                .Pension = UCase(objSourceAddDed.Pension) = "YES" Or UCase(objSourceAddDed.Pension) = "Y" Or UCase(objSourceAddDed.Pension) = "TRUE" Or UCase(objSourceAddDed.Pension) = "T" Or objSourceAddDed.Pension = "-1" Or objSourceAddDed.Pension = "1"
                            End If

                            If Not objSourceAddDed.Holiday = "" Then
                                .Holiday = UCase(objSourceAddDed.Holiday) = "YES" Or UCase(objSourceAddDed.Holiday) = "Y" Or UCase(objSourceAddDed.Holiday) = "TRUE" Or UCase(objSourceAddDed.Holiday) = "T" Or objSourceAddDed.Holiday = "-1" Or objSourceAddDed.Holiday = "1"
                            End If

                            If Not objSourceAddDed.Grossup = "" Then
                                .GrossUp = UCase(objSourceAddDed.Grossup) = "YES" Or UCase(objSourceAddDed.Grossup) = "Y" Or UCase(objSourceAddDed.Grossup) = "TRUE" Or UCase(objSourceAddDed.Grossup) = "T" Or objSourceAddDed.Grossup = "-1" Or objSourceAddDed.Grossup = "1"
                            End If

                            ' Numeric columns go through CDbl or CLng, and empty text gives 0. Any
                            ' non-empty text that is not a number raises an exception, which is
                            ' rethrown and ends this company's import after the rows already
                            ' inserted.
                            If objSourceAddDed.Multiplier = "" Then
                                .Multiplier = 0
                            Else
                                .Multiplier = CDbl(objSourceAddDed.Multiplier)
                            End If

                            If objSourceAddDed.OptionalRate = "" Then
                                .OptionalRate = 0
                            Else
                                .OptionalRate = CDbl(objSourceAddDed.OptionalRate)
                            End If

                            ' Unlike the flags above, ReducingBalance and CarryForwardDeficit are
                            ' forced to False when empty instead of keeping the default.
                            If objSourceAddDed.ReducingBalance = "" Then
                                .ReducingBalance = False
                            Else
                                .ReducingBalance = UCase(objSourceAddDed.ReducingBalance) = "YES" Or UCase(objSourceAddDed.ReducingBalance) = "Y" Or UCase(objSourceAddDed.ReducingBalance) = "TRUE" Or UCase(objSourceAddDed.ReducingBalance) = "T" Or objSourceAddDed.ReducingBalance = "-1" Or objSourceAddDed.ReducingBalance = "1"
                            End If

                            If objSourceAddDed.CarryForwardDeficit = "" Then
                                .CarryForwardDeficit = False
                            Else
                                .CarryForwardDeficit = UCase(objSourceAddDed.CarryForwardDeficit) = "YES" Or UCase(objSourceAddDed.CarryForwardDeficit) = "Y" Or UCase(objSourceAddDed.CarryForwardDeficit) = "TRUE" Or UCase(objSourceAddDed.CarryForwardDeficit) = "T" Or objSourceAddDed.CarryForwardDeficit = "-1" Or objSourceAddDed.CarryForwardDeficit = "1"
                            End If

                            ' An empty priority becomes -1. CLng rounds a fractional value to the
                            ' nearest even number, so 2.5 becomes 2 and 3.5 becomes 4.
                            If objSourceAddDed.PayslipPriority = "" Then
                                .PayslipPriority = -1
                            Else
                                .PayslipPriority = CLng(objSourceAddDed.PayslipPriority)
                            End If

                            If Not objSourceAddDed.BACSDeduction = "" Then
                                .BACSDeduction = UCase(objSourceAddDed.BACSDeduction) = "YES" Or UCase(objSourceAddDed.BACSDeduction) = "Y" Or UCase(objSourceAddDed.BACSDeduction) = "TRUE" Or UCase(objSourceAddDed.BACSDeduction) = "T" Or objSourceAddDed.BACSDeduction = "-1" Or objSourceAddDed.BACSDeduction = "1"
                            End If

                            If Not objSourceAddDed.HolidayCredits = "" Then
                                .HolidayCredits = UCase(objSourceAddDed.HolidayCredits) = "YES" Or UCase(objSourceAddDed.HolidayCredits) = "Y" Or UCase(objSourceAddDed.HolidayCredits) = "TRUE" Or UCase(objSourceAddDed.HolidayCredits) = "T" Or objSourceAddDed.HolidayCredits = "-1" Or objSourceAddDed.HolidayCredits = "1"
                            End If

                            If Not objSourceAddDed.HolidayPay = "" Then
                                .HolidayPay = UCase(objSourceAddDed.HolidayPay) = "YES" Or UCase(objSourceAddDed.HolidayPay) = "Y" Or UCase(objSourceAddDed.HolidayPay) = "TRUE" Or UCase(objSourceAddDed.HolidayPay) = "T" Or objSourceAddDed.HolidayPay = "-1" Or objSourceAddDed.HolidayPay = "1"
                            End If

                            If Not objSourceAddDed.AttachableEarnings = "" Then
                                .AttachableEarnings = UCase(objSourceAddDed.AttachableEarnings) = "YES" Or UCase(objSourceAddDed.AttachableEarnings) = "Y" Or UCase(objSourceAddDed.AttachableEarnings) = "TRUE" Or UCase(objSourceAddDed.AttachableEarnings) = "T" Or objSourceAddDed.AttachableEarnings = "-1" Or objSourceAddDed.AttachableEarnings = "1"
                            End If

                            If Not objSourceAddDed.Var = "" Then
                                .Var = UCase(objSourceAddDed.Var) = "YES" Or UCase(objSourceAddDed.Var) = "Y" Or UCase(objSourceAddDed.Var) = "TRUE" Or UCase(objSourceAddDed.Var) = "T" Or objSourceAddDed.Var = "-1" Or objSourceAddDed.Var = "1"
                            End If

                            If Not objSourceAddDed.QE = "" Then
                                .QualifyingEarnings = UCase(objSourceAddDed.QE) = "YES" Or UCase(objSourceAddDed.QE) = "Y" Or UCase(objSourceAddDed.QE) = "TRUE" Or UCase(objSourceAddDed.QE) = "T" Or objSourceAddDed.QE = "-1" Or objSourceAddDed.QE = "1"
                            End If

                            ' Lock and modification fields are reset to the shared default value,
                            ' and the creation date is the moment of import.
                            .Modifiable = True
                            .LockedDate = dtm_DEFAULT_VALUE_SETTING
                            .LockedBy = ""
                            .CreationDate = Now
                            .ModificationDate = dtm_DEFAULT_VALUE_SETTING

                            ' The (None) department key for this company is looked up again for
                            ' every row and stored as the row's department.
                            IdentifyDepartmentRecord("(None)", cintPKCompany, cintPKNoDepartment)
                            .FKDepartment = CLng(cintPKNoDepartment)

                        End With 'objAdditionDeduction

                        InsertAddDedRecord(objAdditionDeduction)

                        ' The new target key is written back onto the source row. objSourceAddDeds
                        ' is later passed to ProcessCompanyEmployees, so that call can map each
                        ' source addition or deduction to its imported row.
                        objSourceAddDed.PKAdditionDeductionQTAC = CInt(objAdditionDeduction.PKAdditionDeduction)

                    Next objSourceAddDed 'For Each objSourceAddDed... command

                End If 'If ValidInputFileFormat(cstrInputFileFolder...


                cstrInputFileFolder = gobjGlobalData.SourceFolder & vstrCompanyName

                ' Pension import uses the same validation pattern, with 27 fields named in the
                ' message. A failure skips all pension funds and leaves mblnCompanyPensionsExist
                ' False.
                If ValidInputFileFormat(cstrInputFileFolder, "PENSION.CSV", cblnFileExists, cstrInvalidField, cintExpectedNumFields) = False Then
                    If cblnFileExists = False Then
                        WriteToFile("* " & cstrInputFileFolder & "\Pension.csv does not exist", False, "")

                    ElseIf cstrInvalidField <> "" Then
                        WriteToFile("* " & cstrInvalidField & " field does not exist within " & cstrInputFileFolder & "\Pension.csv", False, "")

                    ElseIf cintExpectedNumFields <> 0 Then
                        WriteToFile(vbNewLine & "* " & cstrInputFileFolder & "\Pension.csv contains the wrong number of fields." & vbNewLine & "It should contain " & 27 & " but currently contains " & cintExpectedNumFields, False, "")

                    End If

                    mblnCompanyPensionsExist = False

                Else

                    ' Set before the rows are read, so it stays True even when the file holds no
                    ' data rows.
                    mblnCompanyPensionsExist = True
                    ' Source pension rows are read once per company into objSourcePensions, which
                    ' is also passed on to employee processing.
                    PopulateSourcePensions(gobjGlobalData.SourceFolder, vstrCompanyName, objSourcePensions)

                    ' Every imported pension fund gets the company's None ledger, not the ledger
                    ' used for additions and deductions.
                    gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", cintPKCompany, cintPKNoGL)
                    ' AE groups and payment sources are loaded once per company and handed to
                    ' ProcessAEGroup and ProcessPaymentSource, which resolve each pension's source
                    ' text against them.
                    SelectAEGroupsByCompany(colAEGroups, cintPKCompany)
                    SelectPaymentSources(colPaymentSources, cintPKCompany)

                    ' Replaced for each company. It maps each source pension key, as text, to the
                    ' new target key, as text. A VB Collection rejects a duplicate key with an
                    ' exception, so two source pensions sharing a key end the import through the
                    ' rethrow below.
                    gcolPensions = New Collection

                    For Each objSourcePension In objSourcePensions.CollectionObj

                        objPensionFund = New clsPensionFund

                        With objPensionFund
                            .FKCompany = CLng(cintPKCompany)
                            .FKGeneralLedger = CLng(cintPKNoGL)

                            ' Text columns end up equal to the source value, empty text included.
                            If objSourcePension.PensionFundName = "" Then
                                .PensionFundName = ""
                            Else
                                .PensionFundName = objSourcePension.PensionFundName
                            End If

                            If objSourcePension.SchemeRef = "" Then
                                .SchemeRef = ""
                            Else
                                .SchemeRef = objSourcePension.SchemeRef
                            End If

                            If objSourcePension.SCONCOMP = "" Then
                                .SCONCOMP = ""
                            Else
                                .SCONCOMP = objSourcePension.SCONCOMP
                            End If

                            ' Scheme type and selection columns are whole numbers: empty gives 0,
                            ' and any other text goes through CLng.
                            If objSourcePension.SCONCOMPSchemeType = "" Then
                                .SCONCOMPSchemeType = 0
                            Else
                                .SCONCOMPSchemeType = CLng(objSourcePension.SCONCOMPSchemeType)
                            End If

                            If objSourcePension.SCONCOSR = "" Then
                                .SCONCOSR = ""
                            Else
                                .SCONCOSR = objSourcePension.SCONCOSR
                            End If

                            If objSourcePension.SCONCOSRSuffix = "" Then
                                .SCONCOSRSuffix = ""
                            Else
                                .SCONCOSRSuffix = objSourcePension.SCONCOSRSuffix
                            End If

                            If objSourcePension.SCONCOSRSchemeType = "" Then
                                .SCONCOSRSchemeType = 0
                            Else
                                .SCONCOSRSchemeType = CLng(objSourcePension.SCONCOSRSchemeType)
                            End If

                            ' Boolean pension columns use the same true-value list as additions,
                            ' and empty means False.
                            If objSourcePension.IRAPP = "" Then
                                .IRAPP = False
                            Else
                                .IRAPP = UCase(objSourcePension.IRAPP) = "YES" Or UCase(objSourcePension.IRAPP) = "Y" Or UCase(objSourcePension.IRAPP) = "TRUE" Or UCase(objSourcePension.IRAPP) = "T" Or objSourcePension.IRAPP = "-1" Or objSourcePension.IRAPP = "1"
                            End If

                            If objSourcePension.ECONSCONSelection = "" Then
                                .ECONSCONSelection = 0
                            Else
                                .ECONSCONSelection = CLng(objSourcePension.ECONSCONSelection)
                            End If

                            If objSourcePension.GrossLessBasicRateTax = "" Then
                                .GrossLessBasicRateTax = False
                            Else
                                .GrossLessBasicRateTax = UCase(objSourcePension.GrossLessBasicRateTax) = "YES" Or UCase(objSourcePension.GrossLessBasicRateTax) = "Y" Or UCase(objSourcePension.GrossLessBasicRateTax) = "TRUE" Or UCase(objSourcePension.GrossLessBasicRateTax) = "T" Or objSourcePension.GrossLessBasicRateTax = "-1" Or objSourcePension.GrossLessBasicRateTax = "1"
                            End If

                            If objSourcePension.Holiday = "" Then
                                .Holiday = False
                            Else
                                .Holiday = UCase(objSourcePension.Holiday) = "YES" Or UCase(objSourcePension.Holiday) = "Y" Or UCase(objSourcePension.Holiday) = "TRUE" Or UCase(objSourcePension.Holiday) = "T" Or objSourcePension.Holiday = "-1" Or objSourcePension.Holiday = "1"
                            End If

                            If objSourcePension.DefaultAEPension = "" Then
                                .DefaultAEPension = False
                            Else
                                .DefaultAEPension = UCase(objSourcePension.DefaultAEPension) = "YES" Or UCase(objSourcePension.DefaultAEPension) = "Y" Or UCase(objSourcePension.DefaultAEPension) = "TRUE" Or UCase(objSourcePension.DefaultAEPension) = "T" Or objSourcePension.DefaultAEPension = "-1" Or objSourcePension.DefaultAEPension = "1"
                            End If

                            If objSourcePension.QualifyingScheme = "" Then
                                .QualifyingScheme = False
                            Else
                                .QualifyingScheme = UCase(objSourcePension.QualifyingScheme) = "YES" Or UCase(objSourcePension.QualifyingScheme) = "Y" Or UCase(objSourcePension.QualifyingScheme) = "TRUE" Or UCase(objSourcePension.QualifyingScheme) = "T" Or objSourcePension.QualifyingScheme = "-1" Or objSourcePension.QualifyingScheme = "1"
                            End If

                            ' The beneficiary list is reloaded for each pension before the source
                            ' beneficiary text is matched against it.
                            SelectBeneficiarys(colBeneficiarys)
                            IdentifyBeneficiaryRecord(objSourcePension.Beneficiary, colBeneficiarys, clngPKBeneficiary)
                            .FKBeneficiary = clngPKBeneficiary

                            'It was decided to import the AEGroupName values as entered within the database
                            'and to ensure uniqueness, etc within the database
                            'but alter the migration scripts so that it can use the existing data to support the BEES/BEER translation
                            ProcessAEGroup(objSourcePension.AEGroup, CInt(cintPKCompany), colAEGroups, clngPKAEGroup)
                            ' Each call turns the pension's source text into a target key, held in
                            ' clngPKAEGroup or clngPKPaymentSouce for the assignments below.
                            ProcessPaymentSource(objSourcePension.PaymentSource, CInt(cintPKCompany), colPaymentSources, clngPKPaymentSouce)

                            If clngPKAEGroup > 0 Then
                                .FKAEGroup = clngPKAEGroup
                            End If

                            If clngPKPaymentSouce > 0 Then
                                .FKPaymentSource = clngPKPaymentSouce
                            End If

                            ' After these two lines the fund holds whatever keys the lookups
                            ' produced, zero or negative values included.
                            .FKAEGroup = clngPKAEGroup
                            .FKPaymentSource = clngPKPaymentSouce

                            ' An empty AE pension type is stored as -1.
                            If objSourcePension.AEPensionType = "" Then
                                .AEPensionType = -1
                            Else
                                .AEPensionType = CLng(objSourcePension.AEPensionType)
                            End If

                            If objSourcePension.SalaryExchange = "" Then
                                .SalaryExchange = False
                            Else
                                .SalaryExchange = UCase(objSourcePension.SalaryExchange) = "YES" Or UCase(objSourcePension.SalaryExchange) = "Y" Or UCase(objSourcePension.SalaryExchange) = "TRUE" Or UCase(objSourcePension.SalaryExchange) = "T" Or objSourcePension.SalaryExchange = "-1" Or objSourcePension.SalaryExchange = "1"
                            End If

                            ' Money and percentage columns use CDbl, with 0 for empty. For
                            ' example, an EePercentage of 5 is stored as 5 and an empty
                            ' ErPercentage as 0.
                            If objSourcePension.ErNICReinvestment = "" Then
                                .ErNICReinvestment = 0
                            Else
                                .ErNICReinvestment = CDbl(objSourcePension.ErNICReinvestment)
                            End If

                            If objSourcePension.MaxContribution = "" Then
                                .MaxContribution = False
                            Else
                                .MaxContribution = UCase(objSourcePension.MaxContribution) = "YES" Or UCase(objSourcePension.MaxContribution) = "Y" Or UCase(objSourcePension.MaxContribution) = "TRUE" Or UCase(objSourcePension.MaxContribution) = "T" Or objSourcePension.MaxContribution = "-1" Or objSourcePension.MaxContribution = "1"
                            End If

                            If objSourcePension.MaximumContribution = "" Then
                                .MaximumContribution = 0
                            Else
                                .MaximumContribution = CDbl(objSourcePension.MaximumContribution)
                            End If

                            If objSourcePension.EmployeeCalcBetweenAELowerAndUpper = "" Then
                                .EmployeeCalcBetweenAELowerAndUpper = False
                            Else
                                .EmployeeCalcBetweenAELowerAndUpper = UCase(objSourcePension.EmployeeCalcBetweenAELowerAndUpper) = "YES" Or UCase(objSourcePension.EmployeeCalcBetweenAELowerAndUpper) = "Y" Or UCase(objSourcePension.EmployeeCalcBetweenAELowerAndUpper) = "TRUE" Or UCase(objSourcePension.EmployeeCalcBetweenAELowerAndUpper) = "T" Or objSourcePension.EmployeeCalcBetweenAELowerAndUpper = "-1" Or objSourcePension.EmployeeCalcBetweenAELowerAndUpper = "1"
                            End If

                            If objSourcePension.ErCalcBetweenAELowerAndUpper = "" Then
                                .ErCalcBetweenAELowerAndUpper = False
                            Else
                                .ErCalcBetweenAELowerAndUpper = UCase(objSourcePension.ErCalcBetweenAELowerAndUpper) = "YES" Or UCase(objSourcePension.ErCalcBetweenAELowerAndUpper) = "Y" Or UCase(objSourcePension.ErCalcBetweenAELowerAndUpper) = "TRUE" Or UCase(objSourcePension.ErCalcBetweenAELowerAndUpper) = "T" Or objSourcePension.ErCalcBetweenAELowerAndUpper = "-1" Or objSourcePension.ErCalcBetweenAELowerAndUpper = "1"
                            End If

                            If objSourcePension.MaximumContribution = "" Then
                                .MaximumContribution = 0
                            Else
                                .MaximumContribution = CDbl(objSourcePension.MaximumContribution)
                            End If

                            If objSourcePension.EePercentage = "" Then
                                .EePercentage = 0
                            Else
                                .EePercentage = CDbl(objSourcePension.EePercentage)
                            End If

                            If objSourcePension.ErPercentage = "" Then
                                .ErPercentage = 0
                            Else
                                .ErPercentage = CDbl(objSourcePension.ErPercentage)
                            End If

                            ' Same lock and date defaults as for additions and deductions.
                            .LockedDate = dtm_DEFAULT_VALUE_SETTING
                            .LockedBy = ""
                            .CreationDate = Now
                            .ModificationDate = dtm_DEFAULT_VALUE_SETTING

                        End With

                        ' Insertion comes before the mapping below, which reads PKPensionFund from
                        ' this object.
                        InsertPensionFundRecord(objPensionFund)

                        'GLOBAL COLLECTION OBJECT
                        'ADD A NEW PENSIONS RECORD TO GLOBAL COLLECTION OBJECT
                        'COLOBJNAME.ADD(PENSIONFUND.PK GOES INTO COL.ITEM, SOURCE PENSIONFUND.PK GOES INTO COL.KEY)
                        gcolPensions.Add(CStr(objPensionFund.PKPensionFund), CStr(objSourcePension.PKPensionFund))

                    Next objSourcePension


                End If

                'Select the PensionFunds related to this Company
                'so that the Company.FKAEPensionSchemeType value
                'can be set based upon the matching pension fund name
                colPensionFunds = New clsPensionFunds
                ' Reads back every pension fund of the company and compares each name with the
                ' company's source PensionFundName. The PKPensionFund of the matching fund becomes
                ' objCompany.FKAEPensionSchemeType, and when names repeat the last match wins.
                cblnCompanySet = gobjCYRITO.TorteTecSelectEntityByFK("PensionFund", "Company", CInt(objCompany.PKCompany), colPensionFunds)

                If colPensionFunds.Count > 0 Then

                    For Each objPensionFund In colPensionFunds.CollectionObj

                        If objPensionFund.PensionFundName = objSourceCompany.PensionFundName Then
                            objCompany.FKAEPensionSchemeType = objPensionFund.PKPensionFund
                        End If

                    Next 'objPensionFund - PensionFunds collection object

                End If


                ' Saves the company again after all earlier steps, persisting the pension link.
                ' Its result becomes the function's return value.
                cblnCompanySet = gobjCYRITO.TorteTecUpdateEntity("Company", objCompany)

                'Read the User entities and for each one assign a UserCompany record
                'linking the user to the new company
                colUsers = New clsUsers

                ' Every user selected from the target database gets a UserCompany row for the new
                ' company.
                If gobjCYRITO.TorteTecSelectEntities("User", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colUsers) Then

                    'Insert a UserCompany row for each User x Company combination
                    '-------------------------------------------------------------

                    For intIndex = 1 To colUsers.Count

                        ' cintIndex is reset to 1 before each call. objUserCompany is the same
                        ' instance for every user, filled by SelectSourceUserRecord just before
                        ' each insert.
                        cintIndex = 1
                        clngPKUser = CInt(colUsers.Item(intIndex).PKUser)

                        SelectSourceUserRecord(vlngCompanyNumber, cintPKCompany, cintIndex, clngPKUser, objUserCompany)

                        InsertUserCompanyRecord(objUserCompany)

                    Next 'Users
                End If

                'User Company link to the new Company is also added to the SVR
                AddUserCompanyForSVR(cintPKCompany)


                '1.2   A Company Overtime rate of Time + 1/3 is used and the default rate has been set to 1.3333. Please amend this in Company Additions if necessary.

                If blnTwoThirdsOfTimeExists = True Then
                    WriteToFile("* A Company Overtime rate of Time + 1/3 is used and the default rate has been set to 1.3333. Please amend this in Company Additions if necessary.", False, "")
                End If

                '1.1   A rate of Time + 1/2 has been assigned to all employees with an addition short description of OVT. Please amend this in Company Additions if necessary. 
                If blnTimePlusHalfExists = True Then
                    WriteToFile("* A rate of Time + 1/2 has been assigned to all employees with an addition short description of OVT. Please amend this in Company Additions if necessary.", False, "")
                End If


                ' Employee processing runs last because it is handed the company key, the section
                ' and the source collections produced above.
                cstrInputFileFolder = gobjGlobalData.SourceFolder & vstrCompanyName

                If ValidInputFileFormat(cstrInputFileFolder, "EMPLOYEE.CSV", cblnFileExists, cstrInvalidField, cintExpectedNumFields) = False Then
                    If cblnFileExists = False Then
                        WriteToFile("* " & cstrInputFileFolder & "\Employee.csv does not exist", False, "")

                    ElseIf cstrInvalidField <> "" Then
                        WriteToFile("* " & cstrInvalidField & " field does not exist within " & cstrInputFileFolder & "\Employee.csv", False, "")

                    ElseIf cintExpectedNumFields <> 0 Then
                        ' As with the other files, 109 appears only in the message text.
                        WriteToFile(vbNewLine & "* " & cstrInputFileFolder & "\Employee.csv contains the wrong number of fields." & vbNewLine & "It should contain " & 109 & " but currently contains " & cintExpectedNumFields, False, "")

                    End If

                Else

                    'Clear the Warning flags
                    mblnBFFileWarning = False
                    ' These warning flags are module-level and cleared for each company, so
                    ' warnings raised during employee processing belong to this company alone.
                    mblnAEOFileWarning = False

                    ' The source addition/deduction rows passed here now carry their target keys,
                    ' alongside the source pensions, the source company and the company's
                    ' PostponeAssessonStaging value.
                    ProcessCompanyEmployees(vlngCompanyNumber, cintPKCompany, vcolLUTaxYears, vcolLUTitles, vcolLUNICodes, vcolLUPayrollStatuss, vcolLUPaymentMethods, vcolLUPayFrequencys, vcolLUPensionSchemeTypesMain, vcolLUPensionSchemeTypesAdd, rcolLUVPDBNames, objSourceAddDeds, objSourcePensions, objSourceCompany, vblnP45CheckUsePreBudgetTaxRates, objCompany.PostponeAssessonStaging, cintPKSection)

                End If 'If ValidInputFileFormat(cstrInputFileFolder, "EMPLOYEE.CSV", cblnFileExists, cstrInvalidField) = False Then

            Else
                ' Reached when SelectSourceCompanyRecord reports no data. cblnCompanySet is False
                ' here, so the function returns False after the message.
                DisplayMessageExclamation("Can't read data for Company number " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(vlngCompanyNumber, "") & ".")

            End If

            Return cblnCompanySet

        Catch errException As Exception
            ' Throw with no argument rethrows the same exception with its stack intact. The
            ' Finally block runs before it propagates.
            Throw

        Finally
            ' Only releases local references; it does not undo any database work done above.
            objBankAccount = Nothing
            objCompany = Nothing
            objCompanyMonth = Nothing
            objCompanyWeek = Nothing
            objCompanyStandardGL = Nothing
            objDivision = Nothing
            objDepartment = Nothing
            objLocation = Nothing
            objGeneralLedger = Nothing
            objAdditionDeduction = Nothing
            objPensionFund = Nothing
            objUserCompany = Nothing
            objLUNICode = Nothing
            objLUPayFrequency = Nothing
            objLUPaymentMethod = Nothing
            objLUPayrollStatus = Nothing
            objLUPensionSchemeType = Nothing
            objLUTaxYear = Nothing
            objLUTitle = Nothing
            objCompanyMonths = Nothing
            objCompanyWeeks = Nothing
            colGLs = Nothing
            colAdEDs = Nothing
            colPensionFunds = Nothing
            colTarget = Nothing
            colSource = Nothing
        End Try

    End Function

#End Region

End Module
