/*
 * Fills a SqlCommand's parameters for a write to the DIVISION table, either from a typed
 * dstDivision row or from a Division list object. Both overloads add @lngPK only for Update, then
 * the same twelve named parameters in the same order, so either source can feed the same command.
 * They differ in null handling. The row overload replaces every DBNull with 0, false, an empty
 * string or an empty byte array. The object overload tests only its string and byte-array members
 * for null and sends the rest unchanged.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Name            : clsDALDivisionParameter
    /// Description     : This class will have the common functions that are required to save/update/cancel from the DIVISION database table.
    ///                 : This is the lowest level class in the hirerachy and is used by the clsDALDivision.
    /// </summary> 
	internal class clsDALDivisionParameter
	{
        /// <summary>
        /// This function Sets the parameters for the SQLCommand with the passed in dataRow and also sets the parameters based on the Operation thats coming
        /// </summary>
		public Boolean SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstDivision.tblDivisionRow vdrDivision, clsEnum.enmSQLOperation venmSQLOperation)
		{
            // Stays true on success and is returned then; any exception is rethrown below, so a
            // caller sees either true or an exception, never false.
            Boolean SetParameter = true;

			try
			{
                //Update uses the PK of the table, so add an extra parameter for that operation
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    // The key is needed only to locate the row for Update; other operations get no
                    // @lngPK parameter at all.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrDivision.lngPKDivision;
				}
                

                // IsNull is tested by column name first because reading a typed row property on a
                // DBNull column throws. A missing company key is therefore sent as 0, not NULL.
                if (vdrDivision.IsNull("lngFKCompany"))
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrDivision.lngFKCompany;
                }


                // A null modifiable flag is written as false, so it cannot be told apart from an
                // explicit false once stored.
                if (vdrDivision.IsNull("blnModifiable"))
                {
                    rcmd.Parameters.Add("@blnModifiable", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnModifiable", System.Data.SqlDbType.Bit).Value = vdrDivision.blnModifiable;
                }


                // Each NVarChar text column below becomes an empty string when null; no size is
                // set, so SqlClient sizes the parameter from the value.
                if (vdrDivision.IsNull("strDivisionName"))
                {
                    rcmd.Parameters.Add("@strDivisionName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDivisionName", System.Data.SqlDbType.NVarChar).Value = vdrDivision.strDivisionName;
                }


                if (vdrDivision.IsNull("strShortCode"))
                {
                    rcmd.Parameters.Add("@strShortCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strShortCode", System.Data.SqlDbType.NVarChar).Value = vdrDivision.strShortCode;
                }


                if (vdrDivision.IsNull("strDivisionGLCode"))
                {
                    rcmd.Parameters.Add("@strDivisionGLCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDivisionGLCode", System.Data.SqlDbType.NVarChar).Value = vdrDivision.strDivisionGLCode;
                }


                if (vdrDivision.IsNull("strLogoLocation"))
                {
                    rcmd.Parameters.Add("@strLogoLocation", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLogoLocation", System.Data.SqlDbType.NVarChar).Value = vdrDivision.strLogoLocation;
                }


                // A missing logo is sent as a zero-length byte array, not DBNull, so the Image
                // column receives empty binary data; the object overload does the same for a null
                // logo.
                if (vdrDivision.IsNull("imgLogo"))
                {
                    rcmd.Parameters.Add("@imgLogo", System.Data.SqlDbType.Image).Value = new byte[0];
                }
                else
                {
                    rcmd.Parameters.Add("@imgLogo", System.Data.SqlDbType.Image).Value = vdrDivision.imgLogo;
                }


                if (vdrDivision.IsNull("lngenmPortalRowStatus"))
                {
                    // The boxed int 0 matches the Int parameter type; this column and the next
                    // three int columns all use 0 when null.
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = (int)0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = vdrDivision.lngenmPortalRowStatus;
                }


                if (vdrDivision.IsNull("lngWPKDivision"))
                {
                    rcmd.Parameters.Add("@lngWPKDivision", System.Data.SqlDbType.Int).Value = (int)0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWPKDivision", System.Data.SqlDbType.Int).Value = vdrDivision.lngWPKDivision;
                }


                if (vdrDivision.IsNull("lngFKDivisionPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKDivisionPreviousYear", System.Data.SqlDbType.Int).Value = (int)0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDivisionPreviousYear", System.Data.SqlDbType.Int).Value = vdrDivision.lngFKDivisionPreviousYear;
                }


                if (vdrDivision.IsNull("lngenmPortalStatus"))
                {
                    rcmd.Parameters.Add("@lngenmPortalStatus", System.Data.SqlDbType.Int).Value = (int)0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPortalStatus", System.Data.SqlDbType.Int).Value = vdrDivision.lngenmPortalStatus;
                }


                // strID is the only text parameter typed VarChar rather than NVarChar, in both
                // overloads; a null still becomes an empty string.
                if (vdrDivision.IsNull("strID"))
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vdrDivision.strID;
                }

            }

            catch (SqlException ex)
            {
                SetParameter = false;
                // Both handlers rethrow to the caller; parameters added before the failure stay on
                // the command.
                throw ex;
            }

            catch (Exception ex)
            {
                SetParameter = false;
                throw ex;
            }

            finally
			{
			}
			return SetParameter;
		}
        /// <summary>
        ///  This function Sets the parameters for the SQLCommand with the passed in Object and also sets the parameters based on the Operation thats coming
        /// </summary>
		public Boolean SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.Division vobjDivision, clsEnum.enmSQLOperation venmSQLOperation)
		{
            // The object overload follows the same parameter order but trusts the object's
            // non-reference members, adding them without any null test.
            Boolean SetParameter = true;

            try
			{
                //Update uses the PK of the table, so add an extra parameter for that operation
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjDivision.lngPKDivision;
				}


                // Company key and flag are sent exactly as the object holds them, so an unset
                // member goes out with its default value.
                rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjDivision.lngFKCompany;


                rcmd.Parameters.Add("@blnModifiable", System.Data.SqlDbType.Bit).Value = vobjDivision.blnModifiable;

                
                // Each string member is checked for null and replaced by an empty string, matching
                // the row overload's output for the same missing text.
                if (vobjDivision.strDivisionName == null)
                {
                    rcmd.Parameters.Add("@strDivisionName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDivisionName", System.Data.SqlDbType.NVarChar).Value = vobjDivision.strDivisionName;
                }


                if (vobjDivision.strShortCode == null)
                {
                    rcmd.Parameters.Add("@strShortCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strShortCode", System.Data.SqlDbType.NVarChar).Value = vobjDivision.strShortCode;
                }


                if (vobjDivision.strDivisionGLCode == null)
                {
                    rcmd.Parameters.Add("@strDivisionGLCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDivisionGLCode", System.Data.SqlDbType.NVarChar).Value = vobjDivision.strDivisionGLCode;
                }


                
                if (vobjDivision.strLogoLocation == null)
                {
                    rcmd.Parameters.Add("@strLogoLocation", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLogoLocation", System.Data.SqlDbType.NVarChar).Value = vobjDivision.strLogoLocation;
                }


                
                // A null logo becomes a zero-length array, so both overloads write the same empty
                // binary value for a missing image.
                if (vobjDivision.imgLogo == null)
                {
                    rcmd.Parameters.Add("@imgLogo", System.Data.SqlDbType.Image).Value = new byte[0];
                }
                else
                {
                    rcmd.Parameters.Add("@imgLogo", System.Data.SqlDbType.Image).Value = vobjDivision.imgLogo;
                }




                // These four int members go out unchecked, whereas the row overload maps a null
                // column to 0; a caller relying on 0 must set it on the object.
                rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = vobjDivision.lngenmPortalRowStatus;


                rcmd.Parameters.Add("@lngWPKDivision", System.Data.SqlDbType.Int).Value = vobjDivision.lngWPKDivision;


                rcmd.Parameters.Add("@lngFKDivisionPreviousYear", System.Data.SqlDbType.Int).Value = vobjDivision.lngFKDivisionPreviousYear;


                rcmd.Parameters.Add("@lngenmPortalStatus", System.Data.SqlDbType.Int).Value = vobjDivision.lngenmPortalStatus;

                
                // Same VarChar handling as the row overload: null becomes an empty string.
                if (vobjDivision.strID == null)
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vobjDivision.strID;
                }

            }

            catch (SqlException ex)
            {
                SetParameter = false;
                throw ex;
            }

            catch (Exception ex)
            {
                SetParameter = false;
                throw ex;
            }

            finally
			{
			}
			// Reached only after all parameters were added, leaving the command ready for the
			// caller to execute.
			return SetParameter;
		}
    }

}
