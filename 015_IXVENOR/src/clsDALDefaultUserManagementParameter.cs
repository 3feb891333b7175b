/*
 * Fills a SqlCommand's parameter collection with the default user management settings, taken
 * either from a typed dataset row or from a list object. The two SetParameter overloads add the
 * same fifteen data parameters, with the same names, types and defaults, so a command built from
 * either source gets an identical parameter set. An Update operation adds an extra @lngPK
 * parameter first, giving sixteen in all. A missing value becomes false for each bit field and 0
 * for the one integer field, so no parameter is ever sent as DBNull.
 */
using System;
using System.Data;
using System.Data.SqlClient;


namespace IXVENOR
{
    /// <summary>
    /// Holds no state. Each call works only on the command it is given, and the changes reach the
    /// caller through rcmd.Parameters.
    /// </summary>
    internal class clsDALDefaultUserManagementParameter
    {
        #region <Procedure>

        /// <summary>
        /// Sets the parameters to send to the database.
        /// </summary>
        /// <param name="rcmd">SqlCommand object referance.</param>
        /// <param name="vdrDefaultUserManagement">DataRow holding tblDefaultUserManagement data to map onto the parameters.</param>
        /// <param name="venmSQLOperation">clsEnum.enmSQLOperation value describing the type of operation being performed ie Insert etc.</param>
        /// <returns>bool Set parameters status.</returns>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstDefaultUserManagement.tblDefaultUserManagementRow vdrDefaultUserManagement, clsEnum.enmSQLOperation venmSQLOperation)
        {
            //Make an assumption that the call will succeed.
            bool blnRetValue = true;

            // Everything from here to the last Add runs inside the try. An exception from reading
            // the row or adding a parameter skips the remaining fields and reaches the catch
            // blocks below.
            try
            {
                //Check to see if it is an update operation and if it is we need to send the PK value.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // Only Update sends the key. Insert, or any other operation value, sends just
                    // the fifteen data fields, because the new row has no primary key yet. For
                    // example, updating the row with key 7 sends @lngPK = 7 plus the fifteen
                    // fields.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrDefaultUserManagement.lngPKDefaultUserManagement;
                }

                //Main Data Table Fields.
                if (vdrDefaultUserManagement.IsNull("blnChangeEmployee"))
                {
                    // IsNull is checked before each typed property is read. A typed row's property
                    // throws when the column holds DBNull, so reading it first would abort the
                    // mapping. A null here is stored as false, so an unset permission is sent as
                    // not granted.
                    rcmd.Parameters.Add("@blnChangeEmployee", SqlDbType.Bit).Value = false;
                }
                else
                {
                    // Reached only when the column has a value, so the typed property read cannot
                    // hit DBNull.
                    rcmd.Parameters.Add("@blnChangeEmployee", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnChangeEmployee;
                }
                // Each later field follows the same pattern: test the named column for null, then
                // send either the default or the typed value. The column name string must match
                // the dataset column, or IsNull will throw.
                if (vdrDefaultUserManagement.IsNull("blnDeleteEmployee"))
                {
                    rcmd.Parameters.Add("@blnDeleteEmployee", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDeleteEmployee", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnDeleteEmployee;
                }
                if (vdrDefaultUserManagement.IsNull("blnViewEmployee"))
                {
                    rcmd.Parameters.Add("@blnViewEmployee", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnViewEmployee", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnViewEmployee;
                }
                if (vdrDefaultUserManagement.IsNull("blnBackProcessEmployee"))
                {
                    rcmd.Parameters.Add("@blnBackProcessEmployee", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnBackProcessEmployee", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnBackProcessEmployee;
                }
                if (vdrDefaultUserManagement.IsNull("blnViewCompany"))
                {
                    rcmd.Parameters.Add("@blnViewCompany", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnViewCompany", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnViewCompany;
                }
                if (vdrDefaultUserManagement.IsNull("blnChangeCompany"))
                {
                    rcmd.Parameters.Add("@blnChangeCompany", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnChangeCompany", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnChangeCompany;
                }
                // The parameter name must match the database-side parameter exactly. The same name
                // is used in both overloads, so a rename has to be made in both places.
                if (vdrDefaultUserManagement.IsNull("blnFBI"))
                {
                    rcmd.Parameters.Add("@blnFBI", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnFBI", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnFBI;
                }
                if (vdrDefaultUserManagement.IsNull("blnSupervisor"))
                {
                    rcmd.Parameters.Add("@blnSupervisor", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSupervisor", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnSupervisor;
                }
                if (vdrDefaultUserManagement.IsNull("blnAllowPayrollMode"))
                {
                    rcmd.Parameters.Add("@blnAllowPayrollMode", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAllowPayrollMode", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnAllowPayrollMode;
                }
                if (vdrDefaultUserManagement.IsNull("blnShowReportSelection"))
                {
                    rcmd.Parameters.Add("@blnShowReportSelection", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnShowReportSelection", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnShowReportSelection;
                }
                // The bit fields keep the same order in both overloads. Order does not change the
                // values, but matching the two lists makes it easy to check that both overloads
                // send the same set.
                if (vdrDefaultUserManagement.IsNull("blnCreateCompanies"))
                {
                    rcmd.Parameters.Add("@blnCreateCompanies", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnCreateCompanies", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnCreateCompanies;
                }
                if (vdrDefaultUserManagement.IsNull("blnBackupAllowed"))
                {
                    rcmd.Parameters.Add("@blnBackupAllowed", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnBackupAllowed", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnBackupAllowed;
                }
                if (vdrDefaultUserManagement.IsNull("blnHideBulletinMsg"))
                {
                    rcmd.Parameters.Add("@blnHideBulletinMsg", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnHideBulletinMsg", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnHideBulletinMsg;
                }
                // This is the only integer field, and its default differs from the bit fields. A
                // null link is sent as 0 rather than false or DBNull. For example, a row with no
                // previous-year reference sends @lngFKDefaultUserManagementPreviousYear = 0.
                if (vdrDefaultUserManagement.IsNull("lngFKDefaultUserManagementPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKDefaultUserManagementPreviousYear", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDefaultUserManagementPreviousYear", SqlDbType.Int).Value = vdrDefaultUserManagement.lngFKDefaultUserManagementPreviousYear;
                }
                // This is the last field mapped. Once it is added, the command holds fifteen
                // parameters for an insert, or sixteen for an update.
                if (vdrDefaultUserManagement.IsNull("blnProcessPortalUpdates"))
                {
                    rcmd.Parameters.Add("@blnProcessPortalUpdates", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnProcessPortalUpdates", SqlDbType.Bit).Value = vdrDefaultUserManagement.blnProcessPortalUpdates;
                }
            }
            catch (SqlException ex)
            {
                //Set the assumption to false.
                blnRetValue = false;
                // The flag is set to false, but the exception is rethrown straight away, so the
                // false value never reaches the caller. A call that returns always returns true,
                // and callers see failures as exceptions.
                throw ex;
            }
            catch (Exception ex)
            {
                //Set the assumption to false.
                blnRetValue = false;
                // Catches anything that is not a SqlException, such as a failure while reading the
                // row. It behaves the same way: it marks the flag and rethrows, so the method
                // never returns false.
                throw ex;
            }
            //Send back out status to caller.
            return blnRetValue;
        }

        /// <summary>
        /// Sets the parameters to send to the database.
        /// </summary>
        /// <param name="rcmd">SqlCommand object referance.</param>
        /// <param name="vobjDefaultUserManagement">Object holding tblDefaultUserManagement data to map onto the parameters.</param>
        /// <param name="venmSQLOperation">clsEnum.enmSQLOperation value describing the type of operation being performed ie Insert etc.</param>
        /// <returns>bool Set parameters status.</returns>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.DefaultUserManagement vobjDefaultUserManagement, clsEnum.enmSQLOperation venmSQLOperation)
        {
            //Make an assumption that the call will succeed.
            bool blnRetValue = true;

            // This mirrors the row overload, but reads plain object properties instead of dataset
            // columns. It therefore checks for null directly and needs no IsNull column-name
            // lookup.
            try
            {
                //Check to see if it is an update operation and if it is we need to send the PK value.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // As in the row overload, the key is sent only for Update. The property is
                    // read without a null check, so the object must carry its key before an update
                    // is mapped.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjDefaultUserManagement.lngPKDefaultUserManagement;
                }

                //Main Data Table Fields.
                if (vobjDefaultUserManagement.blnChangeEmployee == null)
                {
                    // A null property is sent as false, matching the row overload's treatment of
                    // DBNull. The same settings object therefore gives the same parameter values
                    // whichever overload is used.
                    rcmd.Parameters.Add("@blnChangeEmployee", SqlDbType.Bit).Value = false;
                }
                else
                {
                    // The property value is passed through unchanged. Only the null case is
                    // replaced by a default.
                    rcmd.Parameters.Add("@blnChangeEmployee", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnChangeEmployee;
                }
                if (vobjDefaultUserManagement.blnDeleteEmployee == null)
                {
                    rcmd.Parameters.Add("@blnDeleteEmployee", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDeleteEmployee", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnDeleteEmployee;
                }
                if (vobjDefaultUserManagement.blnViewEmployee == null)
                {
                    rcmd.Parameters.Add("@blnViewEmployee", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnViewEmployee", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnViewEmployee;
                }
                if (vobjDefaultUserManagement.blnBackProcessEmployee == null)
                {
                    rcmd.Parameters.Add("@blnBackProcessEmployee", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnBackProcessEmployee", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnBackProcessEmployee;
                }
                if (vobjDefaultUserManagement.blnViewCompany == null)
                {
                    rcmd.Parameters.Add("@blnViewCompany", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnViewCompany", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnViewCompany;
                }
                if (vobjDefaultUserManagement.blnChangeCompany == null)
                {
                    rcmd.Parameters.Add("@blnChangeCompany", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnChangeCompany", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnChangeCompany;
                }
                // The parameter name and the default here are the same as in the row overload.
                // Keep the two in step when either one changes.
                if (vobjDefaultUserManagement.blnFBI == null)
                {
                    rcmd.Parameters.Add("@blnFBI", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnFBI", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnFBI;
                }
                if (vobjDefaultUserManagement.blnSupervisor == null)
                {
                    rcmd.Parameters.Add("@blnSupervisor", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSupervisor", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnSupervisor;
                }
                if (vobjDefaultUserManagement.blnAllowPayrollMode == null)
                {
                    rcmd.Parameters.Add("@blnAllowPayrollMode", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAllowPayrollMode", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnAllowPayrollMode;
                }
                if (vobjDefaultUserManagement.blnShowReportSelection == null)
                {
                    rcmd.Parameters.Add("@blnShowReportSelection", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnShowReportSelection", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnShowReportSelection;
                }
                // Each branch adds a parameter under the same name, so exactly one of the two Add
                // calls runs for each field. This gives exactly one parameter per field.
                if (vobjDefaultUserManagement.blnCreateCompanies == null)
                {
                    rcmd.Parameters.Add("@blnCreateCompanies", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnCreateCompanies", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnCreateCompanies;
                }
                if (vobjDefaultUserManagement.blnBackupAllowed == null)
                {
                    rcmd.Parameters.Add("@blnBackupAllowed", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnBackupAllowed", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnBackupAllowed;
                }
                if (vobjDefaultUserManagement.blnHideBulletinMsg == null)
                {
                    rcmd.Parameters.Add("@blnHideBulletinMsg", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnHideBulletinMsg", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnHideBulletinMsg;
                }
                // As in the row overload, a missing previous-year link is sent as integer 0. The
                // bit fields are sent as false instead.
                if (vobjDefaultUserManagement.lngFKDefaultUserManagementPreviousYear == null)
                {
                    rcmd.Parameters.Add("@lngFKDefaultUserManagementPreviousYear", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDefaultUserManagementPreviousYear", SqlDbType.Int).Value = vobjDefaultUserManagement.lngFKDefaultUserManagementPreviousYear;
                }
                // This is the final field. It closes the same fifteen-field set that the row
                // overload builds.
                if (vobjDefaultUserManagement.blnProcessPortalUpdates == null)
                {
                    rcmd.Parameters.Add("@blnProcessPortalUpdates", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnProcessPortalUpdates", SqlDbType.Bit).Value = vobjDefaultUserManagement.blnProcessPortalUpdates;
                }
            }
            catch (SqlException ex)
            {
                //Set the assumption to false.
                blnRetValue = false;
                // Same pattern as the row overload: the flag is cleared and the exception is
                // rethrown. A SqlException from here still propagates to the caller, and no false
                // result is returned.
                throw ex;
            }
            catch (Exception ex)
            {
                //Set the assumption to false.
                blnRetValue = false;
                // Any other exception, for instance from reading a property, also propagates to
                // the caller. Parameters added before the failure stay on the command.
                throw ex;
            }
            //Send back out status to caller.
            return blnRetValue;
        }
        #endregion
    }
}
