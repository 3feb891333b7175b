/*
 * Binds the columns of one PortalPaySPP typed row as parameters of a stored-procedure command for
 * insert or update. Null columns are replaced with fixed defaults, so each parameter always
 * receives a value.
 */
using System.Data;
using System.Data.SqlClient;

namespace IxneRex
{
	internal class clsDALPortalPaySPPParameter
	{
		/// <summary>
		/// Adds parameters to the caller's command in place, and the names must match the target
		/// procedure. Returns true unless an exception occurs, which is rethrown.
		/// </summary>
		public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd,IxneRex.Datasets.Standard.dstPortalPaySPP.tblPortalPaySPPRow vdrPortalPaySPP,clsEnum.enmSQLOperation venmSQLOperation)
		{
		    bool blnSuccessfulAssignment = true;
			try {
				// Only updates get @lngPK, taken from lngWPKPaySPP and bound as an int. Inserts
				// send no key parameter.
				if(venmSQLOperation == clsEnum.enmSQLOperation.Update) {
					rcmd.Parameters.Add("@lngPK",System.Data.SqlDbType.Int).Value = vdrPortalPaySPP.lngWPKPaySPP;
				}
				// Each column is checked with IsNull before it is read, because typed-row property
				// getters throw on a DBNull value. A null foreign key is sent as 0.
				if(vdrPortalPaySPP.IsNull("lngWFKPay")) {
					rcmd.Parameters.Add("@lngWFKPay",System.Data.SqlDbType.Int).Value = 0;
				}
				else {
					rcmd.Parameters.Add("@lngWFKPay",System.Data.SqlDbType.Int).Value = vdrPortalPaySPP.lngWFKPay;
				}
				if(vdrPortalPaySPP.IsNull("lngFKPay")) {
					rcmd.Parameters.Add("@lngFKPay",System.Data.SqlDbType.Int).Value = 0;
				}
				else {
					rcmd.Parameters.Add("@lngFKPay",System.Data.SqlDbType.Int).Value = vdrPortalPaySPP.lngFKPay;
				}

				// A null date is sent as clsDefaultColumnValues.dtm_DEFAULT_VALUE rather than as
				// SQL NULL.
				if(vdrPortalPaySPP.IsNull("dtmSPPStartDate")) {
					rcmd.Parameters.Add("@dtmSPPStartDate",System.Data.SqlDbType.DateTime).Value = IxneRex.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else {
					rcmd.Parameters.Add("@dtmSPPStartDate",System.Data.SqlDbType.DateTime).Value = vdrPortalPaySPP.dtmSPPStartDate;
				}
				// The column and the parameter are both spelled stmSPPEndDate, so renaming only
				// one side breaks the binding.
				if(vdrPortalPaySPP.IsNull("stmSPPEndDate")) {
					rcmd.Parameters.Add("@stmSPPEndDate",System.Data.SqlDbType.DateTime).Value = IxneRex.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else {
					rcmd.Parameters.Add("@stmSPPEndDate",System.Data.SqlDbType.DateTime).Value = vdrPortalPaySPP.stmSPPEndDate;
				}
				// The remaining null defaults are 0.0 for the amount, false for the not-due flag
				// and an empty string for the reason.
				if(vdrPortalPaySPP.IsNull("dblSPPAmount")) {
					rcmd.Parameters.Add("@dblSPPAmount",System.Data.SqlDbType.Float).Value = 0d;
				}
				else {
					rcmd.Parameters.Add("@dblSPPAmount",System.Data.SqlDbType.Float).Value = vdrPortalPaySPP.dblSPPAmount;
				}
				if(vdrPortalPaySPP.IsNull("blnSPPNotDue")) {
					rcmd.Parameters.Add("@blnSPPNotDue",System.Data.SqlDbType.Bit).Value = false;
				}
				else {
					rcmd.Parameters.Add("@blnSPPNotDue",System.Data.SqlDbType.Bit).Value = vdrPortalPaySPP.blnSPPNotDue;
				}
				if(vdrPortalPaySPP.IsNull("strSPPNotDueReason")) {
					rcmd.Parameters.Add("@strSPPNotDueReason",System.Data.SqlDbType.NVarChar).Value = "";
				}
				else {
					rcmd.Parameters.Add("@strSPPNotDueReason",System.Data.SqlDbType.NVarChar).Value = vdrPortalPaySPP.strSPPNotDueReason;
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccessfulAssignment = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccessfulAssignment = false;
                throw ex;
            }
			return blnSuccessfulAssignment;
		}
	}
}
