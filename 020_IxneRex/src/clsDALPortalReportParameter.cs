/*
 * Builds the stored-procedure parameters for one PortalReport row so an insert or update command
 * can be run with it. The caller passes in a command and a typed row, and the method appends one
 * named, typed parameter per column, adding the row key only for updates. Columns that are null in
 * the row are sent as 0, or as an empty byte array for the report bytes.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    class clsDALPortalReportParameter
    {
        /// <summary>
        /// Appends parameters to rcmd in place; the command must not already contain these names,
        /// since a second call on the same command would add each name twice.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstPortalReport.tblPortalReportRow vdrPortalReport,
            clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnRetVal = true;
            try
            {



                // Only updates send the key @lngWPK, so an insert command carries one parameter
                // fewer and the insert procedure must not expect a key.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vdrPortalReport.lngWPKPortalReport;
                }

                // A null column is replaced by 0 rather than DBNull, so the procedure cannot tell
                // a missing company from one whose key is 0; for example, a null lngWFKCompany
                // with lngWFKEmployee 12 sends @lngWFKCompany 0 and @lngWFKEmployee 12.
                if (vdrPortalReport.IsNull("lngWFKCompany"))
                {
                    rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.BigInt).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.BigInt).Value = vdrPortalReport.lngWFKCompany;
                }

                if (vdrPortalReport.IsNull("lngWFKEmployee"))
                {
                    rcmd.Parameters.Add("@lngWFKEmployee", SqlDbType.BigInt).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKEmployee", SqlDbType.BigInt).Value = vdrPortalReport.lngWFKEmployee;
                }

                if (vdrPortalReport.IsNull("lngenmPayFrequency"))
                {
                    rcmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = vdrPortalReport.lngenmPayFrequency;
                }

                if (vdrPortalReport.IsNull("lngStartTaxWM"))
                {
                    rcmd.Parameters.Add("@lngStartTaxWM", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngStartTaxWM", SqlDbType.Int).Value = vdrPortalReport.lngStartTaxWM;
                }

                if (vdrPortalReport.IsNull("lngEndTaxWM"))
                {
                    rcmd.Parameters.Add("@lngEndTaxWM", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngEndTaxWM", SqlDbType.Int).Value = vdrPortalReport.lngEndTaxWM;
                }

                if (vdrPortalReport.IsNull("lngenmReportType"))
                {
                    rcmd.Parameters.Add("@lngenmReportType", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmReportType", SqlDbType.Int).Value = vdrPortalReport.lngenmReportType;
                }

                if (vdrPortalReport.IsNull("lngReportID"))
                {
                    rcmd.Parameters.Add("@lngReportID", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngReportID", SqlDbType.Int).Value = vdrPortalReport.lngReportID;
                }

                // A null report body is stored as a zero-length varbinary value, not as NULL.
                if (vdrPortalReport.IsNull("bytReport"))
                {
                    rcmd.Parameters.Add("@bytReport", SqlDbType.VarBinary).Value = new byte[0];
                }
                else
                {
                    rcmd.Parameters.Add("@bytReport", SqlDbType.VarBinary).Value = vdrPortalReport.bytReport;
                }
                if (vdrPortalReport.IsNull("lngWFKDivision"))
                {
                    rcmd.Parameters.Add("@lngWFKDivision", SqlDbType.BigInt).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKDivision", SqlDbType.BigInt).Value = vdrPortalReport.lngWFKDivision;
                }

                if (vdrPortalReport.IsNull("lngWFKDepartment"))
                {
                    rcmd.Parameters.Add("@lngWFKDepartment", SqlDbType.BigInt).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKDepartment", SqlDbType.BigInt).Value = vdrPortalReport.lngWFKDepartment;
                }

                if (vdrPortalReport.IsNull("lngWFKLocation"))
                {
                    rcmd.Parameters.Add("@lngWFKLocation", SqlDbType.BigInt).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKLocation", SqlDbType.BigInt).Value = vdrPortalReport.lngWFKLocation;
                }


            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }

            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            // Every path that reaches here returns true, because both catch blocks rethrow;
            // callers can rely on exceptions rather than this flag to detect failure.
            return blnRetVal;
        }
    }
}
