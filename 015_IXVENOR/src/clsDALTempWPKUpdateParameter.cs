/*
 * Fills a SqlCommand's parameter collection from one temp web-primary-key update record so the
 * caller can execute it as an insert or an update. Two overloads take the record either as a typed
 * dataset row or as a list object, and both add the same four named parameters in the same order.
 * A leading @lngPK is added only for an update. Any exception is rethrown, so a call that returns
 * always returns true.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
  internal class clsDALTempWPKUpdateParameter
  {
    /// <summary>
    /// Reads columns from a dataset row, where empty columns hold DBNull, so each column is tested
    /// with IsNull before its typed property is read.
    /// </summary>
    public bool SetParameter(ref SqlCommand rcmd,
                             dstTempWPKUpdate.tblTempWPKUpdateRow vdrTempWPKUpdate,
                             clsEnum.enmSQLOperation venmSQLOperation)
    {

      bool blnRetVal = true;

      try
      {
        // For an insert the key is not sent, so the command's text must not expect @lngPK in that
        // case.
        if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
        {
          rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrTempWPKUpdate.lngPKTempWPKUpdate;
        }

        // A DBNull key is sent as 0 rather than NULL, so a row with no local key stores 0.
        if (vdrTempWPKUpdate.IsNull("lngLocalPrimaryKey"))
          rcmd.Parameters.Add("@lngLocalPrimaryKey", System.Data.SqlDbType.Int).Value = 0;
        else
          rcmd.Parameters.Add("@lngLocalPrimaryKey", System.Data.SqlDbType.Int).Value = vdrTempWPKUpdate.lngLocalPrimaryKey;


        if (vdrTempWPKUpdate.IsNull("lngWebPrimaryKey"))
          rcmd.Parameters.Add("@lngWebPrimaryKey", System.Data.SqlDbType.Int).Value = 0;
        else
          rcmd.Parameters.Add("@lngWebPrimaryKey", System.Data.SqlDbType.Int).Value = vdrTempWPKUpdate.lngWebPrimaryKey;


        if (vdrTempWPKUpdate.IsNull("lngenmProcessState"))
          rcmd.Parameters.Add("@lngenmProcessState", System.Data.SqlDbType.Int).Value = 0;
        else
          rcmd.Parameters.Add("@lngenmProcessState", System.Data.SqlDbType.Int).Value = vdrTempWPKUpdate.lngenmProcessState;

        // A null entity name is sent as an empty string, matching the other overload.
        if (vdrTempWPKUpdate.IsNull("strEntityName"))
          rcmd.Parameters.Add("@strEntityName", System.Data.SqlDbType.VarChar).Value = "";
        else
          rcmd.Parameters.Add("@strEntityName", System.Data.SqlDbType.VarChar).Value = vdrTempWPKUpdate.strEntityName;
      }
      catch (System.Data.SqlClient.SqlException sqlEx)
      {
        blnRetVal = false;
        throw sqlEx;
      }
      catch (Exception ex)
      {
        blnRetVal = false;
        throw ex;
      }

      // Reached only when no exception was thrown.
      return blnRetVal;
    }

    /// <summary>
    /// Same parameter set built from a plain object; the three key fields are copied straight
    /// across with no null test.
    /// </summary>
    public bool SetParameter(ref SqlCommand rcmd, 
                             Lists.Table.TempWPKUpdate vobjTempWPKUpdate,
                             clsEnum.enmSQLOperation venmSQLOperation)
    {

      bool blnRetVal = true;

      try
      {
        if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
        {
          rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjTempWPKUpdate.lngPKTempWPKUpdate;
        }

        rcmd.Parameters.Add("@lngLocalPrimaryKey", System.Data.SqlDbType.Int).Value = vobjTempWPKUpdate.lngLocalPrimaryKey;

        rcmd.Parameters.Add("@lngWebPrimaryKey", System.Data.SqlDbType.Int).Value = vobjTempWPKUpdate.lngWebPrimaryKey;

        rcmd.Parameters.Add("@lngenmProcessState", System.Data.SqlDbType.Int).Value = vobjTempWPKUpdate.lngenmProcessState;

        // Only the string field can be null here, and it becomes "" as in the row overload.
        if (vobjTempWPKUpdate.strEntityName == null)
          rcmd.Parameters.Add("@strEntityName", System.Data.SqlDbType.VarChar).Value = "";
        else
          rcmd.Parameters.Add("@strEntityName", System.Data.SqlDbType.VarChar).Value = vobjTempWPKUpdate.strEntityName;
      }
      catch (System.Data.SqlClient.SqlException sqlEx)
      {
        blnRetVal = false;
        throw sqlEx;
      }
      catch (Exception ex)
      {
        blnRetVal = false;
        throw ex;
      }

      return blnRetVal;
    }
  }
}
