/*
 * Fills the parameters of a SqlCommand that writes one pension export detail record, from either a
 * typed DataSet row or a PensionExportDetail object. Both overloads add the same named parameters
 * in the same order, and they add @lngPK only for an Update, so an insert statement must not
 * expect it. A missing value becomes 0 for an Int parameter and an empty string for an NVarChar
 * parameter, so this class never puts a database NULL into the command. The caller supplies the
 * command; this class only appends parameters and never changes the command text or runs the
 * command.
 */
using System;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so one instance can fill any number of commands and calls do not affect each
    /// other.
    /// </summary>
    class clsDALPensionExportDetailParameter
    {
        /// <summary>
        /// Row overload: each column is tested with IsNull before its typed property is read,
        /// because reading a typed DataSet property whose column holds DBNull throws instead of
        /// giving a default. Each call appends new parameters to rcmd.Parameters and replaces none,
        /// and rcmd itself is never reassigned. The method returns true whenever it returns
        /// normally; any failure leaves as an exception, so callers handle errors through
        /// exceptions and not through a false result.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, dstPensionExportDetail.tblPensionExportDetailRow vdrPensionExportDetail, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolSuccess = true;

            try
            {
                // The key is bound only for Update; an insert command gets no @lngPK, so its SQL
                // must not reference one.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) 
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPensionExportDetail.lngPKPensionExportDetail;
                }
                
                // A DBNull foreign key is sent as 0, not as NULL: for example, a row with no
                // pension export link gives @lngFKPensionExport = 0.
                if (vdrPensionExportDetail.IsNull("lngFKPensionExport")) 
                {
                    rcmd.Parameters.Add("@lngFKPensionExport", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKPensionExport", System.Data.SqlDbType.Int).Value = vdrPensionExportDetail.lngFKPensionExport;
                }

                if (vdrPensionExportDetail.IsNull("lngFKPensionExportField")) 
                {
                    rcmd.Parameters.Add("@lngFKPensionExportField", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKPensionExportField", System.Data.SqlDbType.Int).Value = vdrPensionExportDetail.lngFKPensionExportField;
                }

                // Text columns that hold DBNull become an empty string, so a missing column name
                // and an empty one reach the database with the same value.
                if (vdrPensionExportDetail.IsNull("strColumnName")) 
                {
                    rcmd.Parameters.Add("@strColumnName", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strColumnName", System.Data.SqlDbType.NVarChar).Value = vdrPensionExportDetail.strColumnName;
                }

                // The same DBNull-to-empty rule applies to the default value, so an empty default
                // and a missing default are sent alike.
                if (vdrPensionExportDetail.IsNull("strDefaultValue")) 
                {
                    rcmd.Parameters.Add("@strDefaultValue", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strDefaultValue", System.Data.SqlDbType.NVarChar).Value = vdrPensionExportDetail.strDefaultValue;
                }

                if (vdrPensionExportDetail.IsNull("lngRowOrder")) 
                {
                    rcmd.Parameters.Add("@lngRowOrder", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngRowOrder", System.Data.SqlDbType.Int).Value = vdrPensionExportDetail.lngRowOrder;
                }

                // The row type goes out as its raw Int value, and a DBNull row type becomes 0 in
                // the same way as the keys.
                if (vdrPensionExportDetail.IsNull("lngRowTypeEnum")) 
                {
                    rcmd.Parameters.Add("@lngRowTypeEnum", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngRowTypeEnum", System.Data.SqlDbType.Int).Value = vdrPensionExportDetail.lngRowTypeEnum;
                }

                if (vdrPensionExportDetail.IsNull("lngFKPensionExportGroup")) 
                {
                    rcmd.Parameters.Add("@lngFKPensionExportGroup", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKPensionExportGroup", System.Data.SqlDbType.Int).Value = vdrPensionExportDetail.lngFKPensionExportGroup;
                }

                if (vdrPensionExportDetail.IsNull("strFormat")) 
                {
                    rcmd.Parameters.Add("@strFormat", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strFormat", System.Data.SqlDbType.NVarChar).Value = vdrPensionExportDetail.strFormat;
                }

                // The previous-year link follows the key rule: DBNull becomes 0.
                if (vdrPensionExportDetail.IsNull("lngFKPensionExportDetailPreviousYear")) 
                {
                    rcmd.Parameters.Add("@lngFKPensionExportDetailPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKPensionExportDetailPreviousYear", System.Data.SqlDbType.Int).Value = vdrPensionExportDetail.lngFKPensionExportDetailPreviousYear;
                }

            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                bolSuccess = false;
                throw exSQL;
            }
            catch (Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }

            // Reached only after every parameter has been added, because both catch blocks
            // rethrow, so the value returned here is always true.
            return bolSuccess;
        }


/// <summary>
/// Object overload: the object's Int properties cannot be null, so each key is bound as it is, and
/// only null strings are swapped for an empty string. For the same data this produces the same
/// values as the row overload: a missing key arrives as 0 and a missing text arrives as an empty
/// string.
/// </summary>
public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, PensionExportDetail vobjPensionExportDetail, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolSuccess = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngPKPensionExportDetail;
                }


                // Both branches bind the property itself, so lngFKPensionExport = 0 gives
                // @lngFKPensionExport = 0, which is the same value the row overload sends for
                // DBNull.
                if (vobjPensionExportDetail.lngFKPensionExport == 0)
                {
                    rcmd.Parameters.Add("@lngFKPensionExport", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngFKPensionExport;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionExport", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngFKPensionExport;
                }

                if (vobjPensionExportDetail.lngFKPensionExportField == 0)
                {
                    rcmd.Parameters.Add("@lngFKPensionExportField", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngFKPensionExportField;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionExportField", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngFKPensionExportField;
                }

                // A null column name becomes an empty string, and an empty string passes through
                // unchanged, so both cases give the same parameter value.
                if (vobjPensionExportDetail.strColumnName == null)
                {
                    rcmd.Parameters.Add("@strColumnName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strColumnName", System.Data.SqlDbType.NVarChar).Value = vobjPensionExportDetail.strColumnName;
                }

                if (vobjPensionExportDetail.strDefaultValue == null)
                {
                    rcmd.Parameters.Add("@strDefaultValue", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDefaultValue", System.Data.SqlDbType.NVarChar).Value = vobjPensionExportDetail.strDefaultValue;
                }

                if (vobjPensionExportDetail.lngRowOrder == 0)
                {
                    rcmd.Parameters.Add("@lngRowOrder", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngRowOrder;
                }
                else
                {
                    rcmd.Parameters.Add("@lngRowOrder", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngRowOrder;
                }

                if (vobjPensionExportDetail.lngRowTypeEnum == 0)
                {
                    rcmd.Parameters.Add("@lngRowTypeEnum", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngRowTypeEnum;
                }
                else
                {
                    rcmd.Parameters.Add("@lngRowTypeEnum", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngRowTypeEnum;
                }

                if (vobjPensionExportDetail.lngFKPensionExportGroup == 0)
                {
                    rcmd.Parameters.Add("@lngFKPensionExportGroup", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngFKPensionExportGroup;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionExportGroup", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngFKPensionExportGroup;
                }

                if (vobjPensionExportDetail.strFormat == null)
                {
                    rcmd.Parameters.Add("@strFormat", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strFormat", System.Data.SqlDbType.NVarChar).Value = vobjPensionExportDetail.strFormat;
                }

                if (vobjPensionExportDetail.lngFKPensionExportDetailPreviousYear == 0)
                {
                    rcmd.Parameters.Add("@lngFKPensionExportDetailPreviousYear", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngFKPensionExportDetailPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionExportDetailPreviousYear", System.Data.SqlDbType.Int).Value = vobjPensionExportDetail.lngFKPensionExportDetailPreviousYear;
                }

            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                bolSuccess = false;
                throw exSQL;
            }
            catch (Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }

            // Reached only when every parameter was added, so the result is always true.
            return bolSuccess;
        }
    }
}
