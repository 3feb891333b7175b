/*
 * Fills the parameters of a SqlCommand that writes one person record, from either a typed DataSet
 * row or a Person object. Each overload appends @lngPK only for an Update, then the company and
 * title keys, the names, four address lines, post code, country, two phone numbers, two e-mail
 * addresses and the previous-year link. An Int key with no value goes out as 0 and a text field
 * with no value as an empty string, so the command never carries a database NULL from this class.
 * Both overloads return true when they finish and pass every failure up as an exception.
 */
using System;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
namespace IXVENOR
{
    /// <summary>
    /// Holds no fields, so an instance can be reused for any number of commands.
    /// </summary>
    class clsDALPersonParameter
    {
        /// <summary>
        /// Row overload: each column is tested with IsNull before its typed property is read,
        /// because that read throws on DBNull. Parameters are appended to rcmd.Parameters and never
        /// replaced, and rcmd itself is never reassigned. The method returns true whenever it
        /// returns normally, and errors reach the caller only as exceptions.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, dstPerson.tblPersonRow vdrPerson, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolSuccess = true;

            try
            {
                // For an insert no @lngPK is added, so the insert SQL must not reference it; for
                // an update, the row's key picks the record.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) 
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPerson.lngPKPerson;
                }
                
                // Example: a person row with no company gives @lngFKCompany = 0.
                if (vdrPerson.IsNull("lngFKCompany")) 
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrPerson.lngFKCompany;
                }

