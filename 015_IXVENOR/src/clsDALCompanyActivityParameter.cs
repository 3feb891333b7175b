using System;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Name            : clsDALCompanyActivityParameter
    /// Description     : This class will have the common functions that are required to save/update/cancel from the COMPANYACTIVITY database table.
    ///                 : This is the lowest level class in the hirerachy and is used by the clsDALCompanyActivity.
    /// </summary> 
	internal class clsDALCompanyActivityParameter
	{
        /// <summary>
        /// This function Sets the parameters for the SQLCommand with the passed in dataRow and also sets the parameters based on the Operation thats coming
        /// </summary>
		public Boolean SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstCompanyActivity.tblCompanyActivityRow vdrCompanyActivity, clsEnum.enmSQLOperation venmSQLOperation)
		{
            // True whenever the method returns; failures surface only as rethrown exceptions.
            Boolean SetParameter = true;

			try
			{
                //Update uses the PK of the table, so add an extra parameter for that operation
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    // Only Update gets @lngPK, so the Insert command text must not reference it.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrCompanyActivity.lngPKCompanyActivity;
				}
				// IsNull is checked first because the typed accessor throws on a null column; null
				// keys become 0.
				if (vdrCompanyActivity.IsNull("lngFKCompany"))
				{
					rcmd.Parameters.Add("@lngFKCompany",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrCompanyActivity.lngFKCompany;
				}


				if (vdrCompanyActivity.IsNull("lngFKActivity"))
				{
					rcmd.Parameters.Add("@lngFKActivity",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKActivity", System.Data.SqlDbType.Int).Value = vdrCompanyActivity.lngFKActivity;
				}


				if (vdrCompanyActivity.IsNull("lngFKCompanyActivityPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKCompanyActivityPreviousYear",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompanyActivityPreviousYear", System.Data.SqlDbType.Int).Value = vdrCompanyActivity.lngFKCompanyActivityPreviousYear;
				}

			}

            catch (SqlException ex)
            {
                SetParameter = false;
                // "throw ex" discards the original stack trace, and the false flag is never seen.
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
		public Boolean SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.CompanyActivity vobjCompanyActivity, clsEnum.enmSQLOperation venmSQLOperation)
		{
            // Must add the same three parameters as the row overload, plus @lngPK on Update.
            Boolean SetParameter = true;

            try
			{
                //Update uses the PK of the table, so add an extra parameter for that operation
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjCompanyActivity.lngPKCompanyActivity;
				}
				// Keys are value types sent as held, so an unset key goes out as 0, matching the
				// row overload's null default.
				rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjCompanyActivity.lngFKCompany;


				rcmd.Parameters.Add("@lngFKActivity", System.Data.SqlDbType.Int).Value = vobjCompanyActivity.lngFKActivity;


				rcmd.Parameters.Add("@lngFKCompanyActivityPreviousYear", System.Data.SqlDbType.Int).Value = vobjCompanyActivity.lngFKCompanyActivityPreviousYear;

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
			// Parameters accumulate on the command, so calling this twice on one command
			// duplicates names.
			return SetParameter;
		}
    }

}
