Imports System.Data.SqlClient
Imports ADODB


Partial Module modProcessing

    ''' <summary>
    ''' This function obtains details of a company from the source tables and commences the process of
    ''' migrating them to the target equivalents.
    ''' </summary>
    Public Function ProcessCompany _
        (ByVal vobjCompany As QTAC1718BLEOY.clsCompany, ByVal vstrPayFreqMigrate As String, ByVal vblnCompanyAlreadyExists As Boolean, ByVal vblnRTIEnabled As Boolean) As Boolean

        ' Any runtime error skips the remaining steps and goes to ProcessCompany_Error, which
        ' raises it again. Nothing in this function removes records already inserted.
        On Error GoTo ProcessCompany_Error

        Dim blnDateChanged As Boolean
        Dim intFKBankAccount As Integer
        Dim intFKSection As Long
        Dim intFKLUPayFrequency As Long
        Dim intFKLUBACSFileFormat As Long
        Dim intFKLUNICode As Long
        Dim intFKLUPensionSchemeType As Long
        Dim intFKAELUPensionSchemeType As Long
        Dim intFKLUPaymentMethod As Long
        Dim intFKLUInvoiceFrequency As Integer
        Dim intFKAEPensionFund As Long
        Dim intTargetCompanyKey As Integer
        Dim intEmployeePensionLimitsCountEQZero As Integer
        Dim intEmployeePensionLimitsCountNotEQZero As Integer
        Dim intEmployerPensionLimitsCountEQZero As Integer
        Dim intEmployerPensionLimitsCountNotEQZero As Integer
        Dim intTotalEmployee As Integer
        Dim objCompany As New QTAC1718BLEOY.clsCompany
        Dim objCompanyMonths As New QTAC1718BLEOY.clsCompanyMonths
        Dim objCompanyWeeks As New QTAC1718BLEOY.clsCompanyWeeks
        Dim objCompanyTwoWeeks As New QTAC1718BLEOY.clsCompanyTwoWeeks
        Dim objCompanyFourWeeks As New QTAC1718BLEOY.clsCompanyFourWeeks
        Dim objCompanyExtension As QTAC1718BLEOY.clsCompanyExtension
        Dim objCompanyTwoWeek As New QTAC1718BLEOY.clsCompanyTwoWeek
        Dim objCompanyFourWeek As New QTAC1718BLEOY.clsCompanyFourWeek
        Dim objUserCompanys As New QTAC1718BLEOY.clsUserCompanys
        Dim objCompanyExtensions As New QTAC1718BLEOY.clsCompanyExtensions
        Dim objCompanyMonths1819 As New CYRITO.clsCompanyMonths
        Dim objCompanyWeeks1819 As New CYRITO.clsCompanyWeeks
        Dim objUserCompanys1819 As New CYRITO.clsUserCompanys
        Dim objCompanyYE As New CYRITO.clsCompany
        Dim objAEContacts1718 As New QTAC1718BLEOY.clsAEContacts
        Dim objAEContacts1819 As New CYRITO.clsAEContacts
        Dim blnCompanyAlreadyExist As Boolean = False
        Dim objEmployees As New QTAC1718BLEOY.clsEmployees
        Dim objEmployee1718 As New QTAC1718BLEOY.clsEmployee
        Dim objPensionFunds As CYRITO.clsPensionFunds
        Dim objPensionFund As CYRITO.clsPensionFund
        Dim blnOperationSuccessful As Boolean
        Dim rstEmployeePensionFund As Recordset
        Dim strSQL As String = ""
        Dim objMetaData As New VALRAVAN.clsMetaData
        Dim mdtbMetadata As New DataTable
        Dim strEEAddressOne As String = ""
        Dim strEEAddressOther As String = ""
        Dim strEEAddress As String = ""
        Dim blnRecordsExists As Boolean = False
        Dim blnCompanyMigratedOK As Boolean = True
        Dim blnIsCompanyMigrated As Boolean
        Dim cmdSQL As SqlCommand
        Dim cnnSQL As SqlConnection

        Call WriteToFile("", True, "")

        ' New portal records are checked first, and updates only when there are none. Either one
        ' blocks the migration of this company. CompanyCount is raised only when both checks are
        ' clear.
        If AreThereOutstandingNewRecordsFromThePortal(vobjCompany.WPKCompany, vobjCompany.CompanyName) Then
            blnIsCompanyMigrated = False
            blnRecordsExists = True
        Else
            If AreThereOutstandingUpdatesFromThePortal(vobjCompany.WPKCompany, vobjCompany.CompanyName) Then
                blnIsCompanyMigrated = False
                blnRecordsExists = True
            Else
                gobjGlobalData.CompanyCount = gobjGlobalData.CompanyCount + 1
                blnIsCompanyMigrated = True ' Set flag to true if no EE outstanding record.
            End If
        End If


        ' Displays progress information.
        gfrmMainObject.DisplayProgress()

        ' Called before any employee of this company is processed. The uplift comment file for the
        ' company is written after the pension-fund pass.
        Call ClearEmployeePensionUpliftCount()

        gobjGlobalData.CompanyName = vobjCompany.CompanyName

        ' CInt raises an overflow for keys above 2,147,483,647, which reaches the error handler.
        Dim intCompanyKey As Integer = CInt(vobjCompany.PKCompany)
        Dim strQKL As String
        'QA-720.1- Company not set up for RTI update --------Start part 1 of 5
        If vblnCompanyAlreadyExists = False And vobjCompany.PayFreqMigrated.Length > 0 And blnRecordsExists = False Then
            cnnSQL = New SqlConnection
            ' Connect takes the database name, so the file extension is removed: "Payroll.mdf"
            ' becomes "Payroll". Replace removes every ".mdf" in the text, not only a trailing
            ' one.
            strSQL = Replace(gobjGlobalData.SourceDBFile, ".mdf", "", Compare:=CompareMethod.Text)
            If Connect(cnnSQL, gobjGlobalData.UseSQLServerAuthentication, gobjGlobalData.SourceDataSource, strSQL, gobjGlobalData.SourceUserID) Then
                cmdSQL = cnnSQL.CreateCommand
                cmdSQL.CommandType = CommandType.Text
                strQKL = "Update tblEmployee set blnMigrationDone = 1 where lngFKCompany = " & intCompanyKey
                cmdSQL.CommandText = strQKL
                cmdSQL.ExecuteNonQuery()
                If cnnSQL IsNot Nothing Then cnnSQL.Close()
            End If
        End If
        'QA-720.1- Company not set up for RTI update --------End part 1 of 5
        If vobjCompany.PayFreqMigrated.Contains("M") _
            Or vobjCompany.PayFreqMigrated.Contains("T") _
            Or vobjCompany.PayFreqMigrated.Contains("F") _
            Or vobjCompany.PayFreqMigrated.Contains("W") _
            Then
            ' blnCompanyAlreadyExist becomes True only when PayFreqMigrated holds M, T, F or W. A
            ' value of "ALL" holds none of those letters, so then the local stays False even when
            ' vblnCompanyAlreadyExists is True. The employee step still receives the parameter
            ' itself.
            If vblnCompanyAlreadyExists Then
                blnCompanyAlreadyExist = True
                intTargetCompanyKey = CInt(vobjCompany.TargetPK)
            Else
                blnCompanyAlreadyExist = False
            End If
        End If

        ' Select Source Company Period details.
        Call SelectSourceCompanyMonths(intCompanyKey, objCompanyMonths)
        Call SelectSourceCompanyWeeks(intCompanyKey, objCompanyWeeks)
        Call SelectSourceCompanyTwoWeeks(intCompanyKey, objCompanyTwoWeeks)
        Call SelectSourceCompanyFourWeeks(intCompanyKey, objCompanyFourWeeks)
        Call SelectSourceCompanyGLs(intCompanyKey)
        Call SelectSourceCompanyPensionFunds(intCompanyKey)
        Call SelectSourceCompanyStandardGLs(intCompanyKey)

        Call SelectSourceUserCompanys(intCompanyKey, objUserCompanys)
        Call SelectSourceReportDeptDivLoc(intCompanyKey)
        Call SelectSourceCompanyExtensions(intCompanyKey, objCompanyExtensions)

        ' Without any user-company row the insert branch below is not entered and the company is
        ' reported as not migrated.
        If objUserCompanys.Count = 0 Then
            Call WriteToFile("User Company not populated.", False, "[" & gobjGlobalData.CompanyName & "]")
            ' Write to migration file the reason for not migrating.

            blnCompanyMigratedOK = False
            ' Reset company migration flag to false.
            blnIsCompanyMigrated = False
            If blnRecordsExists = False Then gobjGlobalData.CompanyCount = gobjGlobalData.CompanyCount - 1
        End If

        ' When company record hasn't been altered (blnCompanyAlreadyExist = False)
        ' then migrate company details and associated tables.

        If blnCompanyAlreadyExist = False _
            And blnRecordsExists = False _
            And blnCompanyMigratedOK = True _
            Then
            'Bank structure not clear to me, 
            'assuming company has fked to bankacc for Pay BankAccount to in case NIC to fkbankaccount hmrc
            ' Process Bank Accounts. 

            Call ProcessBankAccount((vobjCompany.FKBankAccount), intFKBankAccount)
            vobjCompany.FKBankAccount = intFKBankAccount

            Call ProcessBankAccount((vobjCompany.FKBankAccountHMRC), intFKBankAccount)
            vobjCompany.FKBankAccountHMRC = intFKBankAccount

            ' When no target section is found, FKSection keeps the source key.
            If IdentifyTargetSectionPK(vobjCompany.FKSection, intFKSection) Then
                vobjCompany.FKSection = intFKSection
            End If
            If IdentifyTargetLUPayFrequencyPK(vobjCompany.FKLUPayFrequency, intFKLUPayFrequency) Then
                vobjCompany.FKLUPayFrequency = intFKLUPayFrequency
            End If

            ' Process the BACS File Format.
            If IdentifyTargetLUBACSFileFormatsPK(vobjCompany.FKLUBACSFileFormat, intFKLUBACSFileFormat) Then
                vobjCompany.FKLUBACSFileFormat = intFKLUBACSFileFormat
            End If

            Dim intSourceFKContact As Long = vobjCompany.FKContact

            ' Process Company Contact Person.
            Call ProcessCompanyContact(vobjCompany)

            ' Process the BUReau Contact Person
            Call ProcessCompanyContactBureau(vobjCompany)

            ' Process Payslip type.
            Call ProcessCompanyPayslipType(vobjCompany)

            ' Process Tax District.
            Call ProcessCompanyTaxDistrict(vobjCompany)

            ' Net rule: PayPeriodsAccepted is True if ProVersion, ClientCode or
            ' SearchAllCompaniesForEmployee is True, and False otherwise.
            If gobjGlobalData.ClientCode = True Then
                ' Set Client Code flag to true if ClientCode variable(on menu) True
                vobjCompany.PayPeriodsAccepted = True
            Else
                ' Check global SearchAllCompaniesForEmployee value
                If gobjGlobalData.SearchAllCompaniesForEmployee = True Then
                    ' Set PayPeriodsAccepted to true if SearchAllCompaniesForEmployee is True on the menu
                    vobjCompany.PayPeriodsAccepted = True
                Else
                    ' Set PayPeriodsAccepted to false if SearchAllCompaniesForEmployee is False on the menu
                    vobjCompany.PayPeriodsAccepted = False
                End If

            End If

            ' Based on migration option (Online(Pro) or Desktop(Basic)) 
            ' Check for SearchAllCompaniesForEmployee value first, (PayPeriodsAccepted value is set according to that)
            ' Then set PayPeriodsAccepted value to true always. 
            If gobjGlobalData.ProVersion = False Then
                ' Set PayPeriodsAccepted based on flags set above
            Else
                ' Set PayPeriodsAccepted to true if it is online version.
                vobjCompany.PayPeriodsAccepted = True
            End If

            ' Remove spaces from Tax Reference
            vobjCompany.TaxRef = Replace(vobjCompany.TaxRef, " ", "")

            ' QA 988- If fontsize is set as '-1' in source then default it to '10'. 
            If vobjCompany.FontSize = -1 Then
                ' Only the value -1 is replaced. Any other font size is kept.
                vobjCompany.FontSize = 10
            End If

            ' Taken from VB6 program.
            vobjCompany.Locked = False

            ' Taken from VB6 program.
            vobjCompany.LockedBy = ""

            ' Copy company details from Source object to Target object.
            Call CopySourceToTargetCompany(vobjCompany, objCompanyYE)
            ' Year-specific EOY, RTI and total fields are cleared, so the new year's company
            ' starts with no carried-over submission state.
            With objCompanyYE
                .RTIEnabled = True
                .PayFreqMigrated = ""
                .MigrationToNextTaxYear = 0
                .EOYCorreleationID = ""
                .EOYStatus = ""
                .EOYP35PartCorreleationID = ""
                .EOYP35PartStatus = ""
                .EOYP14PartCorreleationID = ""
                .EOYP14PartStatus = ""
                .EOYError = ""
                .EOYP35PartError = ""
                .EOYP14PartError = ""
                .TotalDue = 0

                .EOYTotalSSPRecovery = 0

                .FKRTILog = 0
                ' New in RTI Dec 2014.
                .MicroEmployerTempRelaxation = False
                .ECON = ""
                .ECONSchemeType = 0
                .ECONSuffix = ""
                .RTIOnboarded = True

                .NICMethod = 0
                'Code now added here to set the default umbrella payslip in tblCompany 
                If .CalculationType = 2 Then 'CMT = Umbrella
                    Dim objReport As New VALRAVAN.clsReport
                    Dim dstReport As New IXVENOR.Datasets.Standard.dstReport.tblReportDataTable
                    Dim intPKReportUmbrellaPayslip As Long

                    objReport.GetPKFromReportName(dstReport, "Umbrella Payslip", intPKReportUmbrellaPayslip)
                    .FKPayslipReport = intPKReportUmbrellaPayslip
                    dstReport.Dispose()
                End If

                If .NormalHoursWorked = "" Then
                    .NormalHoursWorked = "D"
                End If
                ' Find FKLUNICode PK in new database.
                If IdentifyTargetLUNICodePK(vobjCompany.FKLUNICode, intFKLUNICode, "") Then
                    .FKLUNICode = intFKLUNICode
                Else
                    Dim dstLUNICode As New IXVENOR.Datasets.Standard.dstLUNICode.tblLUNICodeDataTable
                    Dim objLUNICode As New VALRAVAN.clsLUNICode
                    Dim intPKLUNICode As Integer

                    If objLUNICode.GetPKFromNICodeName(dstLUNICode, "A - NOT C/out Standard Rate", intPKLUNICode) Then
                        .FKLUNICode = intPKLUNICode
                    End If
                    dstLUNICode.Dispose()
                End If

                ' The results of these lookups are not checked. Each output variable starts at 0.
                ' Invoice frequency is mapped through the pay frequency lookup.
                Call IdentifyTargetLUPensionSchemeTypePK(vobjCompany.FKLUPensionSchemeType, intFKLUPensionSchemeType)
                .FKLUPensionSchemeType = intFKLUPensionSchemeType

                Call IdentifyTargetLUPensionSchemeTypePK(vobjCompany.FKAEPensionSchemeType, intFKAELUPensionSchemeType)
                .FKAEPensionSchemeType = intFKAELUPensionSchemeType

                Call IdentifyTargetLUPaymentMethodPK(vobjCompany.FKLUPaymentMethod, intFKLUPaymentMethod)
                .FKLUPaymentMethod = intFKLUPaymentMethod

                Call IdentifyTargetLUPayFrequencyPK(vobjCompany.FKLUInvoiceFrequency, intFKLUInvoiceFrequency)

                .FKLUInvoiceFrequency = intFKLUInvoiceFrequency

                ' QA 264 - 24161 Related changes
                If .EASetAndEPSSubmittedPeriod = 0 Then
                    .EASetAndEPSSubmittedPeriod = 0
                Else
                    .EASetAndEPSSubmittedPeriod = 1
                End If

                ' Changes done for the GDW Task 13727
                .BFEmpAllowance = 0
                .EABroughtForwardPeriod = 0

                'QA-293- Smallfixes to clsCompany, clsEmployee and clsEmployeeData as we intend to remove need of the  clsPaySuspension from 18-19 Source to add in 19-20 and onwards
                '11289- Code moved from perMain to here------Start
                .BFApprenticeLevyPaid = 0
                .ApprenticeLevyBFPeriod = 0

                ' Inactivity dated before the new tax year start is cleared. "01/01/1900" has day
                ' and month both 01, so it reads the same whether the culture puts day or month
                ' first.
                If CDate2Julian(.LastDateOfReportedInactivity) < CDate2Julian(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart) Then
                    .LastDateOfReportedInactivity = "01/01/1900" '<-----note that we are assigning empty date here
                End If

                ' Rolls auto-enrolment anniversaries into the new year. This block applies when
                ' neither a next anniversary nor a re-enrolment date is set, the three-year
                ' anniversary falls more than six months before the tax year start, and workers
                ' may be assessed. The anniversary is then recomputed from DutyStart. Example: a
                ' tax year starting in April gives a cut-off in the previous October.
                If .NextThreeYearAnniversary <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And _
                   .ReEnrolmentDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And _
                   .ThreeYearAnniversary < GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddMonths(-6) And _
                   .AllowTalmevikToAssessWorkers = True Then

                    .ThreeYearAnniversary = GalneRen.Pensions.Functions.clsPension.GetThreeYearAnniversary(.DutyStart)
                    .NextThreeYearAnniversary = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING '<-----note that we are assigning empty date here
                    .ReEnrolmentDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING '<-----note that we are assigning empty date here
                    ' Part of R8212-update AE Redeclaration fo compliance
                    .AERedeclarationOfComplianceSubmitted = False
                    blnDateChanged = True '<----- This is used to add the comment inside the tblcompany automated report instead of audittrail table
                End If
                ' When a next anniversary is already set and both the re-enrolment date and the
                ' current anniversary are older than the six-month cut-off, the next anniversary
                ' becomes the current one. This block can also fire after the previous one only if
                ' DEFAULT_VALUE_SETTING compares greater than DEFAULT_VALUE_CHECKING.
                If .NextThreeYearAnniversary > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And _
                   .ReEnrolmentDate < GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddMonths(-6) And _
                   .ThreeYearAnniversary < GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddMonths(-6) Then

                    .ThreeYearAnniversary = .NextThreeYearAnniversary
                    .NextThreeYearAnniversary = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING '<-----note that we are assigning empty date here
                    .ReEnrolmentDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING '<-----note that we are assigning empty date here
                    ' Part of R8212-update AE Redeclaration fo compliance
                    .AERedeclarationOfComplianceSubmitted = False
                    blnDateChanged = True '<----- This is used to add the comment inside the tblcompany automated report instead of audittrail table
                End If


                .enmApprenticeLevyClaimStatus = SetApprenticeLevy(intCompanyKey)
                ' Only a zero allowance is defaulted to 15000, and only when the claim status is
                ' 1. A non-zero allowance from the source is kept.
                If .enmApprenticeLevyClaimStatus = 1 And .ApprenticeLevyAllowance = 0 Then
                    .ApprenticeLevyAllowance = 15000
                End If
                '11289- Code moved from perMain to here------End

                'added changes to get execute the code in perMain 
                ' Check source tblCompany column exist or not - sourceDB is 14.5.14 or lower
                If IsSourceVersionAvailable(2018, 192) Then
                    Dim objCompany18 As New BRASAVEL.clsCompany
                    Dim dstCompany18 As New DORVAVO.Datasets.Standard.dstCompany.tblCompanyDataTable

                    If objCompany18.GetCompanyRow(intCompanyKey, dstCompany18) Then
                        objCompanyYE.enmEmployeePortalAccess = dstCompany18(0).lngenmEmployeePortalAccess
                        objCompanyYE.enmEmployeePayslipReleaseTiming = dstCompany18(0).lngenmEmployeePayslipReleaseTiming
                        objCompanyYE.enmEmployeeP60ReleaseTiming = dstCompany18(0).lngenmEmployeeP60ReleaseTiming
                        objCompanyYE.enmEmployeeP45ReleaseTiming = dstCompany18(0).lngenmEmployeeP45ReleaseTiming
                        objCompanyYE.enmPayslipType = dstCompany18(0).lngenmPayslipType
                        objCompanyYE.UsePayrollGroupsForReportDistribution = dstCompany18(0).blnUsePayrollGroupsForReportDistribution
                    End If
                    dstCompany18.Dispose()
                End If


                'Added here to migrate the new 2 Company level fields in 18-19
                If IsSourceVersionAvailable(2018, 192) Then
                    Dim objCompany18 As New BRASAVEL.clsCompany
                    Dim dstCompany18 As New DORVAVO.Datasets.Standard.dstCompany.tblCompanyDataTable

                    If objCompany18.GetCompanyRow(intCompanyKey, dstCompany18) Then
                        objCompanyYE.enmCompanyPortalAccess = dstCompany18(0).lngenmCompanyPortalAccess
                        objCompanyYE.enmAllowCompanyToSetRemittancePaid = dstCompany18(0).lngenmAllowCompanyToSetRemittancePaid
                    End If
                    dstCompany18.Dispose()
                End If
            End With
            ' Insert the Company Record.
            Call InsertCompanyRecord(objCompanyYE)
            ' Set the Target Company Key (used in each process function).
            intTargetCompanyKey = CInt(objCompanyYE.PKCompany)
            Call AddNoneRecordForAEGroup(intTargetCompanyKey, objCompanyYE.FKCompanyPreviousYear)
            Call AddNoneRecordForPaymentSource(intTargetCompanyKey, objCompanyYE.FKCompanyPreviousYear)


            ' Only the first extension row is copied. With none, a new default extension object is
            ' inserted, so the target company always gets one.
            If objCompanyExtensions.Count = 0 Then
                objCompanyExtension = New QTAC1718BLEOY.clsCompanyExtension
            Else
                objCompanyExtension = objCompanyExtensions.Item(1)
            End If

            Call InsertCompanyExtensionRecord(intTargetCompanyKey, objCompanyExtension)

            ' Process Company Period details.
            If ProcessCompanyMonths(intTargetCompanyKey, gobjGlobalData.TargetPeriodMonths, objCompanyMonths, objCompanyMonths1819) = False Then
                Call WriteToFile("Company Months not populated.", False, "[" & gobjGlobalData.CompanyName & "]")
                ' Write to migration file the reason for not migrating.
                Call WriteToFile("Company not migrated", False, "Company Months not populated in previous tax year.")
                blnIsCompanyMigrated = False
                gobjGlobalData.AbortMigration = True
            End If
            If ProcessCompanyWeeks(intTargetCompanyKey, gobjGlobalData.TargetPeriodWeeks, objCompanyWeeks, objCompanyWeeks1819) = False Then
                ' Write to migration file the reason for not migrating.
                Call WriteToFile("Company not migrated", False, "Company Weeks not populated in previous tax year.")
                blnIsCompanyMigrated = False
                gobjGlobalData.AbortMigration = True ' QA 11164 changed to True instead of false
            End If

            Call ProcessP35Details(intTargetCompanyKey, intCompanyKey)

            Call ProcessCompanyPayrollGroup(intCompanyKey, intTargetCompanyKey)
            Call ProcessCompanyAutomatedReport(intTargetCompanyKey, intCompanyKey)

            Call ProcessCompanyActivity(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist)
            Call ProcessCompanyEmailMessage(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist)
            Call ProcessCompanyPerson(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist)

            ' tblAccountCompany is processed only when the metadata lists that table.
            If objMetaData.GetTable(mdtbMetadata, "tblAccountCompany") Then
                Call ProcessAccountCompany(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist)
            End If
            mdtbMetadata.Dispose()

            Call ProcessCompanyBeneficaryCredential(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist)
            Call ProcessNESTContributionSchedule(intCompanyKey, intTargetCompanyKey)
        End If

        ' Every path into this block has intTargetCompanyKey set. An existing company takes it
        ' from TargetPK. Otherwise it comes from the inserted record's PKCompany, because
        ' blnIsCompanyMigrated can only still be True here if the insert branch ran and the months
        ' and weeks steps succeeded.
        If blnIsCompanyMigrated Or blnCompanyAlreadyExist Then

            If Not blnCompanyAlreadyExist Then
                ' These are fixed indexes. 26 two-week and 13 four-week periods each make up 52
                ' weeks, so these take the 26th and 13th periods of the source year.
                objCompanyTwoWeek = objCompanyTwoWeeks.Item(26)
                Call InsertCompanyTwoWeekRecord(intTargetCompanyKey, objCompanyTwoWeek)
                objCompanyFourWeek = objCompanyFourWeeks.Item(13)
                Call InsertCompanyFourWeekRecord(intTargetCompanyKey, objCompanyFourWeek)

                Call InsertEOYTotalRecord(intTargetCompanyKey, objCompanyYE.LastDateOfReportedInactivity)

            End If

            Call ProcessCompanyDepartments(intCompanyKey, intTargetCompanyKey)
            Call ProcessCompanyDivisions(intCompanyKey, intTargetCompanyKey)
            Call ProcessCompanyLocations(intCompanyKey, intTargetCompanyKey)

            ' Process General Ledger details.
            Call ProcessCompanyGLs(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist)

            ' Process AddDeds
            Call ProcessCompanyAddDeds(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist, objCompanyYE.CompanyName)

            Call ProcessCompanyPensionFunds(intCompanyKey, intTargetCompanyKey, gobjGlobalData.SourceCompanyPensionFunds, blnCompanyAlreadyExist, objCompanyYE.CompanyName)

            objPensionFunds = New CYRITO.clsPensionFunds

            ' After the funds are copied, the company's AE scheme key is mapped to the target
            ' pension fund and the company record is saved again. This needs the funds to exist
            ' first. The mapping reads the source key from vobjCompany.
            If gobjQTACBLTarget.TorteTecSelectEntityByFK("PensionFund", "Company", intTargetCompanyKey, objPensionFunds, "") Then
                Call IdentifyTargetPensionFundPK(vobjCompany.FKAEPensionSchemeType, intFKAEPensionFund, intTargetCompanyKey)
                objCompanyYE.FKAEPensionSchemeType = intFKAEPensionFund

                blnIsCompanyMigrated = gobjQTACBLTarget.TorteTecUpdateEntity("Company", objCompanyYE)
            End If

            Call ProcessCompanyAEContacts(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist, objAEContacts1819, objAEContacts1718)

            Call ProcessCompanyAELetters(intCompanyKey, intTargetCompanyKey, blnCompanyAlreadyExist, objAEContacts1819, objAEContacts1718)

            ' These steps run only for a company inserted in this call. An existing target company
            ' keeps its own records.
            If blnCompanyAlreadyExist = False Then
                Call ProcessCompanyStandardGLs(intCompanyKey, intTargetCompanyKey)
                Call ProcessUserCompanys(intCompanyKey, intTargetCompanyKey, objUserCompanys, objUserCompanys1819, vblnRTIEnabled)
                Call ProcessCompanyIndex(intCompanyKey, intTargetCompanyKey)
                Call ProcessCompanyLink(intCompanyKey, intTargetCompanyKey)
                Call ProcessCompanyReportDeptDivLocs(intCompanyKey, intTargetCompanyKey)
            End If

            ' Process Employee details.
            blnIsCompanyMigrated = ProcessCompanyEmployees(intCompanyKey, intTargetCompanyKey, vstrPayFreqMigrate, objCompanyYE.CompanyName, vblnCompanyAlreadyExists, blnDateChanged)

            objPensionFunds = New CYRITO.clsPensionFunds
            'Added here to migrate the new combo "Between LEL and UEL" in pension fund record

            'Here we check if there is any pension fund of Employee which is set to 'Between LEL and UEL = true'
            'Then SetAllEmpToBetweenLimit = 1 (By default)
            'If there is mix (some true,some false) then SetAllEmpToBetweenLimit = 1
            ' OR if all Employee Pension Fund record 'Between LEL and UEL = false' then SetAllEmpToBetweenLimit = 0
            If gobjQTACBLTarget.TorteTecSelectEntityByFK("PensionFund", "Company", intTargetCompanyKey, objPensionFunds, "") Then

                For Each objPensionFund In objPensionFunds.CollectionObj
                    'Start with initialising these values present in loop
                    intEmployeePensionLimitsCountEQZero = 0
                    intEmployeePensionLimitsCountNotEQZero = 0



                    ' intEmployeePensionLimitsCountEQZero receives the number of target-company
                    ' employee rows for this fund with blnLimits = 1. The next query counts every
                    ' other row. Both queries run after ProcessCompanyEmployees, so they see the
                    ' employees just migrated.
                    strQKL = "SELECT tblEmployeePensionFund.lngPKEmployeePensionFund, " & _
                             "tblEmployeePensionFund.lngFKPensionFund, " & _
                             "tblEmployee.lngFKCompany, " & _
                             "tblEmployeePensionFund.blnLimits " & _
                             "FROM tblEmployeePensionFund " & _
                             "INNER JOIN tblEmployee ON tblEmployeePensionFund.lngFKEmployee = tblEmployee.lngPKEmployee " & _
                             "Where tblEmployeePensionFund.lngFKPensionFund = " & objPensionFund.PKPensionFund & _
                             " AND tblEmployee.lngFKCompany = " & intTargetCompanyKey & _
                             " AND tblEmployeePensionFund.blnLimits = 1"


                    rstEmployeePensionFund = New Recordset

                    ' Write records of "Between LEL abd UEL = true ONLY" inside this Recordset and
                    ' use the same recordset for finding intEmployeePensionLimitsCountEQZero
                    If gobjQTACBLTarget.TorteTecSelectRecordset(strQKL, rstEmployeePensionFund, 1) Then
                        ' A recordset with both BOF and EOF set is empty, so the count stays 0.
                        ' MoveLast comes before RecordCount because ADO may report -1 for
                        ' RecordCount until the cursor has reached the last row.
                        If Not (rstEmployeePensionFund.BOF And rstEmployeePensionFund.EOF) Then
                            rstEmployeePensionFund.MoveLast()
                            intEmployeePensionLimitsCountEQZero = rstEmployeePensionFund.RecordCount

                        End If
                    End If
                    If rstEmployeePensionFund.State = ObjectStateEnum.adStateOpen Then rstEmployeePensionFund.Close()
                    strQKL = "SELECT tblEmployeePensionFund.lngPKEmployeePensionFund, " & _
                           "tblEmployeePensionFund.lngFKPensionFund, " & _
                           "tblEmployee.lngFKCompany, " & _
                           "tblEmployeePensionFund.blnLimits " & _
                           "FROM tblEmployeePensionFund " & _
                           "INNER JOIN tblEmployee ON tblEmployeePensionFund.lngFKEmployee = tblEmployee.lngPKEmployee " & _
                           "Where tblEmployeePensionFund.lngFKPensionFund = " & objPensionFund.PKPensionFund & _
                           " AND tblEmployee.lngFKCompany = " & intTargetCompanyKey & _
                           " AND tblEmployeePensionFund.blnLimits <> 1"


                    rstEmployeePensionFund = New Recordset

                    ' Write records of "Between LEL abd UEL = false" inside this Recordset and
                    ' use the same recordset for finding intEmployeePensionLimitsCountNotEQZero
                    If gobjQTACBLTarget.TorteTecSelectRecordset(strQKL, rstEmployeePensionFund, 1) Then
                        If Not (rstEmployeePensionFund.BOF And rstEmployeePensionFund.EOF) Then
                            rstEmployeePensionFund.MoveLast()
                            intEmployeePensionLimitsCountNotEQZero = rstEmployeePensionFund.RecordCount

                        End If
                    End If
                    If rstEmployeePensionFund.State = ObjectStateEnum.adStateOpen Then rstEmployeePensionFund.Close()
                    ' Note that intEmployeePensionLimitsCountEQZero is number of records having between LEL and UEL set as 1 where pensionfund of source and target are same
                    ' and intEmployeePensionLimitsCountNotEQZero is number of records having between LEL and UEL set as 0  or some other value except 1 where pensionfund of source and target are same

                    Select Case True
                        Case ((intEmployeePensionLimitsCountEQZero > 0) _
                           And (intEmployeePensionLimitsCountNotEQZero > 0))
                            intTotalEmployee = intEmployeePensionLimitsCountEQZero + intEmployeePensionLimitsCountNotEQZero
                            ' A tie resolves to False. Example: 3 rows with limits and 3 without
                            ' set both flags False and log the half-and-half warning. 5 with and 2
                            ' without set them True and log "5 employees out of 7".
                            If intEmployeePensionLimitsCountEQZero = intEmployeePensionLimitsCountNotEQZero Then
                                objPensionFund.EeCalcBetweenLELandUEL = False
                                objPensionFund.ErCalcBetweenLELandUEL = False
                                blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)
                                '#5415 Change warning text Start
                                Call WriteToFile("Company pension fund anomaly.", False, "Employees for Company " _
                                & objCompanyYE.CompanyName & " with " & objPensionFund.PensionFundName & " pension had half the employees with different " _
                                           & "settings for pensionable pay limits. " _
                                           & "These have now all been set to NOT calculating pensionable pay between the LEL and UEL.")

                                ' Case 1: Same pension fund where settings for pensionable pay limits as
                                '     "Yes, limits are the same for all employees" AND "Employee pays NI rebate" as
                                ' Yes into the Source database and also settings for pensionable pay limits as
                                '     "No, limits are not the same for all employees" AND "Employee pays NI rebate" as
                                ' No into the Source database but as a Different employee for the same pension fund
                            ElseIf intEmployeePensionLimitsCountEQZero > intEmployeePensionLimitsCountNotEQZero Then
                                objPensionFund.EeCalcBetweenLELandUEL = True
                                objPensionFund.ErCalcBetweenLELandUEL = True
                                blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)
                                Call WriteToFile("Company pension fund anomaly.", False, "Employees for Company " _
                                             & objCompanyYE.CompanyName & " with " & objPensionFund.PensionFundName & " pension had " & intEmployeePensionLimitsCountEQZero & " employees out of " & intTotalEmployee & " with pensionable pay limits set. " _
                                                & "All employees have been set to calculating pensionable pay between the LEL and UEL.")

                                ' Case 1: Same pension fund where settings for pensionable pay limits as
                                '     "Yes, limits are the same for all employees" AND "Employee pays NI rebate" as
                                ' No into the Source database and also settings for pensionable pay limits as
                                '     "No, limits are not the same for all employees" AND "Employee pays NI rebate" as
                                ' Yes into the Source database but as a Different employee for the same pension fund
                            Else
                                objPensionFund.EeCalcBetweenLELandUEL = False
                                objPensionFund.ErCalcBetweenLELandUEL = False
                                blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)
                                Call WriteToFile("Company pension fund anomaly.", False, "Employees for Company " _
                                             & objCompanyYE.CompanyName & " with " & objPensionFund.PensionFundName & " pension had " & intEmployeePensionLimitsCountNotEQZero & " employees out of " & intTotalEmployee & " with pensionable pay limits NOT set. " _
                                                & "All employees have been set to NOT calculating pensionable pay between the LEL and UEL.")
                            End If

                            ' Case 5: Same pension fund where settings for pensionable pay limits as
                            '     "Yes, limits are the same for all employees" either employer pays NI as
                            ' Foe First Employee
                            ' When EMPLOYER pays NI for Limits for all employee(+ve): Even if employee exists for "no Limits for all employee(0)" for same pension fund but is as First Employee
                            ' (+ve, 0 and 0): If atleast one employee is having Limits for all employees(Yes) but the employees pensionable pay limit is not checked for same pension fund
                            ' then also Er pays NI Yes 
                        Case ((intEmployeePensionLimitsCountEQZero > 0) _
                           And (intEmployeePensionLimitsCountNotEQZero = 0))
                            objPensionFund.EeCalcBetweenLELandUEL = True
                            objPensionFund.ErCalcBetweenLELandUEL = True
                            blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)

                            ' Case 4: Same pension fund where settings for pensionable pay limits as
                            '     "Yes, limits are the same for all employees" either employer pays NI and 
                            ' No  for  Second Employee
                            ' When EMPLOYER doesn't pay NI for "No" for all employee
                            ' (0, -ve and 0): If atleast one employee is having Limits for all employees(No) but the employees employer pays his NI limit is not checked for same pension fund
                            ' then also Er pays NI is No
                        Case ((intEmployeePensionLimitsCountEQZero = 0) _
                            And (intEmployeePensionLimitsCountNotEQZero > 0))
                            objPensionFund.EeCalcBetweenLELandUEL = False
                            objPensionFund.ErCalcBetweenLELandUEL = False
                            blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)
                    End Select


                    'Same code will be done for Er Pays Ee Ni Rebate(Employer pays Employee's NIC)-as for Both Er and EE NIC record should be present
                    intEmployerPensionLimitsCountEQZero = 0
                    intEmployerPensionLimitsCountNotEQZero = 0
                    strQKL = "SELECT tblEmployeePensionFund.lngPKEmployeePensionFund, " & _
                            "tblEmployeePensionFund.lngFKPensionFund, " & _
                            "tblEmployee.lngFKCompany, " & _
                            "tblEmployeePensionFund.blnLimits " & _
                            "FROM tblEmployeePensionFund " & _
                            "INNER JOIN tblEmployee ON tblEmployeePensionFund.lngFKEmployee = tblEmployee.lngPKEmployee " & _
                            "Where tblEmployeePensionFund.lngFKPensionFund = " & objPensionFund.PKPensionFund & _
                            " AND tblEmployee.lngFKCompany = " & intTargetCompanyKey & _
                            " AND tblEmployeePensionFund.blnEmployerPaysEeNIRebate = 1"


                    rstEmployeePensionFund = New Recordset

                    ' Write records of "Er pays ee ni rebate = 1" inside this Recordset and
                    ' use the same recordset for finding intEmployerPensionLimitsCountEQZero
                    If gobjQTACBLTarget.TorteTecSelectRecordset(strQKL, rstEmployeePensionFund, 1) Then
                        If Not (rstEmployeePensionFund.BOF And rstEmployeePensionFund.EOF) Then
                            rstEmployeePensionFund.MoveLast()
                            intEmployerPensionLimitsCountEQZero = rstEmployeePensionFund.RecordCount

                        End If
                    End If
                    If rstEmployeePensionFund.State = ObjectStateEnum.adStateOpen Then rstEmployeePensionFund.Close()
                    strQKL = "SELECT tblEmployeePensionFund.lngPKEmployeePensionFund, " & _
                           "tblEmployeePensionFund.lngFKPensionFund, " & _
                           "tblEmployee.lngFKCompany, " & _
                           "tblEmployeePensionFund.blnLimits " & _
                           "FROM tblEmployeePensionFund " & _
                           "INNER JOIN tblEmployee ON tblEmployeePensionFund.lngFKEmployee = tblEmployee.lngPKEmployee " & _
                           "Where tblEmployeePensionFund.lngFKPensionFund = " & objPensionFund.PKPensionFund & _
                           " AND tblEmployee.lngFKCompany = " & intTargetCompanyKey & _
                           " AND tblEmployeePensionFund.blnEmployerPaysEeNIRebate <> 1"


                    rstEmployeePensionFund = New Recordset

                    ' Write records of "Er pays ee ni rebate <> 1" inside this Recordset and
                    ' use the same recordset for finding intEmployerPensionLimitsCountNotEQZero
                    If gobjQTACBLTarget.TorteTecSelectRecordset(strQKL, rstEmployeePensionFund, 1) Then
                        If Not (rstEmployeePensionFund.BOF And rstEmployeePensionFund.EOF) Then
                            rstEmployeePensionFund.MoveLast()
                            intEmployerPensionLimitsCountNotEQZero = rstEmployeePensionFund.RecordCount

                        End If
                    End If
                    If rstEmployeePensionFund.State = ObjectStateEnum.adStateOpen Then rstEmployeePensionFund.Close()

                    Select Case True
                        Case ((intEmployerPensionLimitsCountEQZero > 0) _
                           And (intEmployerPensionLimitsCountNotEQZero > 0))
                            intTotalEmployee = intEmployerPensionLimitsCountEQZero + intEmployerPensionLimitsCountNotEQZero
                            If intEmployerPensionLimitsCountEQZero = intEmployerPensionLimitsCountNotEQZero Then
                                objPensionFund.ErPaysEeNIRebate = False
                                blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)
                                '#5415
                                Call WriteToFile("Company pension fund anomaly.", False, "Employees for Company " _
                                & objCompanyYE.CompanyName & " with " & objPensionFund.PensionFundName & " pension had half the employees with different " _
                                           & "settings where Employer pays NI Rebate. These have now all been set so the Employer does NOT PAY the Employees NI Rebate.")

                                ' Case 11: Same pension fund where settings for pensionable pay limits as
                                '     "Yes, limits are the same for all employees" AND "Employee pays NI rebate" as
                                ' Yes into the Source database and also settings for pensionable pay limits as
                                '     "No, limits are not the same for all employees" AND "Employee pays NI rebate" as
                                ' No into the Source database but as a Different employee for the same pension fund
                            ElseIf intEmployerPensionLimitsCountEQZero > intEmployerPensionLimitsCountNotEQZero Then
                                objPensionFund.ErPaysEeNIRebate = True
                                blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)
                                Call WriteToFile("Company pension fund anomaly.", False, "Employees for Company " _
                                             & objCompanyYE.CompanyName & " with " & objPensionFund.PensionFundName & " pension had " & intEmployerPensionLimitsCountEQZero & " employees out of " & intTotalEmployee & " where the Er pays the Ee Ni Rebate. " _
                                                & "All employees have been set so the Employer does PAY the Employees NI Rebate.")
                                ' Case 12: Same pension fund where settings for pensionable pay limits as
                                '     "Yes, limits are the same for all employees" AND "Employee pays NI rebate" as
                            Else
                                objPensionFund.ErPaysEeNIRebate = False
                                blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)
                                Call WriteToFile("Company pension fund anomaly.", False, "Employees for Company " _
                                             & objCompanyYE.CompanyName & " with " & objPensionFund.PensionFundName & " pension had " & intEmployerPensionLimitsCountNotEQZero & " employees out of " & intTotalEmployee & " with pensionable pay limits NOT set. " _
                                                & "All employees have been set so the Employer does NOT PAY the Employees NI Rebate.")

                            End If

                            ' Case 5: Same pension fund where settings for pensionable pay limits as
                            '     "Yes, limits are the same for all employees" either employer pays NI as
                            ' Foe First Employee
                            ' When EMPLOYER pays NI for Limits for all employee(+ve): Even if employee exists for "no Limits for all employee(0)" for same pension fund but is as First Employee
                            ' (+ve, 0 and 0): If atleast one employee is having Limits for all employees(Yes) but the employees pensionable pay limit is not checked for same pension fund
                            ' then also Er pays NI Yes 
                        Case ((intEmployerPensionLimitsCountEQZero > 0) _
                           And (intEmployerPensionLimitsCountNotEQZero = 0))
                            objPensionFund.ErPaysEeNIRebate = True
                            blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)

                            ' Case 4: Same pension fund where settings for pensionable pay limits as
                            '     "Yes, limits are the same for all employees" either employer pays NI and 
                            ' No  for  Second Employee
                            ' When EMPLOYER doesn't pay NI for "No" for all employee
                            ' (0, -ve and 0): If atleast one employee is having Limits for all employees(No) but the employees employer pays his NI limit is not checked for same pension fund
                            ' then also Er pays NI is No
                        Case ((intEmployerPensionLimitsCountEQZero = 0) _
                            And (intEmployerPensionLimitsCountNotEQZero > 0))
                            objPensionFund.ErPaysEeNIRebate = False
                            blnOperationSuccessful = gobjQTACBLTarget.TorteTecUpdateEntity("PensionFund", objPensionFund)
                    End Select

                Next

                WritePensionUpliftCommentFile(objCompanyYE.CompanyName)

            End If

            If blnIsCompanyMigrated Then
                ' Select the associated Source Data Row.



                Call SelectSourceCompany(intCompanyKey, objCompany)

                ' Updates the Target pk (for use with ProcessPayrollGroupEmployees function) and
                '  indicates to the migration process that this company has been partially
                '  migrated.

                'Added here to migrate the pay frequency
                With objCompany
                    ' Each frequency prepends its marker letter once. "" with MONTHLY gives "M".
                    ' "W" with MONTHLY gives "M, W". "M, W" with MONTHLY is left as is. Trim
                    ' removes the trailing space in the empty case. A value not listed here leaves
                    ' the status unchanged.
                    Select Case UCase(vstrPayFreqMigrate)
                        Case "ALL"
                            .MigrationToNextTaxYear = 2

                            If .PayFreqMigrated.Length > 0 Then
                                If (.PayFreqMigrated.Contains("ALL")) Then
                                Else
                                    .PayFreqMigrated = Trim("ALL, " & .PayFreqMigrated)
                                End If
                            Else
                                .PayFreqMigrated = Trim("ALL " & .PayFreqMigrated)
                            End If
                        Case "MONTHLY"

                            If .PayFreqMigrated.Length > 0 Then
                                If (.PayFreqMigrated.Contains("M")) Then
                                Else
                                    .PayFreqMigrated = Trim("M, " & .PayFreqMigrated)
                                End If
                            Else
                                .PayFreqMigrated = Trim("M " & .PayFreqMigrated)
                            End If

                        Case "2-WEEKLY"
                            If .PayFreqMigrated.Length > 0 Then
                                If (.PayFreqMigrated.Contains("T")) Then
                                Else
                                    .PayFreqMigrated = Trim("T, " & .PayFreqMigrated)
                                End If
                            Else
                                .PayFreqMigrated = Trim("T " & .PayFreqMigrated)
                            End If

                        Case "4-WEEKLY"
                            If .PayFreqMigrated.Length > 0 Then
                                If (.PayFreqMigrated.Contains("F")) Then
                                Else
                                    .PayFreqMigrated = Trim("F, " & .PayFreqMigrated)
                                End If
                            Else
                                .PayFreqMigrated = Trim("F " & .PayFreqMigrated)
                            End If

                        Case "WEEKLY"
                            If .PayFreqMigrated.Length > 0 Then
                                If (.PayFreqMigrated.Contains("W")) Then
                                Else
                                    .PayFreqMigrated = Trim("W, " & .PayFreqMigrated)
                                End If
                            Else
                                .PayFreqMigrated = Trim("W " & .PayFreqMigrated)
                            End If
                    End Select
                    ' Having all four letters counts as fully migrated, the same value 2 that
                    ' "ALL" sets directly.
                    If (.PayFreqMigrated.Contains("M") And .PayFreqMigrated.Contains("T") And .PayFreqMigrated.Contains("F") And .PayFreqMigrated.Contains("W")) Then
                        .MigrationToNextTaxYear = 2
                    End If

                    Dim intTaxCodesUplifted As Integer
                    ' The flag is kept both as a Boolean on the object and as a 0/1 value for the
                    ' SQL update.
                    If gobjGlobalData.UpliftTaxCodes = True Then
                        .TaxCodesUplifted = True
                        intTaxCodesUplifted = 1
                    Else
                        .TaxCodesUplifted = False
                        intTaxCodesUplifted = 0
                    End If
                    .TargetPK = intTargetCompanyKey

                    ' The first three updates embed numeric values. Only PayFreqMigrated, the one
                    ' text value, goes in as a parameter. It is added just before the last
                    ' statement, so the earlier statements run with an empty parameter list.
                    cnnSQL = New SqlConnection
                    strSQL = Replace(gobjGlobalData.SourceDBFile, ".mdf", "", Compare:=CompareMethod.Text)
                    If Connect(cnnSQL, gobjGlobalData.UseSQLServerAuthentication, gobjGlobalData.SourceDataSource, strSQL, gobjGlobalData.SourceUserID) Then

                        cmdSQL = cnnSQL.CreateCommand
                        cmdSQL.CommandType = CommandType.Text
                        strQKL = "Update tblCompany set lngTargetPK = " & intTargetCompanyKey & " where lngPKCompany = " & objCompany.PKCompany
                        cmdSQL.CommandText = strQKL
                        cmdSQL.ExecuteNonQuery()
                        strQKL = "Update tblCompany set blnTaxCodesUplifted = " & intTaxCodesUplifted & " where lngPKCompany = " & objCompany.PKCompany
                        cmdSQL.CommandText = strQKL
                        cmdSQL.ExecuteNonQuery()
                        strQKL = "Update tblCompany set lngMigrationToNextTaxYear = " & objCompany.MigrationToNextTaxYear & " where lngPKCompany = " & objCompany.PKCompany
                        cmdSQL.CommandText = strQKL
                        cmdSQL.ExecuteNonQuery()
                        'This was checked inside IF block of ProcessCompanyEmployees but that didn't save this value in Data
                        strQKL = "Update tblCompany set strPayFreqMigrated = @PayFreqMigrated where lngPKCompany = " & objCompany.PKCompany
                        cmdSQL.CommandText = strQKL
                        cmdSQL.Parameters.AddWithValue("@PayFreqMigrated", objCompany.PayFreqMigrated)
                        cmdSQL.ExecuteNonQuery()

                        If cnnSQL IsNot Nothing Then cnnSQL.Close()
                    End If

                    Call WriteToFile(vstrPayFreqMigrate & " pay frequencies " & "Company Migrated", True, "[" & .CompanyName & "]")
                End With
            End If
        End If

        ' Set object references to nothing.
        objCompanyMonths = Nothing
        objCompanyWeeks = Nothing
        objUserCompanys = Nothing
        objCompanyMonths1819 = Nothing
        objCompanyWeeks1819 = Nothing
        objUserCompanys1819 = Nothing
        ' Returns blnIsCompanyMigrated. Once the company is processed further, this is the result
        ' of ProcessCompanyEmployees.
        ProcessCompany = blnIsCompanyMigrated

        Exit Function

ProcessCompany_Error:

        If cnnSQL IsNot Nothing Then cnnSQL.Close()
        With Err
            ' Only errors tagged with the application title are relabelled with this function's
            ' name. Others keep their own source. The error is then raised again with the same
            ' number and description.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessCompany"
            End If
            Call .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


End Module
