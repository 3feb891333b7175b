/*
 * Fills a SqlCommand's parameters for a write to the COMPANYAELETTERS table from one of two
 * sources: a typed dataset row or a CompanyAELetters list object. Both overloads add the same
 * named parameters in the same order. Both also add @lngPK, but only when the operation is Update.
 * The row overload replaces each database null with 0, false or an empty string before reading the
 * typed column. The object overload passes its value members straight through and only replaces
 * null strings with an empty string.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Name            : clsDALCompanyAELettersParameter
    /// Description     : This class will have the common functions that are required to save/update/cancel from the COMPANYAELETTERS database table.
    ///                 : This is the lowest level class in the hirerachy and is used by the clsDALCompanyAELetters.
    /// </summary> 
	internal class clsDALCompanyAELettersParameter
	{
        /// <summary>
        /// This function Sets the parameters for the SQLCommand with the passed in dataRow and also sets the parameters based on the Operation thats coming
        /// </summary>
		public Boolean SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstCompanyAELetters.tblCompanyAELettersRow vdrCompanyAELetters, clsEnum.enmSQLOperation venmSQLOperation)
		{
            // Starts true and is returned only when every parameter was added; any failure leaves
            // through the rethrow below, so callers get either true or an exception.
            Boolean SetParameter = true;

			try
			{
                //Update uses the PK of the table, so add an extra parameter for that operation
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    // The key is read only for Update; for any other operation @lngPK is never
                    // added, so command text used for those operations cannot refer to it.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrCompanyAELetters.lngPKCompanyAELetters;
				}
				// IsNull is checked by column name before the typed property is read, because a
				// generated typed row's accessor throws when the column holds DBNull. A null
				// foreign key is sent as 0, so the database receives 0 rather than NULL; for
				// example, a row with no pension fund yields @lngFKPensionFund = 0.
				if (vdrCompanyAELetters.IsNull("lngFKPensionFund"))
				{
					rcmd.Parameters.Add("@lngFKPensionFund",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = vdrCompanyAELetters.lngFKPensionFund;
				}


				if (vdrCompanyAELetters.IsNull("lngFKCompany"))
				{
					rcmd.Parameters.Add("@lngFKCompany",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrCompanyAELetters.lngFKCompany;
				}


				if (vdrCompanyAELetters.IsNull("lngFKGeneralAEQueries"))
				{
					rcmd.Parameters.Add("@lngFKGeneralAEQueries",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKGeneralAEQueries", System.Data.SqlDbType.Int).Value = vdrCompanyAELetters.lngFKGeneralAEQueries;
				}


				if (vdrCompanyAELetters.IsNull("lngFKSignatoryAELetters"))
				{
					rcmd.Parameters.Add("@lngFKSignatoryAELetters",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKSignatoryAELetters", System.Data.SqlDbType.Int).Value = vdrCompanyAELetters.lngFKSignatoryAELetters;
				}


				if (vdrCompanyAELetters.IsNull("lngFKEmpOptOut"))
				{
					rcmd.Parameters.Add("@lngFKEmpOptOut",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmpOptOut", System.Data.SqlDbType.Int).Value = vdrCompanyAELetters.lngFKEmpOptOut;
				}


				if (vdrCompanyAELetters.IsNull("lngFKEmpOptIn"))
				{
					rcmd.Parameters.Add("@lngFKEmpOptIn",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmpOptIn", System.Data.SqlDbType.Int).Value = vdrCompanyAELetters.lngFKEmpOptIn;
				}


				// Flag columns follow the same pattern with false as the substitute, so a null
				// flag is written as bit 0.
				if (vdrCompanyAELetters.IsNull("blnApplyDCPhasing"))
				{
					rcmd.Parameters.Add("@blnApplyDCPhasing",System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnApplyDCPhasing", System.Data.SqlDbType.Bit).Value = vdrCompanyAELetters.blnApplyDCPhasing;
				}


				// Text columns become an empty string when null; no size is given, so SqlClient
				// takes the parameter size from the value.
				if (vdrCompanyAELetters.IsNull("strHowToOptOut"))
				{
					rcmd.Parameters.Add("@strHowToOptOut",System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strHowToOptOut", System.Data.SqlDbType.NVarChar).Value = vdrCompanyAELetters.strHowToOptOut;
				}


				if (vdrCompanyAELetters.IsNull("strHowToOptInNewEmp"))
				{
					rcmd.Parameters.Add("@strHowToOptInNewEmp",System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strHowToOptInNewEmp", System.Data.SqlDbType.NVarChar).Value = vdrCompanyAELetters.strHowToOptInNewEmp;
				}


				if (vdrCompanyAELetters.IsNull("blnEmpRejoinOnceIn12months"))
				{
					rcmd.Parameters.Add("@blnEmpRejoinOnceIn12months",System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEmpRejoinOnceIn12months", System.Data.SqlDbType.Bit).Value = vdrCompanyAELetters.blnEmpRejoinOnceIn12months;
				}


				if (vdrCompanyAELetters.IsNull("blnEmailLettersToEmployees"))
				{
					rcmd.Parameters.Add("@blnEmailLettersToEmployees",System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEmailLettersToEmployees", System.Data.SqlDbType.Bit).Value = vdrCompanyAELetters.blnEmailLettersToEmployees;
				}


				// The last parameter in both overloads; a null link to the previous year's record
				// is sent as 0 like the other keys.
				if (vdrCompanyAELetters.IsNull("lngFKCompanyAELettersPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKCompanyAELettersPreviousYear",System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompanyAELettersPreviousYear", System.Data.SqlDbType.Int).Value = vdrCompanyAELetters.lngFKCompanyAELettersPreviousYear;
				}

			}

            catch (SqlException ex)
            {
                SetParameter = false;
                // The exception goes back to the caller, whose command then holds only the
                // parameters added before the failure.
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
		public Boolean SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.CompanyAELetters vobjCompanyAELetters, clsEnum.enmSQLOperation venmSQLOperation)
		{
            // Works on a plain object: its non-string members are added with no null check, so
            // whatever values it holds, defaults included, are sent as they are.
            Boolean SetParameter = true;

            try
			{
                //Update uses the PK of the table, so add an extra parameter for that operation
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    // As in the row overload, @lngPK is added only for Update, here taken from the
                    // object's key member.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjCompanyAELetters.lngPKCompanyAELetters;
				}
				rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = vobjCompanyAELetters.lngFKPensionFund;


				rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjCompanyAELetters.lngFKCompany;


				rcmd.Parameters.Add("@lngFKGeneralAEQueries", System.Data.SqlDbType.Int).Value = vobjCompanyAELetters.lngFKGeneralAEQueries;


				rcmd.Parameters.Add("@lngFKSignatoryAELetters", System.Data.SqlDbType.Int).Value = vobjCompanyAELetters.lngFKSignatoryAELetters;


				rcmd.Parameters.Add("@lngFKEmpOptOut", System.Data.SqlDbType.Int).Value = vobjCompanyAELetters.lngFKEmpOptOut;


				rcmd.Parameters.Add("@lngFKEmpOptIn", System.Data.SqlDbType.Int).Value = vobjCompanyAELetters.lngFKEmpOptIn;


				rcmd.Parameters.Add("@blnApplyDCPhasing", System.Data.SqlDbType.Bit).Value = vobjCompanyAELetters.blnApplyDCPhasing;


				// Only the two string members are tested; a null becomes an empty string, matching
				// what the row overload sends for a null text column.
				if (vobjCompanyAELetters.strHowToOptOut == null)
				{
					rcmd.Parameters.Add("@strHowToOptOut",System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strHowToOptOut", System.Data.SqlDbType.NVarChar).Value = vobjCompanyAELetters.strHowToOptOut;
				}


				if (vobjCompanyAELetters.strHowToOptInNewEmp == null)
				{
					rcmd.Parameters.Add("@strHowToOptInNewEmp",System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strHowToOptInNewEmp", System.Data.SqlDbType.NVarChar).Value = vobjCompanyAELetters.strHowToOptInNewEmp;
				}


				rcmd.Parameters.Add("@blnEmpRejoinOnceIn12months", System.Data.SqlDbType.Bit).Value = vobjCompanyAELetters.blnEmpRejoinOnceIn12months;


				rcmd.Parameters.Add("@blnEmailLettersToEmployees", System.Data.SqlDbType.Bit).Value = vobjCompanyAELetters.blnEmailLettersToEmployees;


				rcmd.Parameters.Add("@lngFKCompanyAELettersPreviousYear", System.Data.SqlDbType.Int).Value = vobjCompanyAELetters.lngFKCompanyAELettersPreviousYear;

			}

            catch (SqlException ex)
            {
                SetParameter = false;
                // Rethrown as in the row overload, leaving any parameters already added on the
                // caller's command.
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
    }

}
