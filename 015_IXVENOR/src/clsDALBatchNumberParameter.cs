/*
 * Adds the stored procedure parameters for one batch-number record to a SqlCommand, taking the
 * values from either a typed dataset row or a BatchNumber object. Both overloads add @lngPK only
 * for an Update, then @lngBatchNumber and @strDefaultPath. Null source values are replaced with 0
 * or an empty string, so no DBNull is ever sent.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    class clsDALBatchNumberParameter 
    {
        #region ''' Methods 

        /* Add all stored procedure parameters for tblBatchNumber. */
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, 
        	dstBatchNumber.tblBatchNumberRow vdrBatchNumber, clsEnum.enmSQLOperation venmSQLOperation)
        {
        	bool e = true;
        	try
        	{
        		// Only updates get the primary key parameter, so the procedure each operation
        		// calls must expect exactly this parameter set.
        		if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
        		{
        			rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrBatchNumber.lngPKBatchNumber;
        		}
        		
        		// A row whose batch number column is null sends @lngBatchNumber = 0 instead.
        		if (vdrBatchNumber.IsNull("lngBatchNumber")) 
        		{
        			rcmd.Parameters.Add("@lngBatchNumber", System.Data.SqlDbType.Int).Value = 0;
        		} else {
        			rcmd.Parameters.Add("@lngBatchNumber", System.Data.SqlDbType.Int).Value = vdrBatchNumber.lngBatchNumber;
        		}

        		if (vdrBatchNumber.IsNull("strDefaultPath")) 
        		{
        			rcmd.Parameters.Add("@strDefaultPath", System.Data.SqlDbType.NVarChar).Value = "";
        		} else {
        			rcmd.Parameters.Add("@strDefaultPath", System.Data.SqlDbType.NVarChar).Value = vdrBatchNumber.strDefaultPath;
        		}
        	}
        	catch (SqlException SQLex)
        	{
        		// Any exception clears the flag and is rethrown, so a normal return always yields
        		// true.
        		e = false;
        		throw SQLex;        	
        	}
        	catch (Exception ex)
        	{
        		e = false;
        		throw ex;
        	}
        	
        	return e;
        }

        /* Add all stored procedure parameters for tblBatchNumber. */
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, 
        	BatchNumber vobjBatchNumber, clsEnum.enmSQLOperation venmSQLOperation)
        {
        	bool e = true;
        	try
        	{
        		if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
        		{
        			rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjBatchNumber.lngPKBatchNumber;
        		}
        		
                // The object's batch number is sent as it is, with none of the null handling the
                // row overload applies.
                rcmd.Parameters.Add("@lngBatchNumber", System.Data.SqlDbType.Int).Value = vobjBatchNumber.lngBatchNumber;

        		// A null path is sent as an empty string, the same as for a null column in the row
        		// overload.
        		if (vobjBatchNumber.strDefaultPath == null) 
        		{
        			rcmd.Parameters.Add("@strDefaultPath", System.Data.SqlDbType.NVarChar).Value = "";
        		} 
        		else 
        		{
        			rcmd.Parameters.Add("@strDefaultPath", System.Data.SqlDbType.NVarChar).Value = vobjBatchNumber.strDefaultPath;
        		}
        	}
        	catch (SqlException SQLex)
        	{
        		e = false;
        		throw SQLex;        	
        	}
        	catch (Exception ex)
        	{
        		e = false;
        		throw ex;
        	}
        	
        	return e;
        }

     
        #endregion
    }
}
