#pragma warning disable 1591

namespace IXVENOR.Datasets.Standard.dstConfigurationTableAdapters {
    public partial class tblConfigurationTableAdapter : global::System.ComponentModel.Component {
        /// <summary>
        /// The attributes mark this overload as the default Update method for designer data sources
        /// and tell the debugger to step over it. Every argument is written into
        /// UpdateCommand.Parameters by index, not by name, so each index must match the parameter
        /// order of the command the adapter holds. If a column is added to or removed from that
        /// command, every index after it shifts, and all later assignments here must move with it.
        /// Otherwise values silently land in the wrong columns rather than failing. The method is
        /// virtual, so a derived adapter can replace the whole binding and execution. The return
        /// value is whatever ExecuteNonQuery reports.
        /// </summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Update, true)]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        public virtual int Update(int lngFKVariant, System.Nullable<System.DateTime> dtmDateLastArchived, System.Nullable<int> lngMigrationMode, string strVersion, System.Nullable<int> lngReportTimeDelay, System.Nullable<System.DateTime> dtmDemoEndDate, bool blnDeveloper, bool blnSuppressOrderMessage, bool blnSuppressEOYMessage, bool blnRenretroCouncil, bool blnClientCodeSet, System.Nullable<int> lngSelectNumberofCompanies, System.Nullable<int> lngCompanyIndex, bool blnUseSystemDate, bool blnReportInitialise, bool blnSearchAllCompaniesForEmployee, bool blnEmploymentAgencyBilling, bool blnUmbrellaCompany, double dblP6HighWaterMark, double dblP9HighWaterMark, double dblSl1HighWaterMark, double dblSl2HighWaterMark, double dblRemHighWaterMark, double dblNotHighWaterMark, System.Nullable<System.DateTime> dtmVersionReminder, string strLatestDownloadedVersion, string strPdfPayslipFilePath, bool blnWinDefPrinter, string strMAMUTServerName, string strMAMUTInstanceName, System.Nullable<int> lngMAMUTSystemDatabaseID, string strMAMUTIniLocation, string strUserName, string strPassword, string strDomain, string strIPAddress, bool blnThreePartP45Stat, bool blnSQLBackupUsed, bool blnShowCompanyRef, bool blnNoParallelRun, bool blnCompRefInCompCbo, bool blnLeaveClosed, string strCMECExportPath, bool blnDisableLoginCount, bool blnFBINoDelay, string strPayslipEmailSubject, System.Nullable<bool> blnPasswordEmployeePayslips, bool blnRTIEnabled, bool blnRTICompression, string strEP60FolderPath, bool blnAutoAllocateFunding, bool blnAutoAdjustForStatutoryFunding, System.Nullable<System.DateTime> dtmRTIQuerySubmissionsDate, bool blnDoNotAdjustEffectiveDates, string strSageJournalPath, bool blnPayrollLiteDemo, bool blnHourlyNetCalculations, string strServer, int lngPortNumber, bool blnSubmissionInProgress, int lngFKUserOfSubmitter, string strEPayslipFolderPath, string strEP45FolderPath, string strP32FolderPath, string strEP60EmailSubject, string strEP45EmailSubject, string strP32EmailSubject, int lngCustomerTypeEnum, bool blnPasswordP32Reports, string strMigrationPath, bool blnTaxBillInProgress, int lngEnumFeatureSet, bool blnIncludeEOYDeclarations, bool blnUseBureauEmailMessage, int lngSSRSStartWM, int lngSSRSEndWM, int lngenmUIStyle, string strEPayslipPDFFilenameFormat, string strEP45PDFFilenameFormat, string strEP32PDFFilenameFormat, string strEP60PDFFilenameFormat, string strOtherReportsPDFFilenameFormat, int lngenmInvoiceMigrationStatus, System.DateTime dtmInvoiceMigrationDate, int lngenmPortalActivationStatus, int lngFKConfigurationPreviousYear, int lngenmPasswordPolicy, int lngMinimumPasswordLength, int lngenmPasswordChangeFrequency, int lngenmAutomatedReportsExportFolderStructure, string strAutomatedReportsPDFFilePath, int lngenmLockControls, int Original_lngPKConfiguration, int Original_lngFKVariant, System.Nullable<System.DateTime> Original_dtmDateLastArchived, System.Nullable<int> Original_lngMigrationMode, string Original_strVersion, System.Nullable<int> Original_lngReportTimeDelay, System.Nullable<System.DateTime> Original_dtmDemoEndDate, bool Original_blnDeveloper, bool Original_blnSuppressOrderMessage, bool Original_blnSuppressEOYMessage, bool Original_blnRenretroCouncil, bool Original_blnClientCodeSet, System.Nullable<int> Original_lngSelectNumberofCompanies, System.Nullable<int> Original_lngCompanyIndex, bool Original_blnUseSystemDate, bool Original_blnReportInitialise, bool Original_blnSearchAllCompaniesForEmployee, bool Original_blnEmploymentAgencyBilling, bool Original_blnUmbrellaCompany, double Original_dblP6HighWaterMark, double Original_dblP9HighWaterMark, double Original_dblSl1HighWaterMark, double Original_dblSl2HighWaterMark, double Original_dblRemHighWaterMark, double Original_dblNotHighWaterMark, System.Nullable<System.DateTime> Original_dtmVersionReminder, string Original_strLatestDownloadedVersion, string Original_strPdfPayslipFilePath, bool Original_blnWinDefPrinter, string Original_strMAMUTServerName, string Original_strMAMUTInstanceName, System.Nullable<int> Original_lngMAMUTSystemDatabaseID, string Original_strMAMUTIniLocation, string Original_strUserName, string Original_strPassword, string Original_strDomain, string Original_strIPAddress, bool Original_blnThreePartP45Stat, bool Original_blnSQLBackupUsed, bool Original_blnShowCompanyRef, bool Original_blnNoParallelRun, bool Original_blnCompRefInCompCbo, bool Original_blnLeaveClosed, string Original_strCMECExportPath, bool Original_blnDisableLoginCount, bool Original_blnFBINoDelay, string Original_strPayslipEmailSubject, System.Nullable<bool> Original_blnPasswordEmployeePayslips, bool Original_blnRTIEnabled, bool Original_blnRTICompression, string Original_strEP60FolderPath, bool Original_blnAutoAllocateFunding, bool Original_blnAutoAdjustForStatutoryFunding, System.Nullable<System.DateTime> Original_dtmRTIQuerySubmissionsDate, bool Original_blnDoNotAdjustEffectiveDates, string Original_strSageJournalPath, bool Original_blnPayrollLiteDemo, bool Original_blnHourlyNetCalculations, string Original_strServer, int Original_lngPortNumber, bool Original_blnSubmissionInProgress, int Original_lngFKUserOfSubmitter, string Original_strEPayslipFolderPath, string Original_strEP45FolderPath, string Original_strP32FolderPath, string Original_strEP60EmailSubject, string Original_strEP45EmailSubject, string Original_strP32EmailSubject, int Original_lngCustomerTypeEnum, bool Original_blnPasswordP32Reports, string Original_strMigrationPath, bool Original_blnTaxBillInProgress, int Original_lngEnumFeatureSet, bool Original_blnIncludeEOYDeclarations, bool Original_blnUseBureauEmailMessage, int Original_lngSSRSStartWM, int Original_lngSSRSEndWM, int Original_lngenmUIStyle, string Original_strEPayslipPDFFilenameFormat, string Original_strEP45PDFFilenameFormat, string Original_strEP32PDFFilenameFormat, string Original_strEP60PDFFilenameFormat, string Original_strOtherReportsPDFFilenameFormat, int Original_lngenmInvoiceMigrationStatus, System.DateTime Original_dtmInvoiceMigrationDate, int Original_lngenmPortalActivationStatus, int Original_lngFKConfigurationPreviousYear, int Original_lngenmPasswordPolicy, int Original_lngMinimumPasswordLength, int Original_lngenmPasswordChangeFrequency, int Original_lngenmAutomatedReportsExportFolderStructure, string Original_strAutomatedReportsPDFFilePath, int Original_lngenmLockControls, int lngPKConfiguration) {
            // Indices 0 to 91 hold the new values in the same order as the method's leading
            // parameters, starting with lngFKVariant at 0 and ending with lngenmLockControls at
            // 91. The casts only box each value into the object-typed Value property and do not
            // convert anything. Non-nullable value types such as this int are copied straight
            // across with no range or existence check, so a foreign key that points nowhere is
            // left for the database to reject.
            this.Adapter.UpdateCommand.Parameters[0].Value = ((int)(lngFKVariant));
            // For Nullable arguments, HasValue picks the branch. A present value is unwrapped and
            // stored, and an absent one becomes DBNull.Value. DBNull.Value, not a plain null, is
            // what ADO.NET sends as a database NULL, so the nullable columns can be cleared by
            // passing null from the caller. For example, passing null for dtmDateLastArchived
            // leaves parameter 1 holding DBNull.Value, while passing a date stores that DateTime
            // in parameter 1.
            if ((dtmDateLastArchived.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[1].Value = ((System.DateTime)(dtmDateLastArchived.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[1].Value = global::System.DBNull.Value;
            }
            // Same pattern as index 1. lngMigrationMode at index 2 is NULL in the database when
            // the caller passes null, and otherwise holds the unwrapped int.
            if ((lngMigrationMode.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[2].Value = ((int)(lngMigrationMode.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[2].Value = global::System.DBNull.Value;
            }
            // For strings in the first part of the list, null maps to DBNull.Value instead of
            // throwing. An empty string is not null, so it is stored as an empty string rather
            // than NULL. Only a true null clears the column.
            if ((strVersion == null)) {
                this.Adapter.UpdateCommand.Parameters[3].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[3].Value = ((string)(strVersion));
            }
            if ((lngReportTimeDelay.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[4].Value = ((int)(lngReportTimeDelay.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[4].Value = global::System.DBNull.Value;
            }
            // dtmDemoEndDate at index 5 follows the nullable pattern. It is the last of the
            // leading nullable columns before the run of plain bool flags at indices 6 to 10.
            if ((dtmDemoEndDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[5].Value = ((System.DateTime)(dtmDemoEndDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[5].Value = global::System.DBNull.Value;
            }
            // Plain bool arguments cannot be null, so indices 6 to 10 are always given true or
            // false and these columns can never be set to NULL through this method. A caller who
            // wants to leave a flag unchanged must pass its current value back in.
            this.Adapter.UpdateCommand.Parameters[6].Value = ((bool)(blnDeveloper));
            this.Adapter.UpdateCommand.Parameters[7].Value = ((bool)(blnSuppressOrderMessage));
            this.Adapter.UpdateCommand.Parameters[8].Value = ((bool)(blnSuppressEOYMessage));
            this.Adapter.UpdateCommand.Parameters[9].Value = ((bool)(blnRenretroCouncil));
            this.Adapter.UpdateCommand.Parameters[10].Value = ((bool)(blnClientCodeSet));
            // lngSelectNumberofCompanies (11) and lngCompanyIndex (12) are nullable ints. No check
            // ties the two together, so any combination of values or nulls is bound as given.
            if ((lngSelectNumberofCompanies.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[11].Value = ((int)(lngSelectNumberofCompanies.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[11].Value = global::System.DBNull.Value;
            }
            if ((lngCompanyIndex.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[12].Value = ((int)(lngCompanyIndex.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[12].Value = global::System.DBNull.Value;
            }
            // Indices 13 to 17 are more non-nullable flags, bound the same way as indices 6 to 10.
            this.Adapter.UpdateCommand.Parameters[13].Value = ((bool)(blnUseSystemDate));
            this.Adapter.UpdateCommand.Parameters[14].Value = ((bool)(blnReportInitialise));
            this.Adapter.UpdateCommand.Parameters[15].Value = ((bool)(blnSearchAllCompaniesForEmployee));
            this.Adapter.UpdateCommand.Parameters[16].Value = ((bool)(blnEmploymentAgencyBilling));
            this.Adapter.UpdateCommand.Parameters[17].Value = ((bool)(blnUmbrellaCompany));
            // The six double values at indices 18 to 23 are bound as they arrive. NaN or infinity
            // are not filtered here, and whether the database accepts them depends on the column
            // and provider.
            this.Adapter.UpdateCommand.Parameters[18].Value = ((double)(dblP6HighWaterMark));
            this.Adapter.UpdateCommand.Parameters[19].Value = ((double)(dblP9HighWaterMark));
            this.Adapter.UpdateCommand.Parameters[20].Value = ((double)(dblSl1HighWaterMark));
            this.Adapter.UpdateCommand.Parameters[21].Value = ((double)(dblSl2HighWaterMark));
            this.Adapter.UpdateCommand.Parameters[22].Value = ((double)(dblRemHighWaterMark));
            this.Adapter.UpdateCommand.Parameters[23].Value = ((double)(dblNotHighWaterMark));
            // dtmVersionReminder at index 24 is nullable, so null clears it. The two strings that
            // follow, at 25 and 26, use the null-to-DBNull rule for strings.
            if ((dtmVersionReminder.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[24].Value = ((System.DateTime)(dtmVersionReminder.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[24].Value = global::System.DBNull.Value;
            }
            if ((strLatestDownloadedVersion == null)) {
                this.Adapter.UpdateCommand.Parameters[25].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[25].Value = ((string)(strLatestDownloadedVersion));
            }
            if ((strPdfPayslipFilePath == null)) {
                this.Adapter.UpdateCommand.Parameters[26].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[26].Value = ((string)(strPdfPayslipFilePath));
            }
            // blnWinDefPrinter at index 27 sits between the string at 26 and the block of optional
            // connection-related strings at 28 to 35. Each string in that block maps null to
            // DBNull.
            this.Adapter.UpdateCommand.Parameters[27].Value = ((bool)(blnWinDefPrinter));
            if ((strMAMUTServerName == null)) {
                this.Adapter.UpdateCommand.Parameters[28].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[28].Value = ((string)(strMAMUTServerName));
            }
            if ((strMAMUTInstanceName == null)) {
                this.Adapter.UpdateCommand.Parameters[29].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[29].Value = ((string)(strMAMUTInstanceName));
            }
            // lngMAMUTSystemDatabaseID at index 30 is a nullable int mixed in among the nullable
            // strings. It follows the HasValue pattern, not the reference null test.
            if ((lngMAMUTSystemDatabaseID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[30].Value = ((int)(lngMAMUTSystemDatabaseID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[30].Value = global::System.DBNull.Value;
            }
            if ((strMAMUTIniLocation == null)) {
                this.Adapter.UpdateCommand.Parameters[31].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[31].Value = ((string)(strMAMUTIniLocation));
            }
            if ((strUserName == null)) {
                this.Adapter.UpdateCommand.Parameters[32].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[32].Value = ((string)(strUserName));
            }
            // strPassword at index 33 is bound as plain text in the same way as every other
            // string. Nothing here transforms it, and null clears the column.
            if ((strPassword == null)) {
                this.Adapter.UpdateCommand.Parameters[33].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[33].Value = ((string)(strPassword));
            }
            if ((strDomain == null)) {
                this.Adapter.UpdateCommand.Parameters[34].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[34].Value = ((string)(strDomain));
            }
            if ((strIPAddress == null)) {
                this.Adapter.UpdateCommand.Parameters[35].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[35].Value = ((string)(strIPAddress));
            }
            // Indices 36 to 41 are six more non-nullable flags, followed by the optional export
            // path at 42, which maps null to DBNull.
            this.Adapter.UpdateCommand.Parameters[36].Value = ((bool)(blnThreePartP45Stat));
            this.Adapter.UpdateCommand.Parameters[37].Value = ((bool)(blnSQLBackupUsed));
            this.Adapter.UpdateCommand.Parameters[38].Value = ((bool)(blnShowCompanyRef));
            this.Adapter.UpdateCommand.Parameters[39].Value = ((bool)(blnNoParallelRun));
            this.Adapter.UpdateCommand.Parameters[40].Value = ((bool)(blnCompRefInCompCbo));
            this.Adapter.UpdateCommand.Parameters[41].Value = ((bool)(blnLeaveClosed));
            if ((strCMECExportPath == null)) {
                this.Adapter.UpdateCommand.Parameters[42].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[42].Value = ((string)(strCMECExportPath));
            }
            // Indices 43 and 44 are flags. strPayslipEmailSubject at 45 is still in the part of
            // the list where a null string becomes DBNull.
            this.Adapter.UpdateCommand.Parameters[43].Value = ((bool)(blnDisableLoginCount));
            this.Adapter.UpdateCommand.Parameters[44].Value = ((bool)(blnFBINoDelay));
            if ((strPayslipEmailSubject == null)) {
                this.Adapter.UpdateCommand.Parameters[45].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[45].Value = ((string)(strPayslipEmailSubject));
            }
            // blnPasswordEmployeePayslips is the only nullable bool among the new values. Null
            // stores DBNull at index 46, so the column can hold true, false or NULL, unlike the
            // plain bool columns around it.
            if ((blnPasswordEmployeePayslips.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[46].Value = ((bool)(blnPasswordEmployeePayslips.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[46].Value = global::System.DBNull.Value;
            }
            // Indices 47 to 53 mix two flags, an optional folder path, two more flags, a nullable
            // date and another flag. Each follows the rule for its own argument type.
            this.Adapter.UpdateCommand.Parameters[47].Value = ((bool)(blnRTIEnabled));
            this.Adapter.UpdateCommand.Parameters[48].Value = ((bool)(blnRTICompression));
            if ((strEP60FolderPath == null)) {
                this.Adapter.UpdateCommand.Parameters[49].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[49].Value = ((string)(strEP60FolderPath));
            }
            this.Adapter.UpdateCommand.Parameters[50].Value = ((bool)(blnAutoAllocateFunding));
            this.Adapter.UpdateCommand.Parameters[51].Value = ((bool)(blnAutoAdjustForStatutoryFunding));
            if ((dtmRTIQuerySubmissionsDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[52].Value = ((System.DateTime)(dtmRTIQuerySubmissionsDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[52].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[53].Value = ((bool)(blnDoNotAdjustEffectiveDates));
            // strSageJournalPath at index 54 is the last string whose null is turned into DBNull.
            // Indices 55 and 56 are flags.
            if ((strSageJournalPath == null)) {
                this.Adapter.UpdateCommand.Parameters[54].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[54].Value = ((string)(strSageJournalPath));
            }
            this.Adapter.UpdateCommand.Parameters[55].Value = ((bool)(blnPayrollLiteDemo));
            this.Adapter.UpdateCommand.Parameters[56].Value = ((bool)(blnHourlyNetCalculations));
            // From here on, string arguments are required. A null throws ArgumentNullException
            // named after the argument instead of becoming DBNull. The throw happens in the middle
            // of binding, before any database call, so parameters 0 to 56 have already been
            // overwritten with this call's values while later ones still hold whatever the
            // previous call left. Nothing is sent to the database in that case.
            if ((strServer == null)) {
                throw new global::System.ArgumentNullException("strServer");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[57].Value = ((string)(strServer));
            }
            // lngPortNumber (58) and lngFKUserOfSubmitter (60) are plain ints and
            // blnSubmissionInProgress (59) is a plain bool, so they are always bound with no null
            // option and no range check.
            this.Adapter.UpdateCommand.Parameters[58].Value = ((int)(lngPortNumber));
            this.Adapter.UpdateCommand.Parameters[59].Value = ((bool)(blnSubmissionInProgress));
            this.Adapter.UpdateCommand.Parameters[60].Value = ((int)(lngFKUserOfSubmitter));
            // The three folder paths at indices 61 to 63 are required. An empty string passes the
            // null test and is stored as is, so only null is rejected.
            if ((strEPayslipFolderPath == null)) {
                throw new global::System.ArgumentNullException("strEPayslipFolderPath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[61].Value = ((string)(strEPayslipFolderPath));
            }
            if ((strEP45FolderPath == null)) {
                throw new global::System.ArgumentNullException("strEP45FolderPath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[62].Value = ((string)(strEP45FolderPath));
            }
            if ((strP32FolderPath == null)) {
                throw new global::System.ArgumentNullException("strP32FolderPath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[63].Value = ((string)(strP32FolderPath));
            }
            // The three email subjects at indices 64 to 66 are required in the same way. The check
            // stops at the first null, so the exception names only that argument even if others
            // are also null.
            if ((strEP60EmailSubject == null)) {
                throw new global::System.ArgumentNullException("strEP60EmailSubject");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[64].Value = ((string)(strEP60EmailSubject));
            }
            if ((strEP45EmailSubject == null)) {
                throw new global::System.ArgumentNullException("strEP45EmailSubject");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[65].Value = ((string)(strEP45EmailSubject));
            }
            if ((strP32EmailSubject == null)) {
                throw new global::System.ArgumentNullException("strP32EmailSubject");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[66].Value = ((string)(strP32EmailSubject));
            }
            // lngCustomerTypeEnum (67) is passed as a raw int. No check confirms it matches any
            // defined enum member, so any int reaches the column.
            this.Adapter.UpdateCommand.Parameters[67].Value = ((int)(lngCustomerTypeEnum));
            this.Adapter.UpdateCommand.Parameters[68].Value = ((bool)(blnPasswordP32Reports));
            // strMigrationPath at index 69 is required. It is followed at 70 to 76 by flags and
            // raw ints, including lngEnumFeatureSet, the SSRS start and end pair and
            // lngenmUIStyle. None of these is checked against the others, so a start greater than
            // an end is bound unchanged.
            if ((strMigrationPath == null)) {
                throw new global::System.ArgumentNullException("strMigrationPath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[69].Value = ((string)(strMigrationPath));
            }
            this.Adapter.UpdateCommand.Parameters[70].Value = ((bool)(blnTaxBillInProgress));
            this.Adapter.UpdateCommand.Parameters[71].Value = ((int)(lngEnumFeatureSet));
            this.Adapter.UpdateCommand.Parameters[72].Value = ((bool)(blnIncludeEOYDeclarations));
            this.Adapter.UpdateCommand.Parameters[73].Value = ((bool)(blnUseBureauEmailMessage));
            this.Adapter.UpdateCommand.Parameters[74].Value = ((int)(lngSSRSStartWM));
            this.Adapter.UpdateCommand.Parameters[75].Value = ((int)(lngSSRSEndWM));
            this.Adapter.UpdateCommand.Parameters[76].Value = ((int)(lngenmUIStyle));
            // The five PDF filename formats at indices 77 to 81 are all required strings. They are
            // checked one after another, so a null in the fourth one still leaves 77 to 79 freshly
            // assigned before the throw.
            if ((strEPayslipPDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("strEPayslipPDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[77].Value = ((string)(strEPayslipPDFFilenameFormat));
            }
            if ((strEP45PDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("strEP45PDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[78].Value = ((string)(strEP45PDFFilenameFormat));
            }
            if ((strEP32PDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("strEP32PDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[79].Value = ((string)(strEP32PDFFilenameFormat));
            }
            if ((strEP60PDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("strEP60PDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[80].Value = ((string)(strEP60PDFFilenameFormat));
            }
            if ((strOtherReportsPDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("strOtherReportsPDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[81].Value = ((string)(strOtherReportsPDFFilenameFormat));
            }
            // dtmInvoiceMigrationDate at index 83 is a non-nullable DateTime. The column cannot be
            // cleared through this method, and a default DateTime passed by the caller is bound
            // exactly as given.
            this.Adapter.UpdateCommand.Parameters[82].Value = ((int)(lngenmInvoiceMigrationStatus));
            this.Adapter.UpdateCommand.Parameters[83].Value = ((System.DateTime)(dtmInvoiceMigrationDate));
            this.Adapter.UpdateCommand.Parameters[84].Value = ((int)(lngenmPortalActivationStatus));
            // lngFKConfigurationPreviousYear (85) and the password policy, length and frequency
            // ints (86 to 88) are bound raw. For example, a minimum length of 0 or a negative
            // value is accepted here without complaint.
            this.Adapter.UpdateCommand.Parameters[85].Value = ((int)(lngFKConfigurationPreviousYear));
            this.Adapter.UpdateCommand.Parameters[86].Value = ((int)(lngenmPasswordPolicy));
            this.Adapter.UpdateCommand.Parameters[87].Value = ((int)(lngMinimumPasswordLength));
            this.Adapter.UpdateCommand.Parameters[88].Value = ((int)(lngenmPasswordChangeFrequency));
            this.Adapter.UpdateCommand.Parameters[89].Value = ((int)(lngenmAutomatedReportsExportFolderStructure));
            // strAutomatedReportsPDFFilePath at index 90 is the last required new-value string.
            if ((strAutomatedReportsPDFFilePath == null)) {
                throw new global::System.ArgumentNullException("strAutomatedReportsPDFFilePath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[90].Value = ((string)(strAutomatedReportsPDFFilePath));
            }
            // lngenmLockControls at index 91 is the last new value. Index 92 begins the original
            // values the row held when it was read.
            this.Adapter.UpdateCommand.Parameters[91].Value = ((int)(lngenmLockControls));
            // Original_lngPKConfiguration takes index 92 with no null indicator, since it is a
            // plain int. Original_lngFKVariant follows at 93.
            this.Adapter.UpdateCommand.Parameters[92].Value = ((int)(Original_lngPKConfiguration));
            this.Adapter.UpdateCommand.Parameters[93].Value = ((int)(Original_lngFKVariant));
            // Each nullable original uses two slots: an indicator, then the value. The indicator
            // is 0 when the original had a value and 1 when it was null, and in the null case the
            // value slot gets DBNull. For example, an original dtmDateLastArchived of null gives
            // 94 = 1 and 95 = DBNull. An original date gives 94 = 0 and 95 = that date. This
            // pairing is why the original block is longer than the new-value block: nullable
            // columns take one extra parameter each.
            if ((Original_dtmDateLastArchived.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[94].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[95].Value = ((System.DateTime)(Original_dtmDateLastArchived.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[94].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[95].Value = global::System.DBNull.Value;
            }
            // Original_lngMigrationMode uses slots 96 and 97 with the same 0/1 meaning as the pair
            // above.
            if ((Original_lngMigrationMode.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[96].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[97].Value = ((int)(Original_lngMigrationMode.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[96].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[97].Value = global::System.DBNull.Value;
            }
            // For strings the test is written as null first, so the 1 branch comes before the 0
            // branch, but the meaning matches the nullable pairs: 1 means the original was null, 0
            // means a value follows. An empty original string counts as a value, giving 98 = 0 and
            // 99 = empty string.
            if ((Original_strVersion == null)) {
                this.Adapter.UpdateCommand.Parameters[98].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[99].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[98].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[99].Value = ((string)(Original_strVersion));
            }
            // Original_lngReportTimeDelay takes slots 100 and 101, and Original_dtmDemoEndDate
            // takes slots 102 and 103, each as an indicator and value pair.
            if ((Original_lngReportTimeDelay.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[100].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[101].Value = ((int)(Original_lngReportTimeDelay.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[100].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[101].Value = global::System.DBNull.Value;
            }
            if ((Original_dtmDemoEndDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[102].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[103].Value = ((System.DateTime)(Original_dtmDemoEndDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[102].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[103].Value = global::System.DBNull.Value;
            }
            // Original bools, doubles and plain ints have no indicator slot because they cannot be
            // null. Each takes a single index, as 104 to 108 do here.
            this.Adapter.UpdateCommand.Parameters[104].Value = ((bool)(Original_blnDeveloper));
            this.Adapter.UpdateCommand.Parameters[105].Value = ((bool)(Original_blnSuppressOrderMessage));
            this.Adapter.UpdateCommand.Parameters[106].Value = ((bool)(Original_blnSuppressEOYMessage));
            this.Adapter.UpdateCommand.Parameters[107].Value = ((bool)(Original_blnRenretroCouncil));
            this.Adapter.UpdateCommand.Parameters[108].Value = ((bool)(Original_blnClientCodeSet));
            // Original_lngSelectNumberofCompanies (109, 110) and Original_lngCompanyIndex (111,
            // 112) go back to the paired form because they are nullable.
            if ((Original_lngSelectNumberofCompanies.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[109].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[110].Value = ((int)(Original_lngSelectNumberofCompanies.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[109].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[110].Value = global::System.DBNull.Value;
            }
            if ((Original_lngCompanyIndex.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[111].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[112].Value = ((int)(Original_lngCompanyIndex.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[111].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[112].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[113].Value = ((bool)(Original_blnUseSystemDate));
            this.Adapter.UpdateCommand.Parameters[114].Value = ((bool)(Original_blnReportInitialise));
            this.Adapter.UpdateCommand.Parameters[115].Value = ((bool)(Original_blnSearchAllCompaniesForEmployee));
            this.Adapter.UpdateCommand.Parameters[116].Value = ((bool)(Original_blnEmploymentAgencyBilling));
            this.Adapter.UpdateCommand.Parameters[117].Value = ((bool)(Original_blnUmbrellaCompany));
            // The six original doubles at 118 to 123 are stored exactly as the caller passes them.
            // Any comparison the command makes with them sees the full double value, so a rounded
            // or recomputed number is not the same as the value that was read.
            this.Adapter.UpdateCommand.Parameters[118].Value = ((double)(Original_dblP6HighWaterMark));
            this.Adapter.UpdateCommand.Parameters[119].Value = ((double)(Original_dblP9HighWaterMark));
            this.Adapter.UpdateCommand.Parameters[120].Value = ((double)(Original_dblSl1HighWaterMark));
            this.Adapter.UpdateCommand.Parameters[121].Value = ((double)(Original_dblSl2HighWaterMark));
            this.Adapter.UpdateCommand.Parameters[122].Value = ((double)(Original_dblRemHighWaterMark));
            this.Adapter.UpdateCommand.Parameters[123].Value = ((double)(Original_dblNotHighWaterMark));
            // Slots 124 to 129 are three indicator pairs: the version reminder date and two
            // optional strings.
            if ((Original_dtmVersionReminder.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[124].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[125].Value = ((System.DateTime)(Original_dtmVersionReminder.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[124].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[125].Value = global::System.DBNull.Value;
            }
            if ((Original_strLatestDownloadedVersion == null)) {
                this.Adapter.UpdateCommand.Parameters[126].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[127].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[126].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[127].Value = ((string)(Original_strLatestDownloadedVersion));
            }
            if ((Original_strPdfPayslipFilePath == null)) {
                this.Adapter.UpdateCommand.Parameters[128].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[129].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[128].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[129].Value = ((string)(Original_strPdfPayslipFilePath));
            }
            this.Adapter.UpdateCommand.Parameters[130].Value = ((bool)(Original_blnWinDefPrinter));
            // Slots 131 to 146 are eight indicator pairs in the same order as the optional strings
            // and nullable int at indices 28 to 35. Each pair is 1 and DBNull for a null original,
            // or 0 and the value.
            if ((Original_strMAMUTServerName == null)) {
                this.Adapter.UpdateCommand.Parameters[131].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[132].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[131].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[132].Value = ((string)(Original_strMAMUTServerName));
            }
            if ((Original_strMAMUTInstanceName == null)) {
                this.Adapter.UpdateCommand.Parameters[133].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[134].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[133].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[134].Value = ((string)(Original_strMAMUTInstanceName));
            }
            if ((Original_lngMAMUTSystemDatabaseID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[135].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[136].Value = ((int)(Original_lngMAMUTSystemDatabaseID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[135].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[136].Value = global::System.DBNull.Value;
            }
            if ((Original_strMAMUTIniLocation == null)) {
                this.Adapter.UpdateCommand.Parameters[137].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[138].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[137].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[138].Value = ((string)(Original_strMAMUTIniLocation));
            }
            if ((Original_strUserName == null)) {
                this.Adapter.UpdateCommand.Parameters[139].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[140].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[139].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[140].Value = ((string)(Original_strUserName));
            }
            if ((Original_strPassword == null)) {
                this.Adapter.UpdateCommand.Parameters[141].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[142].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[141].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[142].Value = ((string)(Original_strPassword));
            }
            if ((Original_strDomain == null)) {
                this.Adapter.UpdateCommand.Parameters[143].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[144].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[143].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[144].Value = ((string)(Original_strDomain));
            }
            if ((Original_strIPAddress == null)) {
                this.Adapter.UpdateCommand.Parameters[145].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[146].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[145].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[146].Value = ((string)(Original_strIPAddress));
            }
            // Original flags at 147 to 152 take one slot each. The optional export path that
            // follows takes the pair 153 and 154.
            this.Adapter.UpdateCommand.Parameters[147].Value = ((bool)(Original_blnThreePartP45Stat));
            this.Adapter.UpdateCommand.Parameters[148].Value = ((bool)(Original_blnSQLBackupUsed));
            this.Adapter.UpdateCommand.Parameters[149].Value = ((bool)(Original_blnShowCompanyRef));
            this.Adapter.UpdateCommand.Parameters[150].Value = ((bool)(Original_blnNoParallelRun));
            this.Adapter.UpdateCommand.Parameters[151].Value = ((bool)(Original_blnCompRefInCompCbo));
            this.Adapter.UpdateCommand.Parameters[152].Value = ((bool)(Original_blnLeaveClosed));
            if ((Original_strCMECExportPath == null)) {
                this.Adapter.UpdateCommand.Parameters[153].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[154].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[153].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[154].Value = ((string)(Original_strCMECExportPath));
            }
            this.Adapter.UpdateCommand.Parameters[155].Value = ((bool)(Original_blnDisableLoginCount));
            this.Adapter.UpdateCommand.Parameters[156].Value = ((bool)(Original_blnFBINoDelay));
            if ((Original_strPayslipEmailSubject == null)) {
                this.Adapter.UpdateCommand.Parameters[157].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[158].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[157].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[158].Value = ((string)(Original_strPayslipEmailSubject));
            }
            // The original nullable bool uses 159 as the indicator and 160 as the value. A null
            // original gives 1 and DBNull, and an original false gives 0 and false, so false and
            // NULL stay distinct.
            if ((Original_blnPasswordEmployeePayslips.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[159].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[160].Value = ((bool)(Original_blnPasswordEmployeePayslips.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[159].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[160].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[161].Value = ((bool)(Original_blnRTIEnabled));
            this.Adapter.UpdateCommand.Parameters[162].Value = ((bool)(Original_blnRTICompression));
            if ((Original_strEP60FolderPath == null)) {
                this.Adapter.UpdateCommand.Parameters[163].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[164].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[163].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[164].Value = ((string)(Original_strEP60FolderPath));
            }
            this.Adapter.UpdateCommand.Parameters[165].Value = ((bool)(Original_blnAutoAllocateFunding));
            this.Adapter.UpdateCommand.Parameters[166].Value = ((bool)(Original_blnAutoAdjustForStatutoryFunding));
            // Original_dtmRTIQuerySubmissionsDate takes the pair 167 and 168. The optional Sage
            // journal path that follows takes the pair 170 and 171.
            if ((Original_dtmRTIQuerySubmissionsDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[167].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[168].Value = ((System.DateTime)(Original_dtmRTIQuerySubmissionsDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[167].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[168].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[169].Value = ((bool)(Original_blnDoNotAdjustEffectiveDates));
            if ((Original_strSageJournalPath == null)) {
                this.Adapter.UpdateCommand.Parameters[170].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[171].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[170].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[171].Value = ((string)(Original_strSageJournalPath));
            }
            this.Adapter.UpdateCommand.Parameters[172].Value = ((bool)(Original_blnPayrollLiteDemo));
            this.Adapter.UpdateCommand.Parameters[173].Value = ((bool)(Original_blnHourlyNetCalculations));
            // The required-string rule applies to originals too. A null Original_strServer throws
            // here, after every new value and every original up to index 173 has been assigned but
            // before the command runs. These required originals take one slot each with no
            // indicator.
            if ((Original_strServer == null)) {
                throw new global::System.ArgumentNullException("Original_strServer");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[174].Value = ((string)(Original_strServer));
            }
            this.Adapter.UpdateCommand.Parameters[175].Value = ((int)(Original_lngPortNumber));
            this.Adapter.UpdateCommand.Parameters[176].Value = ((bool)(Original_blnSubmissionInProgress));
            this.Adapter.UpdateCommand.Parameters[177].Value = ((int)(Original_lngFKUserOfSubmitter));
            // Required original folder paths, subjects and the migration path fill 178 to 183 and
            // 186 with single slots. Each null check throws with the Original_ argument name, so
            // the message tells which half of the argument list was at fault.
            if ((Original_strEPayslipFolderPath == null)) {
                throw new global::System.ArgumentNullException("Original_strEPayslipFolderPath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[178].Value = ((string)(Original_strEPayslipFolderPath));
            }
            if ((Original_strEP45FolderPath == null)) {
                throw new global::System.ArgumentNullException("Original_strEP45FolderPath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[179].Value = ((string)(Original_strEP45FolderPath));
            }
            if ((Original_strP32FolderPath == null)) {
                throw new global::System.ArgumentNullException("Original_strP32FolderPath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[180].Value = ((string)(Original_strP32FolderPath));
            }
            if ((Original_strEP60EmailSubject == null)) {
                throw new global::System.ArgumentNullException("Original_strEP60EmailSubject");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[181].Value = ((string)(Original_strEP60EmailSubject));
            }
            if ((Original_strEP45EmailSubject == null)) {
                throw new global::System.ArgumentNullException("Original_strEP45EmailSubject");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[182].Value = ((string)(Original_strEP45EmailSubject));
            }
            if ((Original_strP32EmailSubject == null)) {
                throw new global::System.ArgumentNullException("Original_strP32EmailSubject");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[183].Value = ((string)(Original_strP32EmailSubject));
            }
            // Original ints and flags at 184 and 185, and at 187 to 193, are copied through with
            // single slots, in the same order as their new-value counterparts at 67, 68 and 70 to
            // 76.
            this.Adapter.UpdateCommand.Parameters[184].Value = ((int)(Original_lngCustomerTypeEnum));
            this.Adapter.UpdateCommand.Parameters[185].Value = ((bool)(Original_blnPasswordP32Reports));
            if ((Original_strMigrationPath == null)) {
                throw new global::System.ArgumentNullException("Original_strMigrationPath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[186].Value = ((string)(Original_strMigrationPath));
            }
            this.Adapter.UpdateCommand.Parameters[187].Value = ((bool)(Original_blnTaxBillInProgress));
            this.Adapter.UpdateCommand.Parameters[188].Value = ((int)(Original_lngEnumFeatureSet));
            this.Adapter.UpdateCommand.Parameters[189].Value = ((bool)(Original_blnIncludeEOYDeclarations));
            this.Adapter.UpdateCommand.Parameters[190].Value = ((bool)(Original_blnUseBureauEmailMessage));
            this.Adapter.UpdateCommand.Parameters[191].Value = ((int)(Original_lngSSRSStartWM));
            this.Adapter.UpdateCommand.Parameters[192].Value = ((int)(Original_lngSSRSEndWM));
            this.Adapter.UpdateCommand.Parameters[193].Value = ((int)(Original_lngenmUIStyle));
            // The five required original filename formats at 194 to 198 mirror the new-value
            // formats at 77 to 81 and use the same fail-on-null rule.
            if ((Original_strEPayslipPDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("Original_strEPayslipPDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[194].Value = ((string)(Original_strEPayslipPDFFilenameFormat));
            }
            if ((Original_strEP45PDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("Original_strEP45PDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[195].Value = ((string)(Original_strEP45PDFFilenameFormat));
            }
            if ((Original_strEP32PDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("Original_strEP32PDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[196].Value = ((string)(Original_strEP32PDFFilenameFormat));
            }
            if ((Original_strEP60PDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("Original_strEP60PDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[197].Value = ((string)(Original_strEP60PDFFilenameFormat));
            }
            if ((Original_strOtherReportsPDFFilenameFormat == null)) {
                throw new global::System.ArgumentNullException("Original_strOtherReportsPDFFilenameFormat");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[198].Value = ((string)(Original_strOtherReportsPDFFilenameFormat));
            }
            this.Adapter.UpdateCommand.Parameters[199].Value = ((int)(Original_lngenmInvoiceMigrationStatus));
            // The original invoice migration date at 200 is a plain DateTime in a single slot,
            // matching the non-nullable new value at 83.
            this.Adapter.UpdateCommand.Parameters[200].Value = ((System.DateTime)(Original_dtmInvoiceMigrationDate));
            this.Adapter.UpdateCommand.Parameters[201].Value = ((int)(Original_lngenmPortalActivationStatus));
            this.Adapter.UpdateCommand.Parameters[202].Value = ((int)(Original_lngFKConfigurationPreviousYear));
            this.Adapter.UpdateCommand.Parameters[203].Value = ((int)(Original_lngenmPasswordPolicy));
            this.Adapter.UpdateCommand.Parameters[204].Value = ((int)(Original_lngMinimumPasswordLength));
            this.Adapter.UpdateCommand.Parameters[205].Value = ((int)(Original_lngenmPasswordChangeFrequency));
            this.Adapter.UpdateCommand.Parameters[206].Value = ((int)(Original_lngenmAutomatedReportsExportFolderStructure));
            // Original_strAutomatedReportsPDFFilePath at 207 is the last required argument. Once
            // it passes, every remaining assignment succeeds without checks.
            if ((Original_strAutomatedReportsPDFFilePath == null)) {
                throw new global::System.ArgumentNullException("Original_strAutomatedReportsPDFFilePath");
            }
            else {
                this.Adapter.UpdateCommand.Parameters[207].Value = ((string)(Original_strAutomatedReportsPDFFilePath));
            }
            // Index 208 closes the originals with Original_lngenmLockControls.
            this.Adapter.UpdateCommand.Parameters[208].Value = ((int)(Original_lngenmLockControls));
            // lngPKConfiguration takes the final index, 209, so the command has 210 parameters in
            // all. It is bound separately from Original_lngPKConfiguration at 92, and nothing here
            // checks that the two agree.
            this.Adapter.UpdateCommand.Parameters[209].Value = ((int)(lngPKConfiguration));
            // The state is saved before anything is opened, so the finally block can restore the
            // caller's situation. A connection the caller opened earlier stays open, and one this
            // method had to open is closed again.
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.UpdateCommand.Connection.State;
            // The test checks the Open bit of the flags enum, not equality, so states such as Open
            // combined with Executing still count as open and no second Open call is made. Closed,
            // value 0, fails the test and leads to Open.
            if (((this.Adapter.UpdateCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                this.Adapter.UpdateCommand.Connection.Open();
            }
            // returnValue is assigned only inside the try. If ExecuteNonQuery throws, the
            // exception propagates after the finally runs and nothing is returned.
            int returnValue;
            try {
                // ExecuteNonQuery returns the number of rows the command affected. A result of 0
                // means no row satisfied the command's conditions, for example when none matched
                // the original values bound above. The method reports that count and does not
                // throw for it.
                returnValue = this.Adapter.UpdateCommand.ExecuteNonQuery();
            }
            finally {
                // Only a connection found Closed on entry is closed here, whether the command
                // succeeded or threw. A connection in any other starting state is left as it is
                // after the call.
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.UpdateCommand.Connection.Close();
                }
            }
            // The affected-row count goes back unchanged. Any check that exactly one row was
            // written is left to the caller.
            return returnValue;
        }
    }
}

#pragma warning restore 1591
