/*
 * Gets the database connection string by handing the caller's ref string to the IXVENOR connection
 * class and returning its bool; exceptions, SQL or other, are rethrown to the caller.
 */
using System;
using System.Windows.Forms;
using IXVENOR.Lists;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN
{
    public class clsConnection
    {
        #region Public Methods

        /// <summary>
        /// The string is written through the ref argument, so the caller reads it from its own
        /// variable.
        /// </summary>
        public bool GetConnectionString(ref string rstrConnection)
        {
            Boolean blnReturn = true;
            IXVENOR.clsConnection vobjclsConnection = new IXVENOR.clsConnection();

	        try
	        {
		        // The bool comes straight from the IXVENOR call.
		        blnReturn = vobjclsConnection.GetConnectionString(ref rstrConnection);
	        }
	        catch (System.Data.SqlClient.SqlException edaSqlExecption)
	        {
		        blnReturn = false;
		        throw(edaSqlExecption);
	        }
	        catch (Exception e)
	        {
		        blnReturn = false;
		        throw(e);
	        }

            return blnReturn;
        }

        #endregion
    }
}