                // The title key follows the same rule: DBNull becomes 0.
                if (vdrPerson.IsNull("lngFKLUTitle")) 
                {
                    rcmd.Parameters.Add("@lngFKLUTitle", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKLUTitle", System.Data.SqlDbType.Int).Value = vdrPerson.lngFKLUTitle;
                }

                // Every text column from here to the work e-mail address maps DBNull to an empty
                // string, so a blank forename and a missing one reach the database alike.
                if (vdrPerson.IsNull("strForenames")) 
                {
                    rcmd.Parameters.Add("@strForenames", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    // No size is given for NVarChar parameters, so the provider sizes each
                    // parameter from the string it holds.
                    rcmd.Parameters.Add("@strForenames", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strForenames;
                }

                if (vdrPerson.IsNull("strSurname")) 
                {
                    rcmd.Parameters.Add("@strSurname", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strSurname", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strSurname;
                }

                // The four address lines are bound one by one, with no trimming or joining, so a
                // missing line becomes an empty string on its own and does not shift the lines
                // after it.
                if (vdrPerson.IsNull("strAddress1")) 
                {
                    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strAddress1;
                }

                if (vdrPerson.IsNull("strAddress2")) 
                {
                    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strAddress2;
                }

                if (vdrPerson.IsNull("strAddress3")) 
                {
                    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strAddress3;
                }

                if (vdrPerson.IsNull("strAddress4")) 
                {
                    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strAddress4;
                }

                if (vdrPerson.IsNull("strPostCode")) 
                {
                    rcmd.Parameters.Add("@strPostCode", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strPostCode", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strPostCode;
                }

                if (vdrPerson.IsNull("strCountry")) 
                {
                    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strCountry;
                }

                // Telephone and mobile numbers are bound as free text; their content is not
                // checked here.
                if (vdrPerson.IsNull("strTelephoneNumber")) 
                {
                    rcmd.Parameters.Add("@strTelephoneNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strTelephoneNumber", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strTelephoneNumber;
                }

                if (vdrPerson.IsNull("strMobileNumber")) 
                {
                    rcmd.Parameters.Add("@strMobileNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strMobileNumber", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strMobileNumber;
                }

                // Home and work e-mail addresses are separate parameters, and neither is checked
                // for format here.
                if (vdrPerson.IsNull("strHomeEmailAddress")) 
                {
                    rcmd.Parameters.Add("@strHomeEmailAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strHomeEmailAddress", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strHomeEmailAddress;
                }

                if (vdrPerson.IsNull("strWorkEmailAddress")) 
                {
                    rcmd.Parameters.Add("@strWorkEmailAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }else
                {
                    rcmd.Parameters.Add("@strWorkEmailAddress", System.Data.SqlDbType.NVarChar).Value = vdrPerson.strWorkEmailAddress;
                }

                // The previous-year link is an Int key, so it falls back to 0 like the company and
                // title keys.
                if (vdrPerson.IsNull("lngFKPersonPreviousYear")) 
                {
                    rcmd.Parameters.Add("@lngFKPersonPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKPersonPreviousYear", System.Data.SqlDbType.Int).Value = vdrPerson.lngFKPersonPreviousYear;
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

            // Returned only after every parameter was added, because both catch blocks rethrow, so
            // the result is always true.
            return bolSuccess;
        }


/// <summary>
/// Object overload: Person holds plain ints, so keys are bound as they are, and only null strings
/// are swapped for empty strings. The values sent match what the row overload sends for the same
/// data.
/// </summary>
public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, Person vobjPerson, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolSuccess = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPerson.lngPKPerson;
                }


                // Both branches bind lngFKCompany itself, so 0 goes out as 0, which matches the
                // row overload's DBNull case.
                if (vobjPerson.lngFKCompany == 0)
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjPerson.lngFKCompany;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjPerson.lngFKCompany;
                }

                if (vobjPerson.lngFKLUTitle == 0)
                {
                    rcmd.Parameters.Add("@lngFKLUTitle", System.Data.SqlDbType.Int).Value = vobjPerson.lngFKLUTitle;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUTitle", System.Data.SqlDbType.Int).Value = vobjPerson.lngFKLUTitle;
                }

                // A null forename becomes an empty string; a non-null one, even if it is empty or
                // all spaces, is sent unchanged.
                if (vobjPerson.strForenames == null)
                {
                    rcmd.Parameters.Add("@strForenames", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strForenames", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strForenames;
                }

                if (vobjPerson.strSurname == null)
                {
                    rcmd.Parameters.Add("@strSurname", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSurname", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strSurname;
                }

                if (vobjPerson.strAddress1 == null)
                {
                    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strAddress1;
                }

                if (vobjPerson.strAddress2 == null)
                {
                    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strAddress2;
                }

                if (vobjPerson.strAddress3 == null)
                {
                    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strAddress3;
                }

                if (vobjPerson.strAddress4 == null)
                {
                    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strAddress4;
                }

                if (vobjPerson.strPostCode == null)
                {
                    rcmd.Parameters.Add("@strPostCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPostCode", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strPostCode;
                }

                if (vobjPerson.strCountry == null)
                {
                    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strCountry;
                }

                // A null phone number is sent as an empty string; any other value is sent
                // unchanged.
                if (vobjPerson.strTelephoneNumber == null)
                {
                    rcmd.Parameters.Add("@strTelephoneNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTelephoneNumber", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strTelephoneNumber;
                }

                if (vobjPerson.strMobileNumber == null)
                {
                    rcmd.Parameters.Add("@strMobileNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMobileNumber", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strMobileNumber;
                }

                if (vobjPerson.strHomeEmailAddress == null)
                {
                    rcmd.Parameters.Add("@strHomeEmailAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strHomeEmailAddress", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strHomeEmailAddress;
                }

                if (vobjPerson.strWorkEmailAddress == null)
                {
                    rcmd.Parameters.Add("@strWorkEmailAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strWorkEmailAddress", System.Data.SqlDbType.NVarChar).Value = vobjPerson.strWorkEmailAddress;
                }

                // On either branch a key of 0 is sent as 0.
                if (vobjPerson.lngFKPersonPreviousYear == 0)
                {
                    rcmd.Parameters.Add("@lngFKPersonPreviousYear", System.Data.SqlDbType.Int).Value = vobjPerson.lngFKPersonPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPersonPreviousYear", System.Data.SqlDbType.Int).Value = vobjPerson.lngFKPersonPreviousYear;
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

            // Always true when reached; failures leave through the catch blocks as exceptions.
            return bolSuccess;
        }
    }
}
