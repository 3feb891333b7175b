/*
 * Copies one tblConfiguration record into the named parameters of a SqlCommand meant to insert or
 * update that table. Two SetParameter overloads do this from different sources. One reads a typed
 * dataset row and writes a fixed default for every null column. The other reads a list object and
 * replaces only null strings with empty text. Both add the same 92 column parameters with matching
 * names and SqlDbType values, with @lngPK before them only for an Update. Neither opens a
 * connection or executes the command, and every exception is rethrown to the caller.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Data;
using IXVENOR.Datasets.Standard;


namespace IXVENOR
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Data.SqlClient;
    using System.Data;

    /// <summary>
    /// An instance of class clsDALConfigurationParameter is a DAL handler that is 
    /// responsible for adding parameter values to a SQL command for the table
    /// tblConfiguration.
    /// </summary>
    class clsDALConfigurationParameter
    {
        /// <summary>
        /// Sets the parameters for a sqlCommand for the table tblConfiguration that 
        /// is either adding a record or updating a record depending on the value passed 
        /// into parameter venmSQLOperation. The record values are obtained from an 
        /// instance of a Configuration Data Row.
        /// </summary>
        /// <param name="rcmd">An instance of the .Net SqlCommand class.</param>
        /// <param name="vdrConfiguration">A datarow that will feed into the
        /// command object for use with either an update or add sql statement.</param>
        /// <param name="venmSQLOperation">The type of SQL operation.</param>
        /// <returns>TRUE for success, FALSE for failure.</returns>
        public bool SetParameter(ref SqlCommand rcmd,
             dstConfiguration.tblConfigurationRow vdrConfiguration,
             clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Starts true and is set to false only on the two catch paths, and each of those
            // rethrows. When the method returns normally the result is therefore true. A caller
            // that needs to detect failure has to catch the exception rather than test the return
            // value.
            bool blnProcessOk = true;

            // The try covers every Add below. A null rcmd or vdrConfiguration, or a column name
            // not found in the row's table, raises an exception partway through. In that case rcmd
            // is left holding whatever parameters were added before the failure.
            try
            {
                // @lngPK identifies the row to change, so it is added only for Update; any other
                // operation value gets just the 92 column parameters. Example: an Update with
                // lngPKConfiguration 7 sends @lngPK = 7 plus the rest. An add leaves @lngPK out
                // entirely, so the insert text must not reference it.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // Read from the typed property without an IsNull test, so the row's key column
                    // must hold a value here. A generated typed-row getter throws
                    // StrongTypingException when the column is DBNull.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrConfiguration.lngPKConfiguration;
                }

                // Every block below follows this pattern. DataRow.IsNull tests the column by name
                // before the typed property is read, because the generated getter throws on DBNull
                // instead of returning null. An int, bit, float or string column that is null is
                // sent as a fixed default rather than as NULL.
                if (vdrConfiguration.IsNull("lngFKVariant"))
                {
                    // A missing foreign key is written as 0. Once saved, a null variant and an
                    // explicit 0 read back the same.
                    rcmd.Parameters.Add("@lngFKVariant", SqlDbType.Int).Value = 0;
                }
                else
                {
                    // The fully qualified System.Data.SqlDbType is the same enum as the
                    // unqualified SqlDbType used for @lngPK, since System.Data is imported.
                    rcmd.Parameters.Add("@lngFKVariant", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngFKVariant;
                }

                // Date columns fall back to the shared constant
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE rather than a literal, so every null
                // date in this overload is saved as that one value. Changing the constant changes
                // what all of them are saved as.
                if (vdrConfiguration.IsNull("dtmDateLastArchived"))
                {
                    // SqlDbType.DateTime has a narrower range than .NET DateTime. The shared
                    // default must fall inside the SQL range, or the command fails when it is
                    // executed.
                    rcmd.Parameters.Add("@dtmDateLastArchived", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    // A non-null archive date is passed on as read from the row, with no
                    // conversion or range check in this method.
                    rcmd.Parameters.Add("@dtmDateLastArchived", System.Data.SqlDbType.DateTime).Value = vdrConfiguration.dtmDateLastArchived;
                }

                // A null mode becomes 0. Whatever number the row holds is passed through without
                // being checked against any list of modes.
                if (vdrConfiguration.IsNull("lngMigrationMode"))
                {
                    rcmd.Parameters.Add("@lngMigrationMode", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngMigrationMode", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngMigrationMode;
                }

                // Strings default to the empty string, not DBNull, so a null version and an empty
                // version are stored alike. No Size is set, so SqlClient infers the parameter
                // length from the value.
                if (vdrConfiguration.IsNull("strVersion"))
                {
                    rcmd.Parameters.Add("@strVersion", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVersion", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strVersion;
                }

                // A null delay becomes 0, while a stored value such as 30 is passed on unchanged
                // as 30. This method enforces no unit or range.
                if (vdrConfiguration.IsNull("lngReportTimeDelay"))
                {
                    rcmd.Parameters.Add("@lngReportTimeDelay", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngReportTimeDelay", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngReportTimeDelay;
                }

                // Uses the same shared date default as the archive date, so both columns are saved
                // identically when null.
                if (vdrConfiguration.IsNull("dtmDemoEndDate"))
                {
                    rcmd.Parameters.Add("@dtmDemoEndDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDemoEndDate", System.Data.SqlDbType.DateTime).Value = vdrConfiguration.dtmDemoEndDate;
                }

                // Booleans map to SqlDbType.Bit, and a null flag is saved as false. Example: a
                // DBNull blnDeveloper becomes bit 0 and a true value becomes bit 1. After saving,
                // null and false cannot be told apart.
                if (vdrConfiguration.IsNull("blnDeveloper"))
                {
                    rcmd.Parameters.Add("@blnDeveloper", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDeveloper", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnDeveloper;
                }

                if (vdrConfiguration.IsNull("blnSuppressOrderMessage"))
                {
                    rcmd.Parameters.Add("@blnSuppressOrderMessage", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSuppressOrderMessage", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnSuppressOrderMessage;
                }

                if (vdrConfiguration.IsNull("blnSuppressEOYMessage"))
                {
                    rcmd.Parameters.Add("@blnSuppressEOYMessage", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSuppressEOYMessage", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnSuppressEOYMessage;
                }

                // Handled like every other flag in this overload: DBNull is written as false,
                // otherwise the row's value is sent.
                if (vdrConfiguration.IsNull("blnTelveRa"))
                {
                    rcmd.Parameters.Add("@blnTelveRa", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnTelveRa", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnTelveRa;
                }

                if (vdrConfiguration.IsNull("blnClientCodeSet"))
                {
                    rcmd.Parameters.Add("@blnClientCodeSet", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnClientCodeSet", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnClientCodeSet;
                }

                // The company count and the company index each default to 0 when null. Each is
                // passed through on its own, with no relation between them applied here.
                if (vdrConfiguration.IsNull("lngSelectNumberofCompanies"))
                {
                    rcmd.Parameters.Add("@lngSelectNumberofCompanies", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSelectNumberofCompanies", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngSelectNumberofCompanies;
                }

                if (vdrConfiguration.IsNull("lngCompanyIndex"))
                {
                    rcmd.Parameters.Add("@lngCompanyIndex", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngCompanyIndex", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngCompanyIndex;
                }

                // A null flag becomes false, so a row with no stored choice saves as if the option
                // were off.
                if (vdrConfiguration.IsNull("blnUseSystemDate"))
                {
                    rcmd.Parameters.Add("@blnUseSystemDate", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnUseSystemDate", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnUseSystemDate;
                }

                if (vdrConfiguration.IsNull("blnReportInitialise"))
                {
                    rcmd.Parameters.Add("@blnReportInitialise", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnReportInitialise", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnReportInitialise;
                }

                if (vdrConfiguration.IsNull("blnSearchAllCompaniesForEmployee"))
                {
                    rcmd.Parameters.Add("@blnSearchAllCompaniesForEmployee", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSearchAllCompaniesForEmployee", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnSearchAllCompaniesForEmployee;
                }

                if (vdrConfiguration.IsNull("blnEmploymentAgencyBilling"))
                {
                    rcmd.Parameters.Add("@blnEmploymentAgencyBilling", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnEmploymentAgencyBilling", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnEmploymentAgencyBilling;
                }

                if (vdrConfiguration.IsNull("blnUmbrellaCompany"))
                {
                    rcmd.Parameters.Add("@blnUmbrellaCompany", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnUmbrellaCompany", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnUmbrellaCompany;
                }

                // The high-water-mark columns go as SqlDbType.Float, the SQL type that holds a
                // .NET double. A null column is written as 0.0, and the literal is a double so the
                // parameter value keeps that type.
                if (vdrConfiguration.IsNull("dblP6HighWaterMark"))
                {
                    rcmd.Parameters.Add("@dblP6HighWaterMark", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblP6HighWaterMark", System.Data.SqlDbType.Float).Value = vdrConfiguration.dblP6HighWaterMark;
                }

                if (vdrConfiguration.IsNull("dblP9HighWaterMark"))
                {
                    rcmd.Parameters.Add("@dblP9HighWaterMark", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblP9HighWaterMark", System.Data.SqlDbType.Float).Value = vdrConfiguration.dblP9HighWaterMark;
                }

                if (vdrConfiguration.IsNull("dblSl1HighWaterMark"))
                {
                    rcmd.Parameters.Add("@dblSl1HighWaterMark", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSl1HighWaterMark", System.Data.SqlDbType.Float).Value = vdrConfiguration.dblSl1HighWaterMark;
                }

                if (vdrConfiguration.IsNull("dblSl2HighWaterMark"))
                {
                    rcmd.Parameters.Add("@dblSl2HighWaterMark", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSl2HighWaterMark", System.Data.SqlDbType.Float).Value = vdrConfiguration.dblSl2HighWaterMark;
                }

                if (vdrConfiguration.IsNull("dblRemHighWaterMark"))
                {
                    rcmd.Parameters.Add("@dblRemHighWaterMark", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblRemHighWaterMark", System.Data.SqlDbType.Float).Value = vdrConfiguration.dblRemHighWaterMark;
                }

                // Last of the six high-water-mark values. All six share the Float type and the 0.0
                // default, so a new one should follow the same pattern in both overloads.
                if (vdrConfiguration.IsNull("dblNotHighWaterMark"))
                {
                    rcmd.Parameters.Add("@dblNotHighWaterMark", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNotHighWaterMark", System.Data.SqlDbType.Float).Value = vdrConfiguration.dblNotHighWaterMark;
                }

                // A third date column using the shared date default, under the same
                // SqlDbType.DateTime range rule.
                if (vdrConfiguration.IsNull("dtmVersionReminder"))
                {
                    rcmd.Parameters.Add("@dtmVersionReminder", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmVersionReminder", System.Data.SqlDbType.DateTime).Value = vdrConfiguration.dtmVersionReminder;
                }

                // A null downloaded-version string becomes empty, the same as @strVersion. Both
                // values go as NVarChar.
                if (vdrConfiguration.IsNull("strLatestDownloadedVersion"))
                {
                    rcmd.Parameters.Add("@strLatestDownloadedVersion", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLatestDownloadedVersion", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strLatestDownloadedVersion;
                }

                // The only parameter typed SqlDbType.NChar, a fixed-length Unicode type, rather
                // than NVarChar or VarChar. The other overload uses the same type for this name,
                // so a change of type has to be made in both places.
                if (vdrConfiguration.IsNull("strPdfPayslipFilePath"))
                {
                    rcmd.Parameters.Add("@strPdfPayslipFilePath", System.Data.SqlDbType.NChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPdfPayslipFilePath", System.Data.SqlDbType.NChar).Value = vdrConfiguration.strPdfPayslipFilePath;
                }

                // A null printer flag is saved as false, like the other Bit parameters.
                if (vdrConfiguration.IsNull("blnWinDefPrinter"))
                {
                    rcmd.Parameters.Add("@blnWinDefPrinter", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnWinDefPrinter", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnWinDefPrinter;
                }

                if (vdrConfiguration.IsNull("strMAMUTServerName"))
                {
                    rcmd.Parameters.Add("@strMAMUTServerName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMAMUTServerName", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strMAMUTServerName;
                }

                if (vdrConfiguration.IsNull("strMAMUTInstanceName"))
                {
                    rcmd.Parameters.Add("@strMAMUTInstanceName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMAMUTInstanceName", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strMAMUTInstanceName;
                }

                // An integer identifier among a run of string settings. A null value becomes 0 and
                // a stored value is sent as it stands.
                if (vdrConfiguration.IsNull("lngMAMUTSystemDatabaseID"))
                {
                    rcmd.Parameters.Add("@lngMAMUTSystemDatabaseID", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngMAMUTSystemDatabaseID", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngMAMUTSystemDatabaseID;
                }

                if (vdrConfiguration.IsNull("strMAMUTIniLocation"))
                {
                    rcmd.Parameters.Add("@strMAMUTIniLocation", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMAMUTIniLocation", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strMAMUTIniLocation;
                }

                // The credential-style strings from here on follow the string rule. A null column
                // becomes an empty string, otherwise the row's text is sent unchanged.
                if (vdrConfiguration.IsNull("strUserName"))
                {
                    rcmd.Parameters.Add("@strUserName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserName", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strUserName;
                }

                // Sent exactly as held in the row, with an empty string for null. This method
                // applies no transformation to the value.
                if (vdrConfiguration.IsNull("strPassword"))
                {
                    rcmd.Parameters.Add("@strPassword", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPassword", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strPassword;
                }

                if (vdrConfiguration.IsNull("strDomain"))
                {
                    rcmd.Parameters.Add("@strDomain", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDomain", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strDomain;
                }

                // The address is sent as plain NVarChar text. Its format is not checked here.
                if (vdrConfiguration.IsNull("strIPAddress"))
                {
                    rcmd.Parameters.Add("@strIPAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strIPAddress", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strIPAddress;
                }

                // The flags through @blnLeaveClosed all follow the Bit rule: DBNull becomes false.
                if (vdrConfiguration.IsNull("blnThreePartP45Stat"))
                {
                    rcmd.Parameters.Add("@blnThreePartP45Stat", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnThreePartP45Stat", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnThreePartP45Stat;
                }

                if (vdrConfiguration.IsNull("blnSQLBackupUsed"))
                {
                    rcmd.Parameters.Add("@blnSQLBackupUsed", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSQLBackupUsed", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnSQLBackupUsed;
                }

                if (vdrConfiguration.IsNull("blnShowCompanyRef"))
                {
                    rcmd.Parameters.Add("@blnShowCompanyRef", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnShowCompanyRef", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnShowCompanyRef;
                }

                if (vdrConfiguration.IsNull("blnNoParallelRun"))
                {
                    rcmd.Parameters.Add("@blnNoParallelRun", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnNoParallelRun", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnNoParallelRun;
                }

                if (vdrConfiguration.IsNull("blnCompRefInCompCbo"))
                {
                    rcmd.Parameters.Add("@blnCompRefInCompCbo", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnCompRefInCompCbo", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnCompRefInCompCbo;
                }

                if (vdrConfiguration.IsNull("blnLeaveClosed"))
                {
                    rcmd.Parameters.Add("@blnLeaveClosed", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnLeaveClosed", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnLeaveClosed;
                }

                // A null export path becomes an empty string, so code that reads it back sees
                // empty text rather than null.
                if (vdrConfiguration.IsNull("strCMECExportPath"))
                {
                    rcmd.Parameters.Add("@strCMECExportPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCMECExportPath", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strCMECExportPath;
                }

                if (vdrConfiguration.IsNull("blnDisableLoginCount"))
                {
                    rcmd.Parameters.Add("@blnDisableLoginCount", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDisableLoginCount", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnDisableLoginCount;
                }

                if (vdrConfiguration.IsNull("blnFBINoDelay"))
                {
                    rcmd.Parameters.Add("@blnFBINoDelay", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnFBINoDelay", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnFBINoDelay;
                }

                // The first parameter typed VarChar rather than NVarChar. VarChar sends
                // non-Unicode text, so characters outside the database code page may be altered.
                // The email subjects, the PDF filename formats and @strAutomatedReportsPDFFilePath
                // use this type in both overloads.
                if (vdrConfiguration.IsNull("strPayslipEmailSubject"))
                {
                    rcmd.Parameters.Add("@strPayslipEmailSubject", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayslipEmailSubject", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strPayslipEmailSubject;
                }

                if (vdrConfiguration.IsNull("blnPasswordEmployeePayslips"))
                {
                    rcmd.Parameters.Add("@blnPasswordEmployeePayslips", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnPasswordEmployeePayslips", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnPasswordEmployeePayslips;
                }

                // The two RTI flags are saved independently, each as false when null.
                if (vdrConfiguration.IsNull("blnRTIEnabled"))
                {
                    rcmd.Parameters.Add("@blnRTIEnabled", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnRTIEnabled", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnRTIEnabled;
                }

                if (vdrConfiguration.IsNull("blnRTICompression"))
                {
                    rcmd.Parameters.Add("@blnRTICompression", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnRTICompression", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnRTICompression;
                }

                // Folder paths are saved as given, and a null path becomes an empty string. The
                // same rule applies to the ePayslip, EP45 and P32 folder paths further down.
                if (vdrConfiguration.IsNull("strEP60FolderPath"))
                {
                    rcmd.Parameters.Add("@strEP60FolderPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP60FolderPath", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strEP60FolderPath;
                }

                if (vdrConfiguration.IsNull("blnAutoAllocateFunding"))
                {
                    rcmd.Parameters.Add("@blnAutoAllocateFunding", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAutoAllocateFunding", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnAutoAllocateFunding;
                }

                // A null value saves as false, so an unset row reads back with the option off.
                if (vdrConfiguration.IsNull("blnAutoAdjustForStatutoryFunding"))
                {
                    rcmd.Parameters.Add("@blnAutoAdjustForStatutoryFunding", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAutoAdjustForStatutoryFunding", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnAutoAdjustForStatutoryFunding;
                }

                // Another date column that gets the shared date default when null.
                if (vdrConfiguration.IsNull("dtmRTIQuerySubmissionsDate"))
                {
                    rcmd.Parameters.Add("@dtmRTIQuerySubmissionsDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmRTIQuerySubmissionsDate", System.Data.SqlDbType.DateTime).Value = vdrConfiguration.dtmRTIQuerySubmissionsDate;
                }

                if (vdrConfiguration.IsNull("blnDoNotAdjustEffectiveDates"))
                {
                    rcmd.Parameters.Add("@blnDoNotAdjustEffectiveDates", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDoNotAdjustEffectiveDates", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnDoNotAdjustEffectiveDates;
                }

                // A null journal path is written as an empty NVarChar string.
                if (vdrConfiguration.IsNull("strSageJournalPath"))
                {
                    rcmd.Parameters.Add("@strSageJournalPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSageJournalPath", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strSageJournalPath;
                }

                if (vdrConfiguration.IsNull("blnPayrollLiteDemo"))
                {
                    rcmd.Parameters.Add("@blnPayrollLiteDemo", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnPayrollLiteDemo", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnPayrollLiteDemo;
                }

                if (vdrConfiguration.IsNull("blnHourlyNetCalculations"))
                {
                    rcmd.Parameters.Add("@blnHourlyNetCalculations", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnHourlyNetCalculations", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnHourlyNetCalculations;
                }

                // Server name and port are stored as separate columns. A null server becomes an
                // empty string and a null port becomes 0.
                if (vdrConfiguration.IsNull("strServer"))
                {
                    rcmd.Parameters.Add("@strServer", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strServer", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strServer;
                }

                if (vdrConfiguration.IsNull("lngPortNumber"))
                {
                    rcmd.Parameters.Add("@lngPortNumber", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPortNumber", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngPortNumber;
                }

                // A null in-progress flag is written as false. A row that never recorded a
                // submission therefore saves as not in progress.
                if (vdrConfiguration.IsNull("blnSubmissionInProgress"))
                {
                    rcmd.Parameters.Add("@blnSubmissionInProgress", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSubmissionInProgress", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnSubmissionInProgress;
                }

                // A null submitter key is written as 0, the same rule as @lngFKVariant.
                if (vdrConfiguration.IsNull("lngFKUserOfSubmitter"))
                {
                    rcmd.Parameters.Add("@lngFKUserOfSubmitter", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKUserOfSubmitter", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngFKUserOfSubmitter;
                }

                if (vdrConfiguration.IsNull("strEPayslipFolderPath"))
                {
                    rcmd.Parameters.Add("@strEPayslipFolderPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEPayslipFolderPath", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strEPayslipFolderPath;
                }

                if (vdrConfiguration.IsNull("strEP45FolderPath"))
                {
                    rcmd.Parameters.Add("@strEP45FolderPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP45FolderPath", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strEP45FolderPath;
                }

                if (vdrConfiguration.IsNull("strP32FolderPath"))
                {
                    rcmd.Parameters.Add("@strP32FolderPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP32FolderPath", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strP32FolderPath;
                }

                // The three email subjects here use VarChar like @strPayslipEmailSubject, with an
                // empty string for null.
                if (vdrConfiguration.IsNull("strEP60EmailSubject"))
                {
                    rcmd.Parameters.Add("@strEP60EmailSubject", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP60EmailSubject", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strEP60EmailSubject;
                }

                if (vdrConfiguration.IsNull("strEP45EmailSubject"))
                {
                    rcmd.Parameters.Add("@strEP45EmailSubject", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP45EmailSubject", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strEP45EmailSubject;
                }

                if (vdrConfiguration.IsNull("strP32EmailSubject"))
                {
                    rcmd.Parameters.Add("@strP32EmailSubject", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP32EmailSubject", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strP32EmailSubject;
                }

                // Integer columns whose names contain Enum or enm are saved as their int value,
                // with 0 for null. For each of them, 0 is what a null column turns into.
                if (vdrConfiguration.IsNull("lngCustomerTypeEnum"))
                {
                    rcmd.Parameters.Add("@lngCustomerTypeEnum", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngCustomerTypeEnum", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngCustomerTypeEnum;
                }

                if (vdrConfiguration.IsNull("blnPasswordP32Reports"))
                {
                    rcmd.Parameters.Add("@blnPasswordP32Reports", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnPasswordP32Reports", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnPasswordP32Reports;
                }

                if (vdrConfiguration.IsNull("strMigrationPath"))
                {
                    rcmd.Parameters.Add("@strMigrationPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMigrationPath", System.Data.SqlDbType.NVarChar).Value = vdrConfiguration.strMigrationPath;
                }

                if (vdrConfiguration.IsNull("blnTaxBillInProgress"))
                {
                    rcmd.Parameters.Add("@blnTaxBillInProgress", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnTaxBillInProgress", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnTaxBillInProgress;
                }

                // A null feature-set value is written as 0, like the other enumeration integers.
                if (vdrConfiguration.IsNull("lngEnumFeatureSet"))
                {
                    rcmd.Parameters.Add("@lngEnumFeatureSet", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngEnumFeatureSet", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngEnumFeatureSet;
                }

                if (vdrConfiguration.IsNull("blnIncludeEOYDeclarations"))
                {
                    rcmd.Parameters.Add("@blnIncludeEOYDeclarations", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnIncludeEOYDeclarations", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnIncludeEOYDeclarations;
                }

                if (vdrConfiguration.IsNull("blnUseBureauEmailMessage"))
                {
                    rcmd.Parameters.Add("@blnUseBureauEmailMessage", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnUseBureauEmailMessage", System.Data.SqlDbType.Bit).Value = vdrConfiguration.blnUseBureauEmailMessage;
                }

                // Start and end values are saved as two separate Int parameters, each 0 when null,
                // with nothing linking the two here.
                if (vdrConfiguration.IsNull("lngSSRSStartWM"))
                {
                    rcmd.Parameters.Add("@lngSSRSStartWM", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSSRSStartWM", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngSSRSStartWM;
                }

                if (vdrConfiguration.IsNull("lngSSRSEndWM"))
                {
                    rcmd.Parameters.Add("@lngSSRSEndWM", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSSRSEndWM", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngSSRSEndWM;
                }

                if (vdrConfiguration.IsNull("lngenmUIStyle"))
                {
                    rcmd.Parameters.Add("@lngenmUIStyle", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmUIStyle", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngenmUIStyle;
                }

                // The five PDF filename formats all use VarChar with an empty string for null.
                // Whatever format text the row holds is passed through unparsed.
                if (vdrConfiguration.IsNull("strEPayslipPDFFilenameFormat"))
                {
                    rcmd.Parameters.Add("@strEPayslipPDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEPayslipPDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strEPayslipPDFFilenameFormat;
                }

                if (vdrConfiguration.IsNull("strEP45PDFFilenameFormat"))
                {
                    rcmd.Parameters.Add("@strEP45PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP45PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strEP45PDFFilenameFormat;
                }

                if (vdrConfiguration.IsNull("strEP32PDFFilenameFormat"))
                {
                    rcmd.Parameters.Add("@strEP32PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP32PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strEP32PDFFilenameFormat;
                }

                if (vdrConfiguration.IsNull("strEP60PDFFilenameFormat"))
                {
                    rcmd.Parameters.Add("@strEP60PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP60PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strEP60PDFFilenameFormat;
                }

                if (vdrConfiguration.IsNull("strOtherReportsPDFFilenameFormat"))
                {
                    rcmd.Parameters.Add("@strOtherReportsPDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strOtherReportsPDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strOtherReportsPDFFilenameFormat;
                }

                // A null migration status becomes 0, and the matching migration date below gets
                // the shared date default. The two are not related to each other by this method.
                if (vdrConfiguration.IsNull("lngenmInvoiceMigrationStatus"))
                {
                    rcmd.Parameters.Add("@lngenmInvoiceMigrationStatus", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmInvoiceMigrationStatus", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngenmInvoiceMigrationStatus;
                }

                // A null invoice migration date is saved as the shared date constant, not as NULL.
                if (vdrConfiguration.IsNull("dtmInvoiceMigrationDate"))
                {
                    rcmd.Parameters.Add("@dtmInvoiceMigrationDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmInvoiceMigrationDate", System.Data.SqlDbType.DateTime).Value = vdrConfiguration.dtmInvoiceMigrationDate;
                }

                if (vdrConfiguration.IsNull("lngenmPortalActivationStatus"))
                {
                    rcmd.Parameters.Add("@lngenmPortalActivationStatus", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPortalActivationStatus", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngenmPortalActivationStatus;
                }

                // A null previous-year link becomes 0, the same rule as the other foreign-key
                // columns.
                if (vdrConfiguration.IsNull("lngFKConfigurationPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKConfigurationPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKConfigurationPreviousYear", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngFKConfigurationPreviousYear;
                }

                // The three password-policy integers each default to 0 when null. A minimum length
                // of 0 is therefore what a row with no stored length saves.
                if (vdrConfiguration.IsNull("lngenmPasswordPolicy"))
                {
                    rcmd.Parameters.Add("@lngenmPasswordPolicy", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPasswordPolicy", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngenmPasswordPolicy;
                }

                if (vdrConfiguration.IsNull("lngMinimumPasswordLength"))
                {
                    rcmd.Parameters.Add("@lngMinimumPasswordLength", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngMinimumPasswordLength", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngMinimumPasswordLength;
                }

                if (vdrConfiguration.IsNull("lngenmPasswordChangeFrequency"))
                {
                    rcmd.Parameters.Add("@lngenmPasswordChangeFrequency", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPasswordChangeFrequency", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngenmPasswordChangeFrequency;
                }

                // A null folder-structure value becomes 0, and a stored one is sent as its int
                // value.
                if (vdrConfiguration.IsNull("lngenmAutomatedReportsExportFolderStructure"))
                {
                    rcmd.Parameters.Add("@lngenmAutomatedReportsExportFolderStructure", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmAutomatedReportsExportFolderStructure", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngenmAutomatedReportsExportFolderStructure;
                }

                // Like the filename formats, this path uses VarChar, while the folder paths above
                // use NVarChar.
                if (vdrConfiguration.IsNull("strAutomatedReportsPDFFilePath"))
                {
                    rcmd.Parameters.Add("@strAutomatedReportsPDFFilePath", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutomatedReportsPDFFilePath", System.Data.SqlDbType.VarChar).Value = vdrConfiguration.strAutomatedReportsPDFFilePath;
                }

                // The last parameter added. Together with @lngPK this makes 93 parameters for an
                // Update and 92 for any other operation.
                if (vdrConfiguration.IsNull("lngenmLockControls"))
                {
                    rcmd.Parameters.Add("@lngenmLockControls", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmLockControls", System.Data.SqlDbType.Int).Value = vdrConfiguration.lngenmLockControls;
                }
            }
            catch (SqlException objSql)
            {
                // The SqlException catch must stay ahead of the general Exception catch, because
                // C# rejects a catch that a broader earlier catch would make unreachable.
                blnProcessOk = false;
                // Rethrows, so the method ends here with the exception rather than a return value.
                throw objSql;
            }
            catch (Exception exp)
            {
                // Catches everything else. Examples are a NullReferenceException from a null
                // argument and an ArgumentException from DataRow.IsNull when a column name is not
                // in the row's table.
                blnProcessOk = false;
                // Rethrows the same exception object to the caller, which receives it in place of
                // a false result.
                throw exp;
            }

            // Reached only after every Add completed, so the value returned here is true.
            return blnProcessOk;
        }

        /// <summary>
        /// Sets the parameters for a sqlCommand for the table tblConfiguration that 
        /// is either adding a record or updating a record depending on the value passed 
        /// into parameter venmSQLOperation. The record values are obtained from an 
        /// instance of a Configuration List.
        /// </summary>
        /// <param name="rcmd">An instance of the .Net SqlCommand class.</param>
        /// <param name="vobjConfiguration">An instance of the List Configuration class.</param>
        /// <param name="venmSQLOperation">The type of SQL operation.</param>
        /// <returns>TRUE for success, FALSE for failure.</returns>
        public bool SetParameter(ref SqlCommand rcmd,
             Lists.Table.Configuration vobjConfiguration,
             clsEnum.enmSQLOperation venmSQLOperation)
        {
            // The same flag rule as the row overload: it becomes false only on the catch paths,
            // and each of those rethrows.
            bool blnProcessOk = true;

            // A null vobjConfiguration or rcmd raises inside the try. rcmd then keeps any
            // parameters already added.
            try
            {
                // Only Update adds @lngPK, so the object's key must be set before it is used for
                // an update.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is read directly with no check for 0, so an unset key goes through
                    // with whatever value it holds.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjConfiguration.lngPKConfiguration;
                }

                // Unlike the row overload, non-string fields are copied directly with no null test
                // and no default. Whatever value the field holds is what the parameter receives.
                rcmd.Parameters.Add("@lngFKVariant", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngFKVariant;

                // The date is passed without substitution, because the row overload's shared
                // default is not applied here. The object's value must lie inside the
                // SqlDbType.DateTime range, or the command fails when executed.
                rcmd.Parameters.Add("@dtmDateLastArchived", System.Data.SqlDbType.DateTime).Value = vobjConfiguration.dtmDateLastArchived;

                rcmd.Parameters.Add("@lngMigrationMode", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngMigrationMode;

                // In this overload only string fields get a null check. A null string becomes an
                // empty string, so these parameters never carry a null reference.
                if (vobjConfiguration.strVersion == null)
                {
                    rcmd.Parameters.Add("@strVersion", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVersion", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strVersion;
                }

                // Copied as the object holds it. A value such as 30 goes through as 30, with no
                // range applied.
                rcmd.Parameters.Add("@lngReportTimeDelay", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngReportTimeDelay;

                rcmd.Parameters.Add("@dtmDemoEndDate", System.Data.SqlDbType.DateTime).Value = vobjConfiguration.dtmDemoEndDate;

                // Flags go to SqlDbType.Bit exactly as the object holds them. None of the flag
                // fields below is tested first.
                rcmd.Parameters.Add("@blnDeveloper", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnDeveloper;

                rcmd.Parameters.Add("@blnSuppressOrderMessage", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnSuppressOrderMessage;

                rcmd.Parameters.Add("@blnSuppressEOYMessage", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnSuppressEOYMessage;

                rcmd.Parameters.Add("@blnTelveRa", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnTelveRa;

                rcmd.Parameters.Add("@blnClientCodeSet", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnClientCodeSet;

                // Count and index are copied separately, as in the row overload.
                rcmd.Parameters.Add("@lngSelectNumberofCompanies", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngSelectNumberofCompanies;

                rcmd.Parameters.Add("@lngCompanyIndex", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngCompanyIndex;

                rcmd.Parameters.Add("@blnUseSystemDate", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnUseSystemDate;

                rcmd.Parameters.Add("@blnReportInitialise", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnReportInitialise;

                rcmd.Parameters.Add("@blnSearchAllCompaniesForEmployee", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnSearchAllCompaniesForEmployee;

                rcmd.Parameters.Add("@blnEmploymentAgencyBilling", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnEmploymentAgencyBilling;

                rcmd.Parameters.Add("@blnUmbrellaCompany", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnUmbrellaCompany;

                // Float parameters take the object's numbers directly. The row overload's 0.0
                // default has no counterpart here.
                rcmd.Parameters.Add("@dblP6HighWaterMark", System.Data.SqlDbType.Float).Value = vobjConfiguration.dblP6HighWaterMark;

                rcmd.Parameters.Add("@dblP9HighWaterMark", System.Data.SqlDbType.Float).Value = vobjConfiguration.dblP9HighWaterMark;

                rcmd.Parameters.Add("@dblSl1HighWaterMark", System.Data.SqlDbType.Float).Value = vobjConfiguration.dblSl1HighWaterMark;

                rcmd.Parameters.Add("@dblSl2HighWaterMark", System.Data.SqlDbType.Float).Value = vobjConfiguration.dblSl2HighWaterMark;

                rcmd.Parameters.Add("@dblRemHighWaterMark", System.Data.SqlDbType.Float).Value = vobjConfiguration.dblRemHighWaterMark;

                rcmd.Parameters.Add("@dblNotHighWaterMark", System.Data.SqlDbType.Float).Value = vobjConfiguration.dblNotHighWaterMark;

                // Another date passed without the shared default, under the same
                // SqlDbType.DateTime range rule.
                rcmd.Parameters.Add("@dtmVersionReminder", System.Data.SqlDbType.DateTime).Value = vobjConfiguration.dtmVersionReminder;

                // A null string becomes empty, matching what the row overload sends for a DBNull
                // column of the same name.
                if (vobjConfiguration.strLatestDownloadedVersion == null)
                {
                    rcmd.Parameters.Add("@strLatestDownloadedVersion", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLatestDownloadedVersion", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strLatestDownloadedVersion;
                }

                // Keeps the NChar type the row overload uses for this path, so both overloads send
                // the same type for this column.
                if (vobjConfiguration.strPdfPayslipFilePath == null)
                {
                    rcmd.Parameters.Add("@strPdfPayslipFilePath", System.Data.SqlDbType.NChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPdfPayslipFilePath", System.Data.SqlDbType.NChar).Value = vobjConfiguration.strPdfPayslipFilePath;
                }

                rcmd.Parameters.Add("@blnWinDefPrinter", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnWinDefPrinter;

                if (vobjConfiguration.strMAMUTServerName == null)
                {
                    rcmd.Parameters.Add("@strMAMUTServerName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMAMUTServerName", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strMAMUTServerName;
                }

                if (vobjConfiguration.strMAMUTInstanceName == null)
                {
                    rcmd.Parameters.Add("@strMAMUTInstanceName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMAMUTInstanceName", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strMAMUTInstanceName;
                }

                // The integer identifier is copied directly, with no 0 substitution.
                rcmd.Parameters.Add("@lngMAMUTSystemDatabaseID", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngMAMUTSystemDatabaseID;

                if (vobjConfiguration.strMAMUTIniLocation == null)
                {
                    rcmd.Parameters.Add("@strMAMUTIniLocation", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMAMUTIniLocation", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strMAMUTIniLocation;
                }

                // The user, password, domain and address strings are each replaced by an empty
                // string only when null, and are otherwise sent unchanged.
                if (vobjConfiguration.strUserName == null)
                {
                    rcmd.Parameters.Add("@strUserName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserName", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strUserName;
                }

                if (vobjConfiguration.strPassword == null)
                {
                    rcmd.Parameters.Add("@strPassword", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPassword", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strPassword;
                }

                if (vobjConfiguration.strDomain == null)
                {
                    rcmd.Parameters.Add("@strDomain", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDomain", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strDomain;
                }

                if (vobjConfiguration.strIPAddress == null)
                {
                    rcmd.Parameters.Add("@strIPAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strIPAddress", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strIPAddress;
                }

                // This run of flags is copied straight to Bit parameters.
                rcmd.Parameters.Add("@blnThreePartP45Stat", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnThreePartP45Stat;

                rcmd.Parameters.Add("@blnSQLBackupUsed", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnSQLBackupUsed;

                rcmd.Parameters.Add("@blnShowCompanyRef", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnShowCompanyRef;

                rcmd.Parameters.Add("@blnNoParallelRun", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnNoParallelRun;

                rcmd.Parameters.Add("@blnCompRefInCompCbo", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnCompRefInCompCbo;

                rcmd.Parameters.Add("@blnLeaveClosed", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnLeaveClosed;

                // A null export path becomes empty, as in the row overload.
                if (vobjConfiguration.strCMECExportPath == null)
                {
                    rcmd.Parameters.Add("@strCMECExportPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCMECExportPath", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strCMECExportPath;
                }

                rcmd.Parameters.Add("@blnDisableLoginCount", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnDisableLoginCount;

                rcmd.Parameters.Add("@blnFBINoDelay", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnFBINoDelay;

                // VarChar as in the row overload, so both paths send this subject as non-Unicode
                // text.
                if (vobjConfiguration.strPayslipEmailSubject == null)
                {
                    rcmd.Parameters.Add("@strPayslipEmailSubject", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayslipEmailSubject", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strPayslipEmailSubject;
                }

                rcmd.Parameters.Add("@blnPasswordEmployeePayslips", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnPasswordEmployeePayslips;

                rcmd.Parameters.Add("@blnRTIEnabled", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnRTIEnabled;

                rcmd.Parameters.Add("@blnRTICompression", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnRTICompression;

                // The folder paths in this overload follow the same null-to-empty rule as the row
                // overload.
                if (vobjConfiguration.strEP60FolderPath == null)
                {
                    rcmd.Parameters.Add("@strEP60FolderPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP60FolderPath", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strEP60FolderPath;
                }

                rcmd.Parameters.Add("@blnAutoAllocateFunding", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnAutoAllocateFunding;

                rcmd.Parameters.Add("@blnAutoAdjustForStatutoryFunding", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnAutoAdjustForStatutoryFunding;

                // A date passed as the object holds it. Neither this nor any other date in this
                // overload is given the shared default.
                rcmd.Parameters.Add("@dtmRTIQuerySubmissionsDate", System.Data.SqlDbType.DateTime).Value = vobjConfiguration.dtmRTIQuerySubmissionsDate;

                rcmd.Parameters.Add("@blnDoNotAdjustEffectiveDates", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnDoNotAdjustEffectiveDates;

                if (vobjConfiguration.strSageJournalPath == null)
                {
                    rcmd.Parameters.Add("@strSageJournalPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSageJournalPath", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strSageJournalPath;
                }

                rcmd.Parameters.Add("@blnPayrollLiteDemo", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnPayrollLiteDemo;

                rcmd.Parameters.Add("@blnHourlyNetCalculations", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnHourlyNetCalculations;

                // A null server name becomes empty, and the port after it is copied as it stands.
                if (vobjConfiguration.strServer == null)
                {
                    rcmd.Parameters.Add("@strServer", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strServer", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strServer;
                }

                rcmd.Parameters.Add("@lngPortNumber", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngPortNumber;

                rcmd.Parameters.Add("@blnSubmissionInProgress", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnSubmissionInProgress;

                // A foreign key copied directly. Unlike a DBNull column in the row overload,
                // nothing here turns an absent value into 0.
                rcmd.Parameters.Add("@lngFKUserOfSubmitter", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngFKUserOfSubmitter;

                if (vobjConfiguration.strEPayslipFolderPath == null)
                {
                    rcmd.Parameters.Add("@strEPayslipFolderPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEPayslipFolderPath", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strEPayslipFolderPath;
                }

                if (vobjConfiguration.strEP45FolderPath == null)
                {
                    rcmd.Parameters.Add("@strEP45FolderPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP45FolderPath", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strEP45FolderPath;
                }

                if (vobjConfiguration.strP32FolderPath == null)
                {
                    rcmd.Parameters.Add("@strP32FolderPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP32FolderPath", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strP32FolderPath;
                }

                // The three subjects use VarChar with an empty string for null, mirroring the row
                // overload.
                if (vobjConfiguration.strEP60EmailSubject == null)
                {
                    rcmd.Parameters.Add("@strEP60EmailSubject", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP60EmailSubject", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strEP60EmailSubject;
                }

                if (vobjConfiguration.strEP45EmailSubject == null)
                {
                    rcmd.Parameters.Add("@strEP45EmailSubject", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP45EmailSubject", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strEP45EmailSubject;
                }

                if (vobjConfiguration.strP32EmailSubject == null)
                {
                    rcmd.Parameters.Add("@strP32EmailSubject", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP32EmailSubject", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strP32EmailSubject;
                }

                // Enumeration integers in this overload are sent as the object's int values with
                // no default applied.
                rcmd.Parameters.Add("@lngCustomerTypeEnum", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngCustomerTypeEnum;

                rcmd.Parameters.Add("@blnPasswordP32Reports", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnPasswordP32Reports;

                if (vobjConfiguration.strMigrationPath == null)
                {
                    rcmd.Parameters.Add("@strMigrationPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMigrationPath", System.Data.SqlDbType.NVarChar).Value = vobjConfiguration.strMigrationPath;
                }

                rcmd.Parameters.Add("@blnTaxBillInProgress", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnTaxBillInProgress;

                rcmd.Parameters.Add("@lngEnumFeatureSet", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngEnumFeatureSet;

                rcmd.Parameters.Add("@blnIncludeEOYDeclarations", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnIncludeEOYDeclarations;

                rcmd.Parameters.Add("@blnUseBureauEmailMessage", System.Data.SqlDbType.Bit).Value = vobjConfiguration.blnUseBureauEmailMessage;

                // The start and end values are copied independently, as in the row overload.
                rcmd.Parameters.Add("@lngSSRSStartWM", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngSSRSStartWM;

                rcmd.Parameters.Add("@lngSSRSEndWM", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngSSRSEndWM;

                rcmd.Parameters.Add("@lngenmUIStyle", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngenmUIStyle;

                // The five filename formats are VarChar with the null-to-empty rule, in the same
                // order as the row overload.
                if (vobjConfiguration.strEPayslipPDFFilenameFormat == null)
                {
                    rcmd.Parameters.Add("@strEPayslipPDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEPayslipPDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strEPayslipPDFFilenameFormat;
                }

                if (vobjConfiguration.strEP45PDFFilenameFormat == null)
                {
                    rcmd.Parameters.Add("@strEP45PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP45PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strEP45PDFFilenameFormat;
                }

                if (vobjConfiguration.strEP32PDFFilenameFormat == null)
                {
                    rcmd.Parameters.Add("@strEP32PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP32PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strEP32PDFFilenameFormat;
                }

                if (vobjConfiguration.strEP60PDFFilenameFormat == null)
                {
                    rcmd.Parameters.Add("@strEP60PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEP60PDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strEP60PDFFilenameFormat;
                }

                if (vobjConfiguration.strOtherReportsPDFFilenameFormat == null)
                {
                    rcmd.Parameters.Add("@strOtherReportsPDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strOtherReportsPDFFilenameFormat", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strOtherReportsPDFFilenameFormat;
                }

                // Status and date below are copied as held. The date is still subject to the
                // SqlDbType.DateTime range when the command runs.
                rcmd.Parameters.Add("@lngenmInvoiceMigrationStatus", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngenmInvoiceMigrationStatus;

                rcmd.Parameters.Add("@dtmInvoiceMigrationDate", System.Data.SqlDbType.DateTime).Value = vobjConfiguration.dtmInvoiceMigrationDate;

                rcmd.Parameters.Add("@lngenmPortalActivationStatus", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngenmPortalActivationStatus;

                // The previous-year link goes through exactly as the object holds it.
                rcmd.Parameters.Add("@lngFKConfigurationPreviousYear", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngFKConfigurationPreviousYear;

                // The three password-policy integers are copied directly, each with the same type
                // as in the row overload.
                rcmd.Parameters.Add("@lngenmPasswordPolicy", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngenmPasswordPolicy;

                rcmd.Parameters.Add("@lngMinimumPasswordLength", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngMinimumPasswordLength;

                rcmd.Parameters.Add("@lngenmPasswordChangeFrequency", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngenmPasswordChangeFrequency;

                rcmd.Parameters.Add("@lngenmAutomatedReportsExportFolderStructure", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngenmAutomatedReportsExportFolderStructure;

                // VarChar like the filename formats, with an empty string for null.
                if (vobjConfiguration.strAutomatedReportsPDFFilePath == null)
                {
                    rcmd.Parameters.Add("@strAutomatedReportsPDFFilePath", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutomatedReportsPDFFilePath", System.Data.SqlDbType.VarChar).Value = vobjConfiguration.strAutomatedReportsPDFFilePath;
                }

                // Ends the list of 92 column parameters. Any column added to one overload needs
                // the same name and type added to the other, so commands built from rows and from
                // objects stay interchangeable.
                rcmd.Parameters.Add("@lngenmLockControls", System.Data.SqlDbType.Int).Value = vobjConfiguration.lngenmLockControls;
            }
            catch (SqlException objSql)
            {
                // Set just before the rethrow that follows, so the method ends with the exception,
                // not a return value.
                blnProcessOk = false;
                // Rethrows the SqlException object to the caller. The general catch below must
                // stay after this one.
                throw objSql;
            }
            catch (Exception exp)
            {
                // Covers all other exceptions, such as a NullReferenceException when
                // vobjConfiguration or rcmd is null.
                blnProcessOk = false;
                // Rethrows, leaving rcmd with only the parameters added before the failure.
                throw exp;
            }

            // Reached only when every Add succeeded, so the value returned is true.
            return blnProcessOk;
        }
    }
}
