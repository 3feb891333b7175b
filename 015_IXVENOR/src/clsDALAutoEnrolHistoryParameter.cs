/*
 * Fills a SqlCommand's parameter collection with one auto-enrol history record, taken either from
 * a typed DataSet row or from a list object, so that both overloads produce the same parameter
 * names and types. Each overload first adds @lngPK, but only for an Update, then adds the same
 * fourteen column parameters in a fixed order. A missing value is never passed through: DBNull in
 * the row or null in the object becomes 0 for Int, false for Bit and
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE for DateTime.
 */
using System;
using System.Linq;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Holds no state, so one instance can serve any number of commands; each call only adds
    /// parameters to the command it is given.
    /// </summary>
    class clsDALAutoEnrolHistoryParameter
    {
        // ******************************************************
        // Function To Set The Parameters
        // ******************************************************
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstAutoEnrolHistory.tblAutoEnrolHistoryRow vdrAutoEnrolHistory, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Only the thrown exceptions can take this off true, so a caller that gets a return
            // value always gets true.
            bool blnSuccess = true;

            // Parameters.Add throws if the command already holds a parameter with the same name,
            // so the command should not have been filled by an earlier call.
            try
            {

				// If the insert/update is for the primary table then assign the PK variable and pass as the SP parameter.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					// An Insert skips @lngPK entirely, so the insert procedure gets one parameter
					// fewer than the update procedure; passing any other operation value also
					// leaves @lngPK out.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrAutoEnrolHistory.lngPKAutoEnrolHistory;
				}

				// Get the data to save from the DataSet which is sent
				// For inserting records check to see if the column value is provided
				// if not send default values other wise send the actual value to be saved.


				if (vdrAutoEnrolHistory.IsNull("lngFKEmployee")) { rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrAutoEnrolHistory.lngFKEmployee; }
				// IsNull tests the named column for DBNull, so reading the typed property is only
				// reached when the value exists, because the typed accessor throws on DBNull.
				if (vdrAutoEnrolHistory.IsNull("lngFKpay")) { rcmd.Parameters.Add("@lngFKpay", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKpay", SqlDbType.Int).Value = vdrAutoEnrolHistory.lngFKpay; }
				// For example, a row whose dtmTypeDate is DBNull sends the shared default date
				// here, while a row holding a real date sends that date unchanged.
				if (vdrAutoEnrolHistory.IsNull("dtmTypeDate")) { rcmd.Parameters.Add("@dtmTypeDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmTypeDate", SqlDbType.DateTime).Value = vdrAutoEnrolHistory.dtmTypeDate; }
				if (vdrAutoEnrolHistory.IsNull("lngAutoEnrolType")) { rcmd.Parameters.Add("@lngAutoEnrolType", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngAutoEnrolType", SqlDbType.Int).Value = vdrAutoEnrolHistory.lngAutoEnrolType; }
				if (vdrAutoEnrolHistory.IsNull("dtmCreated")) { rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vdrAutoEnrolHistory.dtmCreated; }
				if (vdrAutoEnrolHistory.IsNull("dtmModified")) { rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = vdrAutoEnrolHistory.dtmModified; }
				// A missing flag is sent as false rather than left out, so the Bit parameter is
				// always present.
				if (vdrAutoEnrolHistory.IsNull("blnSixteenthBDayLetters")) { rcmd.Parameters.Add("@blnSixteenthBDayLetters", SqlDbType.Bit).Value = false; } else { rcmd.Parameters.Add("@blnSixteenthBDayLetters", SqlDbType.Bit).Value = vdrAutoEnrolHistory.blnSixteenthBDayLetters; }
				if (vdrAutoEnrolHistory.IsNull("dtmPertinentDate")) { rcmd.Parameters.Add("@dtmPertinentDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmPertinentDate", SqlDbType.DateTime).Value = vdrAutoEnrolHistory.dtmPertinentDate; }
				// The lngenm columns are sent as plain Int values, and a missing one becomes 0
				// like the other integer columns.
				if (vdrAutoEnrolHistory.IsNull("lngenmLetterStatus")) { rcmd.Parameters.Add("@lngenmLetterStatus", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngenmLetterStatus", SqlDbType.Int).Value = vdrAutoEnrolHistory.lngenmLetterStatus; }
				if (vdrAutoEnrolHistory.IsNull("lngenmSubmissionMethod")) { rcmd.Parameters.Add("@lngenmSubmissionMethod", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngenmSubmissionMethod", SqlDbType.Int).Value = vdrAutoEnrolHistory.lngenmSubmissionMethod; }
				if (vdrAutoEnrolHistory.IsNull("dtmSubmissionSent")) { rcmd.Parameters.Add("@dtmSubmissionSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmSubmissionSent", SqlDbType.DateTime).Value = vdrAutoEnrolHistory.dtmSubmissionSent; }
				if (vdrAutoEnrolHistory.IsNull("dtmLetterSent")) { rcmd.Parameters.Add("@dtmLetterSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmLetterSent", SqlDbType.DateTime).Value = vdrAutoEnrolHistory.dtmLetterSent; }
				if (vdrAutoEnrolHistory.IsNull("lngenmSubmissionStatus")) { rcmd.Parameters.Add("@lngenmSubmissionStatus", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngenmSubmissionStatus", SqlDbType.Int).Value = vdrAutoEnrolHistory.lngenmSubmissionStatus; }
				// This parameter is added last, after the thirteen above it, so the collection
				// ends with fourteen column parameters on an Insert and fifteen on an Update.
				if (vdrAutoEnrolHistory.IsNull("lngFKAutoEnrolHistoryPreviousYear")) { rcmd.Parameters.Add("@lngFKAutoEnrolHistoryPreviousYear", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKAutoEnrolHistoryPreviousYear", SqlDbType.Int).Value = vdrAutoEnrolHistory.lngFKAutoEnrolHistoryPreviousYear; }


            }
            catch (SqlException sqlEx)
            {
                // The assignment has no effect on the result because the next line leaves the
                // method before the return is reached.
                blnSuccess = false;
                throw sqlEx;
            }
            catch (Exception ex)
            {
                // Any error raised while adding parameters, such as a duplicate name, passes
                // through here to the caller.
                blnSuccess = false;
                throw ex;
            }

            // Reached only when every Add succeeded.
            return blnSuccess;
        }

        /// <summary>
        /// Same parameters as the row overload, but each value is read from a property of the
        /// object, and missing values are detected by comparing with null instead of checking for
        /// DBNull.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.AutoEnrolHistory vobjAutoEnrolHistory, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // As in the row overload, this stays true on every path that returns.
            bool blnSuccess = true;

            // The command must not already contain these parameter names, for the same reason as
            // in the row overload.
            try
            {

				// If the insert/update is for the primary table then assign the PK variable and pass as the SP parameter.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					// The key is read from the object without a null check, so on an Update the
					// object is expected to carry its key.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjAutoEnrolHistory.lngPKAutoEnrolHistory;
				}

				// Get the data to save from the object which is sent
				// For inserting records check to see if the column value is provided
				// if not send default values other wise send the actual value to be saved.


				if (vobjAutoEnrolHistory.lngFKEmployee == null) { rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjAutoEnrolHistory.lngFKEmployee; }
				// For example, when lngFKpay is null, @lngFKpay is sent as 0; when it is 42, the
				// value 42 is sent.
				if (vobjAutoEnrolHistory.lngFKpay == null) { rcmd.Parameters.Add("@lngFKpay", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKpay", SqlDbType.Int).Value = vobjAutoEnrolHistory.lngFKpay; }
				// A null date becomes the shared default date so that the DateTime parameter
				// always has a value.
				if (vobjAutoEnrolHistory.dtmTypeDate == null) { rcmd.Parameters.Add("@dtmTypeDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmTypeDate", SqlDbType.DateTime).Value = vobjAutoEnrolHistory.dtmTypeDate; }
				if (vobjAutoEnrolHistory.lngAutoEnrolType == null) { rcmd.Parameters.Add("@lngAutoEnrolType", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngAutoEnrolType", SqlDbType.Int).Value = vobjAutoEnrolHistory.lngAutoEnrolType; }
				if (vobjAutoEnrolHistory.dtmCreated == null) { rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vobjAutoEnrolHistory.dtmCreated; }
				if (vobjAutoEnrolHistory.dtmModified == null) { rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = vobjAutoEnrolHistory.dtmModified; }
				// A null flag is sent as false, matching the row overload.
				if (vobjAutoEnrolHistory.blnSixteenthBDayLetters == null) { rcmd.Parameters.Add("@blnSixteenthBDayLetters", SqlDbType.Bit).Value = false; } else { rcmd.Parameters.Add("@blnSixteenthBDayLetters", SqlDbType.Bit).Value = vobjAutoEnrolHistory.blnSixteenthBDayLetters; }
				if (vobjAutoEnrolHistory.dtmPertinentDate == null) { rcmd.Parameters.Add("@dtmPertinentDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmPertinentDate", SqlDbType.DateTime).Value = vobjAutoEnrolHistory.dtmPertinentDate; }
				if (vobjAutoEnrolHistory.lngenmLetterStatus == null) { rcmd.Parameters.Add("@lngenmLetterStatus", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngenmLetterStatus", SqlDbType.Int).Value = vobjAutoEnrolHistory.lngenmLetterStatus; }
				// A null submission method is sent as 0, the same default that the row overload
				// uses for DBNull.
				if (vobjAutoEnrolHistory.lngenmSubmissionMethod == null) { rcmd.Parameters.Add("@lngenmSubmissionMethod", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngenmSubmissionMethod", SqlDbType.Int).Value = vobjAutoEnrolHistory.lngenmSubmissionMethod; }
				if (vobjAutoEnrolHistory.dtmSubmissionSent == null) { rcmd.Parameters.Add("@dtmSubmissionSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmSubmissionSent", SqlDbType.DateTime).Value = vobjAutoEnrolHistory.dtmSubmissionSent; }
				if (vobjAutoEnrolHistory.dtmLetterSent == null) { rcmd.Parameters.Add("@dtmLetterSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; } else { rcmd.Parameters.Add("@dtmLetterSent", SqlDbType.DateTime).Value = vobjAutoEnrolHistory.dtmLetterSent; }
				if (vobjAutoEnrolHistory.lngenmSubmissionStatus == null) { rcmd.Parameters.Add("@lngenmSubmissionStatus", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngenmSubmissionStatus", SqlDbType.Int).Value = vobjAutoEnrolHistory.lngenmSubmissionStatus; }
				// This must stay last so the parameter order matches the row overload one for one.
				if (vobjAutoEnrolHistory.lngFKAutoEnrolHistoryPreviousYear == null) { rcmd.Parameters.Add("@lngFKAutoEnrolHistoryPreviousYear", SqlDbType.Int).Value = 0; } else { rcmd.Parameters.Add("@lngFKAutoEnrolHistoryPreviousYear", SqlDbType.Int).Value = vobjAutoEnrolHistory.lngFKAutoEnrolHistoryPreviousYear; }



            }
            catch (SqlException sqlEx)
            {
                // The method exits on the next line, so this value is never returned.
                blnSuccess = false;
                throw sqlEx;
            }
            catch (Exception ex)
            {
                // Errors other than SqlException pass through here and leave the command partly
                // filled with the parameters added before the failure.
                blnSuccess = false;
                throw ex;
            }

            // Returned only after all parameters have been added.
            return blnSuccess;
        }
    }
}
