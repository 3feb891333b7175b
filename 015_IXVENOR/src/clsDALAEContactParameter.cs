/*
 * Copies a contact record's fields into the parameter collection of a SqlCommand, which is then
 * run elsewhere. The two overloads take the record either as a typed dataset row or as a list
 * object. Each adds @lngPK only for Update, then adds the same named parameters in the same order,
 * so one SQL statement text can serve both sources. Parameters are appended rather than replaced,
 * so a command passed in a second time gets duplicate names. Any exception reaches the caller, so
 * a call that returns always returns true.
 */
#pragma warning disable 1591

namespace IXVENOR
{
    
    
    /// <summary>
 /// This class handles the setting Sql parameter handling 
 /// between UI and Database
 /// </summary>
 

//<Region "namespaces">


using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard.dstAEContactTableAdapters;

//</Region>

internal  class clsDALAEContactParameter
{
       
        
        


/// <summary>
/// Fills the parameters from a typed dataset row and replaces database nulls with defaults, 0 for
/// integer columns and an empty string for text columns, so the statement gets a value for every
/// parameter.
/// </summary>
public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, IXVENOR.Datasets.Standard.dstAEContact.tblAEContactRow vdrAEContact, clsEnum.enmSQLOperation venmSQLOperation)
{
    // Stays true unless an exception occurs. Every catch below rethrows, so a value of false never
    // reaches the caller.
    bool blnReturn = true;
    try
    {


	        
		    // Insert and other operations get no @lngPK parameter, so the statement run for them
		    // must not reference it, while the Update statement needs it to pick the row.
		    if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
		    {
			    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrAEContact.lngPKAEContact;
		    }
							
		    // The column is tested by name with IsNull before its typed property is read, because
		    // a typed dataset row throws when a property is read from a DBNull column.
		    if (vdrAEContact.IsNull("lngFKLUTitle"))
		    {
			    // A missing title is sent as 0 instead of DBNull; for example, a row with
			    // lngFKLUTitle unset yields @lngFKLUTitle = 0, so the database stores 0 rather
			    // than NULL.
			    rcmd.Parameters.Add("@lngFKLUTitle", System.Data.SqlDbType.Int).Value = (int)0;
		    }
		    else
		    {
			    rcmd.Parameters.Add("@lngFKLUTitle", System.Data.SqlDbType.Int).Value = vdrAEContact.lngFKLUTitle;
		    }
		    if (vdrAEContact.IsNull("lngContactType"))
		    {
			    rcmd.Parameters.Add("@lngContactType", System.Data.SqlDbType.Int).Value = (int)0;
		    }
		    else
		    {
			    rcmd.Parameters.Add("@lngContactType", System.Data.SqlDbType.Int).Value = vdrAEContact.lngContactType;
		    }
		    // A null text column becomes an empty NVarChar value. No size is given, so SqlClient
		    // takes the parameter size from the value's length.
		    if (vdrAEContact.IsNull("strSurname"))
		    {
			    rcmd.Parameters.Add("@strSurname", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strSurname", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strSurname;
		    }
		    if (vdrAEContact.IsNull("strForename"))
		    {
			    rcmd.Parameters.Add("@strForename", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strForename", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strForename;
		    }
		    if (vdrAEContact.IsNull("strEmail"))
		    {
			    rcmd.Parameters.Add("@strEmail", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strEmail", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strEmail;
		    }
		    if (vdrAEContact.IsNull("strTelephoneNumber"))
		    {
			    rcmd.Parameters.Add("@strTelephoneNumber", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strTelephoneNumber", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strTelephoneNumber;
		    }
		    if (vdrAEContact.IsNull("strCompanyName"))
		    {
			    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strCompanyName;
		    }
		    if (vdrAEContact.IsNull("strAddress1"))
		    {
			    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strAddress1;
		    }
		    if (vdrAEContact.IsNull("strAddress2"))
		    {
			    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strAddress2;
		    }
		    if (vdrAEContact.IsNull("strAddress3"))
		    {
			    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strAddress3;
		    }
		    if (vdrAEContact.IsNull("strAddress4"))
		    {
			    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strAddress4;
		    }
		    if (vdrAEContact.IsNull("strPostcode"))
		    {
			    rcmd.Parameters.Add("@strPostcode", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strPostcode", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strPostcode;
		    }
		    if (vdrAEContact.IsNull("strCountry"))
		    {
			    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = vdrAEContact.strCountry;
		    }
		    // The same rule of 0 for null applies to each remaining integer column, so a contact
		    // with no company is written with @lngFKCompany = 0.
		    if (vdrAEContact.IsNull("lngFKCompany"))
		    {
			    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = (int)0;
		    }
		    else
		    {
			    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrAEContact.lngFKCompany;
		    }
		    if (vdrAEContact.IsNull("lngWPKAEContact"))
		    {
			    rcmd.Parameters.Add("@lngWPKAEContact", System.Data.SqlDbType.Int).Value = (int)0;
		    }
		    else
		    {
			    rcmd.Parameters.Add("@lngWPKAEContact", System.Data.SqlDbType.Int).Value = vdrAEContact.lngWPKAEContact;
		    }
		    if (vdrAEContact.IsNull("lngenmPortalRowStatus"))
		    {
			    rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = (int)0;
		    }
		    else
		    {
			    rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = vdrAEContact.lngenmPortalRowStatus;
		    }
		    // This is the last parameter added, so the two overloads end with identical parameter
		    // lists.
		    if (vdrAEContact.IsNull("lngFKAEContactPreviousYear"))
		    {
			    rcmd.Parameters.Add("@lngFKAEContactPreviousYear", System.Data.SqlDbType.Int).Value = (int)0;
		    }
		    else
		    {
			    rcmd.Parameters.Add("@lngFKAEContactPreviousYear", System.Data.SqlDbType.Int).Value = vdrAEContact.lngFKAEContactPreviousYear;
		    }
	    }
    catch (System.Data.SqlClient.SqlException dbEx)
	    {
		    // Setting the flag has no visible effect because the next statement leaves the method
		    // by throwing.
		    blnReturn = false;
		    // The SQL error is passed on to the caller, which must handle it because no false
		    // return is produced.
		    throw dbEx;
	    }
    catch (System.Exception ex)
	    {
		    // Any other failure, such as a column missing from the row's table, is rethrown in the
		    // same way.
		    blnReturn = false;
		    throw ex;
	    }
    // Reached only when every parameter was added without an exception, so the value here is true.
    return blnReturn;
 }



        


/// <summary>
/// Fills the same parameters from a list object, so either record source can drive the same command
/// text. Only the string members are checked for null here; the integer members are copied as they
/// are.
/// </summary>
public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, IXVENOR.Lists.Table.AEContact vobjAEContact, clsEnum.enmSQLOperation venmSQLOperation)
{
    bool blnReturn = true;
    try
    {

        // As in the other overload, only Update adds @lngPK, taken from the object's
        // lngPKAEContact.
        if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
		    {
			    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjAEContact.lngPKAEContact;
		    }
		    
		    // The integer members are assigned with no null test, so whatever value the object
		    // holds, including 0, goes straight to the parameter.
		    rcmd.Parameters.Add("@lngFKLUTitle", System.Data.SqlDbType.Int).Value = vobjAEContact.lngFKLUTitle;
		    rcmd.Parameters.Add("@lngContactType", System.Data.SqlDbType.Int).Value = vobjAEContact.lngContactType;
		    // The object is a plain class rather than a data row, so a missing string is detected
		    // by comparing with null instead of calling IsNull.
		    if (vobjAEContact.strSurname == null)
		    {
			    // A null surname is sent as an empty string, which matches the dataset overload
			    // and keeps the stored text the same whichever source is used.
			    rcmd.Parameters.Add("@strSurname", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strSurname", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strSurname;
		    }
		    if (vobjAEContact.strForename == null)
		    {
			    rcmd.Parameters.Add("@strForename", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strForename", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strForename;
		    }
		    if (vobjAEContact.strEmail == null)
		    {
			    rcmd.Parameters.Add("@strEmail", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strEmail", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strEmail;
		    }
		    if (vobjAEContact.strTelephoneNumber == null)
		    {
			    rcmd.Parameters.Add("@strTelephoneNumber", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strTelephoneNumber", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strTelephoneNumber;
		    }
		    if (vobjAEContact.strCompanyName == null)
		    {
			    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strCompanyName;
		    }
		    if (vobjAEContact.strAddress1 == null)
		    {
			    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strAddress1;
		    }
		    if (vobjAEContact.strAddress2 == null)
		    {
			    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strAddress2;
		    }
		    if (vobjAEContact.strAddress3 == null)
		    {
			    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strAddress3;
		    }
		    if (vobjAEContact.strAddress4 == null)
		    {
			    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strAddress4;
		    }
		    if (vobjAEContact.strPostcode == null)
		    {
			    rcmd.Parameters.Add("@strPostcode", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strPostcode", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strPostcode;
		    }
		    if (vobjAEContact.strCountry == null)
		    {
			    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = "";
		    }
		    else
		    {
			    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = vobjAEContact.strCountry;
		    }
		    // The last four integer parameters are added unchanged, in the same order as the
		    // dataset overload.
		    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjAEContact.lngFKCompany;
		    rcmd.Parameters.Add("@lngWPKAEContact", System.Data.SqlDbType.Int).Value = vobjAEContact.lngWPKAEContact;
		    rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = vobjAEContact.lngenmPortalRowStatus;
		    // This completes the parameter list. The caller can now execute the command with every
		    // name the statement expects.
		    rcmd.Parameters.Add("@lngFKAEContactPreviousYear", System.Data.SqlDbType.Int).Value = vobjAEContact.lngFKAEContactPreviousYear;
	    }
    catch (System.Data.SqlClient.SqlException dbEx)
	    {
		    // The flag is set but never returned, because the exception is rethrown at once.
		    blnReturn = false;
		    throw dbEx;
	    }
    catch (System.Exception ex)
	    {
		    blnReturn = false;
		    // Other exceptions, such as a null vobjAEContact or rcmd, surface here and are passed
		    // to the caller.
		    throw ex;
	    }
    // Reached only when all parameters were added, so the method returns true.
    return blnReturn;
 }


}

    
    
}
#pragma warning restore 1591
