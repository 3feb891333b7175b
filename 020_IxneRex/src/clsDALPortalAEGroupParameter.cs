/*
 * Copies one PortalAEGroup data row into SqlCommand parameters before the command runs. For an
 * update it first adds the 64-bit row key, then adds the four column values, replacing each null
 * column with 0 or an empty string, so no parameter here is sent as DBNull.
 */
using System;

namespace IxneRex
{
    internal class clsDALPortalAEGroupParameter
    {
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd,
            Datasets.Standard.dstPortalAEGroup.tblPortalAEGroupRow vdrPortalAEGroup,
            clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Both catch blocks rethrow, so whenever the method returns it returns true; callers
            // learn of a failure only through the exception.
            bool bnlnResult = true;

            try
            {
                // Only Update is tested, so Insert and any other operation value leave out
                // @lngWPK; only update commands carry the key of the row to change.
                if (venmSQLOperation == IxneRex.clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vdrPortalAEGroup.lngWPKPortalAEGroup;
                }

                // IsNull checks the column by name; a null key goes out as 0, so the receiving
                // procedure can't tell it apart from a stored 0.
                if (vdrPortalAEGroup.IsNull("lngPKPortalAEGroup"))
                {
                    rcmd.Parameters.Add("@lngPKPortalAEGroup", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPKPortalAEGroup", System.Data.SqlDbType.Int).Value = vdrPortalAEGroup.lngPKPortalAEGroup;
                }

                if (vdrPortalAEGroup.IsNull("lngWFKCompany"))
                {
                    rcmd.Parameters.Add("@lngWFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKCompany", System.Data.SqlDbType.Int).Value = vdrPortalAEGroup.lngWFKCompany;
                }

                if (vdrPortalAEGroup.IsNull("lngFKCompany"))
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrPortalAEGroup.lngFKCompany;
                }

                if (vdrPortalAEGroup.IsNull("strAEGroup"))
                {
                    rcmd.Parameters.Add("@strAEGroup", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAEGroup", System.Data.SqlDbType.NVarChar).Value = vdrPortalAEGroup.strAEGroup;
                }

            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                bnlnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                bnlnResult = false;
                throw enlStandard;
            }

            return bnlnResult;
        }
    }
}
