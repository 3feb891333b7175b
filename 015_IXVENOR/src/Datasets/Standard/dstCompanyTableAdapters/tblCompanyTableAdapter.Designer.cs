namespace IXVENOR.Datasets.Standard.dstCompanyTableAdapters {
    
    public partial class tblCompanyTableAdapter : global::System.ComponentModel.Component {
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        private void InitConnection() {
            this._connection = new global::System.Data.SqlClient.SqlConnection();
            this._connection.ConnectionString = global::IXVENOR.Properties.Settings.Default.TALMEVIKConnectionString;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        private void InitCommandCollection() {
            this._commandCollection = new global::System.Data.SqlClient.SqlCommand[1];
            this._commandCollection[0] = new global::System.Data.SqlClient.SqlCommand();
            this._commandCollection[0].Connection = this.Connection;
            this._commandCollection[0].CommandText = "SELECT lngPKCompany, lngFKBankAccount, lngFKLUPayFrequency, lngFKLUBACSFileFormat" +
                ", lngFKContact, lngFKPayslipReport, strGLCode, lngGLCodeCompanyLength, lngGLCode" +
                "DivisionLength, lngGLCodeDepartmentLength, lngGLCodeLocationLength, lngGLCodeEve" +
                "ntLength, lngGLCodeCompanyPosition, lngGLCodeDivisionPosition, lngGLCodeDepartme" +
                "ntPosition, lngGLCodeLocationPosition, lngGLCodeEventPosition, strVPCompanyRef, " +
                "strCompanyName, strAddress1, strAddress2, strAddress3, strAddress4, strPostcode," +
                " strCountry, strPhoneNumber, strTaxRef, strAutoPayRef, strAutoPayAcNo, strAutoPa" +
                "yCustomerNumber, blnDepartment, blnDivision, blnLocation, lngViewByDepartment, l" +
                "ngViewByDivision, lngViewByLocation, lngNICMethod, lngCalculationType, blnSERelie" +
                "f, blnForenamesOnPayslip, blnDisplayForenames, blnShowPayMethod, blnPrintZeroNet" +
                "Pay, strEOYPermit, dblRounding, lngStaffNoLength, blnPayPeriodsAccepted, blnClose" +
                "d, blnLocked, blnTaxCodesUplifted, blnPrintSecurityPayslipBoxes, blnSortByStaffNu" +
                "mber, blnSortByStaffName, blnSortByCurrentTaxPeriod, blnIncludeLeavers, blnAlways" +
                "ExpandDisplayTree, lngMigrationToNextTaxYear, blnSinglePayslipPerPage, blnShowBAC" +
                "SHeader, lngSchemeType, strECON, strECONSuffix, lngECONSchemeType, dtmLockedDate," +
                " strLockedBy, dtmCreationDate, dtmModificationDate, strBACSDefaultPath, blnShowHo" +
                "lidayPay, blnShowEmployersPension, blnPrintSalutation, blnSuppressTitles, blnShow" +
                "AddressOnPayrollLabels, blnPayifNoHours, dblHolidayGPPer, dblGrossPayLimit, lngTr" +
                "eeViewDisplayOrder, blnShowHolidayCredits, strRemittersNarrative, strBeneficiaryN" +
                "arrative, blnPageThrowSections, blnSupressSupercededP11, blnParallelRun, blnBacsR" +
                "eportIncOpenedEmp, dtmGoLiveDate, lngFKTaxDistrict, strCompanyGLCode, blnDisableHo" +
                "lCreditWarning, blnCalcAuditNINetRebate, blnSuppressTitleShading, blnHolCreditsIn" +
                "cStatPayments, strSenderId, strAuthenicationValue, strP14UniqueID, blnEOYAccepted" +
                ", strClientNumber, lngCompanyIndex, lngAverageHoursPeriod, lngFontSize, blnShowEe" +
                "CostIRRem, blnEmployeePayAdvice, lngFKSection, strEmailAddress, strAccountOfficeR" +
                "ef, strAccountOffice, strEmailPassword, dtmCessationDate, blnFBI2Registered, bln" +
                "CHAPSAdviceIndicator, strCHAPSPaymentNarrative, strEOYCorreleationID, strEOYStatus" +
                ", strEOYP35PartCorreleationID, strEOYP35PartStatus, strEOYP14PartCorreleationID, " +
                "strEOYP14PartStatus, strEOYError, strEOYP35PartError, strEOYP14PartError, blnYTDI" +
                "RRem, strUserDefinedLabel1, strUserDefinedLabel2, strUserDefinedLabel3, strUserDe" +
                "finedLabel4, strUserDefinedLabel5, lngFKCompanyExtension, blnWindowedOHPZ1, strLo" +
                "goLocation, imgLogo, strCoRegNo, strVATNo, strAccountNo, blnPrePrintedStationary," +
                " blnNonDisclosure, lngNextInvoiceNo, strPaymentTerms, strInvoiceSchedule, strInvoi" +
                "ceTemplate, lngInvoiceLines, strInvCellEmployeeNo, strInvCellEmployeeName, strInvC" +
                "ellPosition, strInvCellDescription, strInvCellRate, strInvCellHours, strInvCellVa" +
                "lue, strInvCellReference, strInvCellCoRegNo, strInvCellVATNo, strInvCellInvoiceNo," +
                " strInvCellInvoiceDate, strInvCellPONumber, strInvCellAccountNo, strInvCellPayment" +
                "Terms, strInvCellLogo, strInvCellTotalNet, strInvCellTotalVAT, strInvCellInvoiceTo" +
                "tal, lngInvoiceDetailStartRow, strInvCellInvoiceHeading, strInvoiceFolder, strInvC" +
                "ellCustomerAddress, blnSuppressTreeView, strSubmissionSerialNo, lngCompanyBacsNo," +
                " blnShowERNI, blnAllowHolAccRelease, strTemplateRef, lngMAMUTCompanyDatabaseID, l" +
                "ngBasicPayAdjustment, blnThreePartP45Stat, lngBacsPaymentType, blnExcludeOnHold, " +
                "blnShowErsNIEarnOnCalcAudit, blnPrintBoxesOnMasterMailer, blnBankOfAmericaFormat," +
                " strCMECReference, blnDEOFormat, blnEncryptemail, blnSuppressAddressOPHZ, strAPAC" +
                "SBACSNumber, strAutoReportsFolder, blnEmailPayslipToEmp, strPayFreqMigrated, blnS" +
                "alaried, lngTargetPK, blnRTIEnabled, blnBACSTELIP, lngFKRTILog, blnRTIOnboarded, " +
                "blnFinalSubmissionSubmitted, blnIrregularPayment, strNormalHoursWorked, blnHolida" +
                "yHours, dblHolsAllowance, lngFKLUPaymentMethod, dblPayRate, dblStdHours, lngFKLUP" +
                "ensionSchemeType, lngFKLUNICode, lngFKPensionFund, strFaxNumber, strWebsite, blnHM" +
                "RCPaymentQuarterly, strWorkTimes, strQuarterlyRptText, strQuartRptModified, strSig" +
                "nature, blnPayDirect, dblTotalDue, dblEOYTotalSSPRecovery, strFooter, lngFKContact" +
                "Bureau, blnTotalLinesOnUmbrella, dtmDutyStart, dtmDBPasingEnd, lngWeeklyPostponeme" +
                "nt, lngTwoWeeklyPostponement, lngFourWeeklyPostponement, lngMonthlyPostponement, " +
                "lngEASNumberOfParts, strEASUniquePartID, dtmEPSInactivityDate, lngAnnualTaxMonth," +
                " lngHMRCPayment, blnSplitPAYEScheme, blnOnePageCalcAuditReport, blnForiegnTaxDedu" +
                "ction, lngFKAdditionDeductionForiegnTax, blnAllowTalmevikToAssessWorkers, lngFKAEPensi" +
                "onSchemeType, dtmThreeYearAnniversary, blnStagingAssesmentRun, lngEmploymentAllow" +
                "ance, strCOTAXUTR, strSAUTR, lngFKBankAccountHMRC, blnUseBankForHMRCREpayments, bl" +
                "nBankAccountDetailsSentToHMRC, dtmEmpAllowSubmissionDate, blnMicroEmployerTempRel" +
                "axation, blnPostponeAssessonStaging, blnPostponeNewEmployees, blnEnableEJPostpone" +
                "ment, blnPRPalignedToTaxperiod, blnProRataAgreement, dtmDelayAssessmentDate, lngW" +
                "eeklyPostponementNewEmp, lngTwoWeeklyPostponementNewEmp, lngFourWeeklyPostponemen" +
                "tNewEmp, lngMonthlyPostponementNewEmp, lngPostponeAllNewEmps, lngWeeklyPostponeme" +
                "ntEJ, lngTwoWeeklyPostponementEJ, lngFourWeeklyPostponementEJ, lngMonthlyPostpone" +
                "mentEJ, lngPostponeAllEJs, blnDefineOwnPostponementOnStaging, blnWholeMonthPostpo" +
                "nementOnNewEmp, blnWholeMonthPostponementOnEJ, lngEffectiveDateOption, lngEmailDe" +
                "liveryMethodEnum, strEmailSmtpServer, lngEmailSmtpPortNo, strEmailLoginName, strE" +
                "mailLoginPassword, strEmailSenderName, dblBFEmpAllowance, lngEASetAndEPSSubmitted" +
                "Period, blnEmailSmtpSSL, strEmailSenderAddress, dtmLastDateOfReportedInactivity, s" +
                "trEmailSubject, strEmailMessage, lngWPKCompany, lngenmPortalRowStatus, lngEABrough" +
                "tForwardPeriod, blnAEActionPlanCreated, blnAECostAnalysisProduced, blnAEEmployerD" +
                "ataVerified, blnAEDeclarationOfComplianceSubmitted, blnTalmevikToSubmitAEComms, blnQt" +
                "acToProduceAELetters, strCompanyEmailSubject, strCompanyEmailMessage, blnNestRetri" +
                "eveCurrentSetupDetails, lngenmMonthlyPayslipDateSetting, lngDayOfMonth, lngenmWee" +
                "kInMonth, lngenmDayOfWeek, strAutoEnrolmentNotes, dtmNextThreeYearAnniversary, ln" +
                "gFKLUInvoiceFrequency, lngenmInvoiceMethod, lngInvoiceDueDays, lngenmAutoChaseLev" +
                "el, blnVATApplicable, blnEnableInvoicing, strInvoicePrefix, strInvoiceSuffix, lng" +
                "InvoiceNumberSeed, lngenmPayPeriodPRPType, strAutoEnrolmentLetter, strAutoEnrolme" +
                "ntInsert, strNonEnrolmentLetter, strPostponementLetter, dtmLastSyncedWithPensionP" +
                "rovider, dtmReEnrolmentDate, strCompaniesHouseNumber, strPensionsRegulatorLetterC" +
                "ode, blnCompanyAutoEnrolmentSettingsSelected, blnQualifyingEarningsConfigured, lng" +
                "enmNetToGrossPensionOperation, strAccountingReference, lngenmBillingModel, lngWFK" +
                "PortalRegistration, lngenmApprenticeLevyClaimStatus, dblApprenticeLevyAllowance, " +
                "dblBFApprenticeLevyPaid, lngApprenticeLevyBFPeriod, blnAERedeclarationOfCompliance" +
                "Submitted, dblInvoiceDiscountAmount, blnBasicPlusHolidayInUmbrellaEarnings, dblAp" +
                "prenticeLevyOverride, dblApprenticeLevyAllowanceOverride, lngenmInvoiceDateOption" +
                ", strBACSReference, lngenmPortalSynchronisation, lngFKCompanyPreviousYear, lngenmE" +
                "mployeePortalAccess, lngenmEmployeePayslipReleaseTiming, lngenmEmployeeP60Release" +
                "Timing, lngenmEmployeeP45ReleaseTiming, lngenmPayslipType, lngenmCompanyPortalAcc" +
                "ess, lngenmAllowCompanyToSetRemittancePaid, blnUsePayrollGroupsForReportDistribut" +
                "ion, strID, lngenmTriAnnualReEnrolmentType FROM dbo.tblCompany";
            this._commandCollection[0].CommandType = global::System.Data.CommandType.Text;
        }
        
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Fill, true)]
        public virtual int Fill(dstCompany.tblCompanyDataTable dataTable) {
            this.Adapter.SelectCommand = this.CommandCollection[0];
            if ((this.ClearBeforeFill == true)) {
                dataTable.Clear();
            }
            int returnValue = this.Adapter.Fill(dataTable);
            return returnValue;
        }
        
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Select, true)]
        public virtual dstCompany.tblCompanyDataTable GetData() {
            this.Adapter.SelectCommand = this.CommandCollection[0];
            dstCompany.tblCompanyDataTable dataTable = new dstCompany.tblCompanyDataTable();
            this.Adapter.Fill(dataTable);
            return dataTable;
        }
        
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        public virtual int Update(dstCompany.tblCompanyDataTable dataTable) {
            return this.Adapter.Update(dataTable);
        }
        
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        public virtual int Update(dstCompany dataSet) {
            return this.Adapter.Update(dataSet, "tblCompany");
        }
        
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        public virtual int Update(global::System.Data.DataRow dataRow) {
            return this.Adapter.Update(new global::System.Data.DataRow[] {
                        dataRow});
        }
        
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        public virtual int Update(global::System.Data.DataRow[] dataRows) {
            return this.Adapter.Update(dataRows);
        }
    }
}

#pragma warning restore 1591
