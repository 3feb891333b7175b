using System;
using System.Linq;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Fills the stored-procedure parameters for one audit-trail record, from either a typed data
    /// row or a plain object. It follows the same null-to-default rules as the history helper.
    /// </summary>
    class clsDALAuditParameter
    {
        // ******************************************************
        // Function To Set The Parameters
        // ******************************************************
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstAudit.tblAuditRow vdrAudit, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Only true is ever returned, because the catch blocks rethrow.
            bool blnSuccess = true;

            try
            {

				// If the insert/update is for the primary table then assign the PK variable and pass as the SP parameter.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					// The key is added only for updates, so inserts leave key creation to the
					// procedure.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrAudit.lngPKAudit;
				}

				// Get the data to save from the DataSet which is sent
				// For inserting records check to see if the column value is provided
				// if not send default values other wise send the actual value to be saved.


				if (vdrAudit.IsNull("lngFKCompany")) { rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrAudit.lngFKCompany; }
				if (vdrAudit.IsNull("lngFKEmployee")) { rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrAudit.lngFKEmployee; }
				// Date and time of change are separate parameters, each falling back to the shared
				// default date on its own. One can be defaulted while the other holds a real
				// value.
				if (vdrAudit.IsNull("dtmDateChanged")) { rcmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = vdrAudit.dtmDateChanged; }
				if (vdrAudit.IsNull("dtmTimeChanged")) { rcmd.Parameters.Add("@dtmTimeChanged", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmTimeChanged", SqlDbType.DateTime).Value = vdrAudit.dtmTimeChanged; }
				// Missing text becomes an empty string, not NULL. An empty description or value is
				// therefore stored the same whether it was blank or absent.
				if (vdrAudit.IsNull("strChangeDescription")) { rcmd.Parameters.Add("@strChangeDescription", SqlDbType.NVarChar).Value = ""; } else { rcmd.Parameters.Add("@strChangeDescription", SqlDbType.NVarChar).Value = vdrAudit.strChangeDescription; }
				// Old and new values default independently. An audit entry for a newly set field
				// can carry an empty old value.
				if (vdrAudit.IsNull("strOldValue")) { rcmd.Parameters.Add("@strOldValue", SqlDbType.NVarChar).Value = ""; } else { rcmd.Parameters.Add("@strOldValue", SqlDbType.NVarChar).Value = vdrAudit.strOldValue; }
				if (vdrAudit.IsNull("strNewValue")) { rcmd.Parameters.Add("@strNewValue", SqlDbType.NVarChar).Value = ""; } else { rcmd.Parameters.Add("@strNewValue", SqlDbType.NVarChar).Value = vdrAudit.strNewValue; }
				if (vdrAudit.IsNull("blnProcessing")) { rcmd.Parameters.Add("@blnProcessing", SqlDbType.Bit).Value = false; } else { rcmd.Parameters.Add("@blnProcessing", SqlDbType.Bit).Value = vdrAudit.blnProcessing; }
				// A missing previous-year audit link is saved as 0.
				if (vdrAudit.IsNull("lngFKAuditPreviousYear")) { rcmd.Parameters.Add("@lngFKAuditPreviousYear", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKAuditPreviousYear", SqlDbType.Int).Value = vdrAudit.lngFKAuditPreviousYear; }


            }
            catch (SqlException sqlEx)
            {
                blnSuccess = false;
                throw sqlEx;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Object overload of the row version above. Its names and defaults must stay in step with
        /// it so both inputs save the same.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.Audit vobjAudit, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;

            try
            {

				// If the insert/update is for the primary table then assign the PK variable and pass as the SP parameter.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					// The key is sent only for updates.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjAudit.lngPKAudit;
				}

				// Get the data to save from the object which is sent
				// For inserting records check to see if the column value is provided
				// if not send default values other wise send the actual value to be saved.


				if (vobjAudit.lngFKCompany == null) { rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjAudit.lngFKCompany; }
				if (vobjAudit.lngFKEmployee == null) { rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjAudit.lngFKEmployee; }
				if (vobjAudit.dtmDateChanged == null) { rcmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = vobjAudit.dtmDateChanged; }
				if (vobjAudit.dtmTimeChanged == null) { rcmd.Parameters.Add("@dtmTimeChanged", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmTimeChanged", SqlDbType.DateTime).Value = vobjAudit.dtmTimeChanged; }
				// Null strings become empty strings, matching the row overload. Text that is
				// present is passed unchanged, with no length given, so the parameter takes its
				// size from the value.
				if (vobjAudit.strChangeDescription == null) { rcmd.Parameters.Add("@strChangeDescription", SqlDbType.NVarChar).Value = ""; } else { rcmd.Parameters.Add("@strChangeDescription", SqlDbType.NVarChar).Value = vobjAudit.strChangeDescription; }
				if (vobjAudit.strOldValue == null) { rcmd.Parameters.Add("@strOldValue", SqlDbType.NVarChar).Value = ""; } else { rcmd.Parameters.Add("@strOldValue", SqlDbType.NVarChar).Value = vobjAudit.strOldValue; }
				if (vobjAudit.strNewValue == null) { rcmd.Parameters.Add("@strNewValue", SqlDbType.NVarChar).Value = ""; } else { rcmd.Parameters.Add("@strNewValue", SqlDbType.NVarChar).Value = vobjAudit.strNewValue; }
				// A missing processing flag is saved as false.
				if (vobjAudit.blnProcessing == null) { rcmd.Parameters.Add("@blnProcessing", SqlDbType.Bit).Value = false; } else { rcmd.Parameters.Add("@blnProcessing", SqlDbType.Bit).Value = vobjAudit.blnProcessing; }
				if (vobjAudit.lngFKAuditPreviousYear == null) { rcmd.Parameters.Add("@lngFKAuditPreviousYear", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKAuditPreviousYear", SqlDbType.Int).Value = vobjAudit.lngFKAuditPreviousYear; }



            }
            catch (SqlException sqlEx)
            {
                blnSuccess = false;
                throw sqlEx;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // Always true when reached.
            return blnSuccess;
        }
    }
}
