/*
 * Copies one beneficiary record into the parameters of a SqlCommand, from either a typed dataset
 * row or a list object, so that an insert or update command can run with it. Both overloads add
 * the same 23 parameters in the same order and with the same SQL types. Text is NVarChar, strID is
 * VarChar, flags are Bit, and keys and status values are Int. For an Update, @lngPK goes in front,
 * making 24. The row overload replaces each null column with "", 0 or false, and the object
 * overload replaces null strings with "". The command is changed in place, and each call adds a
 * new set of parameters, so the command should start without these names.
 */
using System.Data;
using System.Data.SqlClient;
using System;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields: each SetParameter call reads only its arguments and writes only to the
    /// command passed in.
    /// </summary>
    internal class clsDALBeneficiaryParameter
    {
        /// <summary>
        /// Set parameters for tblBeneficiary in DataRow
        /// </summary>
        /// <param name="rcmd">Parameters need set in a Command object</param>
        /// <param name="vdrBeneficiary">tblBeneficiary in DataRow</param>
        /// <param name="venmSQLOperation">Insert/Update</param>
        /// <returns>Set successfully or not</returns>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Both catch blocks rethrow, so this flag is returned only as true. rcmd is passed by
            // ref but never reassigned; the caller sees the change through its Parameters
            // collection.
            bool RetValue = true;
            try
            {
                // The key is bound only for Update, so an insert's command text must not expect
                // @lngPK. For example, an Update call on a row with lngPKBeneficiary 42 adds
                // @lngPK = 42 before the 23 column parameters.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrBeneficiary.lngPKBeneficiary;

                // Every column follows the same pattern: IsNull is checked first, so the typed
                // property is read only when the column holds a value, and a null column is bound
                // to a default instead. A null lngFKBankAccount is sent as 0, so the database
                // receives 0 and not NULL.
                if (!vdrBeneficiary.IsNull("lngFKBankAccount"))
                    rcmd.Parameters.Add("@lngFKBankAccount", SqlDbType.Int).Value = vdrBeneficiary.lngFKBankAccount;
                else
                    rcmd.Parameters.Add("@lngFKBankAccount", SqlDbType.Int).Value = 0;
                // Bit columns fall back to false, so a row with a null blnPensions sends
                // @blnPensions = false, the same as a row holding false.
                if (!vdrBeneficiary.IsNull("blnPensions"))
                    rcmd.Parameters.Add("@blnPensions", SqlDbType.Bit).Value = vdrBeneficiary.blnPensions;
                else
                    rcmd.Parameters.Add("@blnPensions", SqlDbType.Bit).Value = false;
                // Text columns fall back to an empty string, so a null beneficiary name reaches
                // SQL Server as '' and not as NULL.
                if (!vdrBeneficiary.IsNull("strBeneficiary"))
                    rcmd.Parameters.Add("@strBeneficiary", SqlDbType.NVarChar).Value = vdrBeneficiary.strBeneficiary;
                else
                    rcmd.Parameters.Add("@strBeneficiary", SqlDbType.NVarChar).Value = "";
                // Each of the four address lines is a separate parameter, so a missing line
                // becomes '' on its own without shifting the lines after it.
                if (!vdrBeneficiary.IsNull("strAddress1"))
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = vdrBeneficiary.strAddress1;
                else
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strAddress2"))
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = vdrBeneficiary.strAddress2;
                else
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strAddress3"))
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = vdrBeneficiary.strAddress3;
                else
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strAddress4"))
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = vdrBeneficiary.strAddress4;
                else
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strPostcode"))
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = vdrBeneficiary.strPostcode;
                else
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strPhoneNumber"))
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = vdrBeneficiary.strPhoneNumber;
                else
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strEmail"))
                    rcmd.Parameters.Add("@strEmail", SqlDbType.NVarChar).Value = vdrBeneficiary.strEmail;
                else
                    rcmd.Parameters.Add("@strEmail", SqlDbType.NVarChar).Value = "";
                // blnDefaultRecord is handled like the other flags: this method neither tests its
                // value nor compares it with other records.
                if (!vdrBeneficiary.IsNull("blnDefaultRecord"))
                    rcmd.Parameters.Add("@blnDefaultRecord", SqlDbType.Bit).Value = vdrBeneficiary.blnDefaultRecord;
                else
                    rcmd.Parameters.Add("@blnDefaultRecord", SqlDbType.Bit).Value = false;
                // The five strNOW columns and strNESTEmployerRef are passed as plain NVarChar
                // text; nothing in this method checks or formats their content.
                if (!vdrBeneficiary.IsNull("strNOWScheme"))
                    rcmd.Parameters.Add("@strNOWScheme", SqlDbType.NVarChar).Value = vdrBeneficiary.strNOWScheme;
                else
                    rcmd.Parameters.Add("@strNOWScheme", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strNOWSchemeCategory"))
                    rcmd.Parameters.Add("@strNOWSchemeCategory", SqlDbType.NVarChar).Value = vdrBeneficiary.strNOWSchemeCategory;
                else
                    rcmd.Parameters.Add("@strNOWSchemeCategory", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strNOWPayPointCode"))
                    rcmd.Parameters.Add("@strNOWPayPointCode", SqlDbType.NVarChar).Value = vdrBeneficiary.strNOWPayPointCode;
                else
                    rcmd.Parameters.Add("@strNOWPayPointCode", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strNOWEmployerIdentifier"))
                    rcmd.Parameters.Add("@strNOWEmployerIdentifier", SqlDbType.NVarChar).Value = vdrBeneficiary.strNOWEmployerIdentifier;
                else
                    rcmd.Parameters.Add("@strNOWEmployerIdentifier", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strNOWSchemeIndicator"))
                    rcmd.Parameters.Add("@strNOWSchemeIndicator", SqlDbType.NVarChar).Value = vdrBeneficiary.strNOWSchemeIndicator;
                else
                    rcmd.Parameters.Add("@strNOWSchemeIndicator", SqlDbType.NVarChar).Value = "";
                if (!vdrBeneficiary.IsNull("strNESTEmployerRef"))
                    rcmd.Parameters.Add("@strNESTEmployerRef", SqlDbType.NVarChar).Value = vdrBeneficiary.strNESTEmployerRef;
                else
                    rcmd.Parameters.Add("@strNESTEmployerRef", SqlDbType.NVarChar).Value = "";
                // The integer keys and status values from here on fall back to 0 when null, in the
                // same way as lngFKBankAccount.
                if (!vdrBeneficiary.IsNull("lngFKBeneficiaryType"))
                    rcmd.Parameters.Add("@lngFKBeneficiaryType", SqlDbType.Int).Value = vdrBeneficiary.lngFKBeneficiaryType;
                else
                    rcmd.Parameters.Add("@lngFKBeneficiaryType", SqlDbType.Int).Value = 0;
                if (!vdrBeneficiary.IsNull("lngWPKBeneficiary"))
                    rcmd.Parameters.Add("@lngWPKBeneficiary", SqlDbType.Int).Value = vdrBeneficiary.lngWPKBeneficiary;
                else
                    rcmd.Parameters.Add("@lngWPKBeneficiary", SqlDbType.Int).Value = 0;
                if (!vdrBeneficiary.IsNull("lngenmPortalRowStatus"))
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vdrBeneficiary.lngenmPortalRowStatus;
                else
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = 0;
                // blnLocked is bound like any other flag, and a null value becomes false. This
                // method does not test the flag before writing.
                if (!vdrBeneficiary.IsNull("blnLocked"))
                    rcmd.Parameters.Add("@blnLocked", SqlDbType.Bit).Value = vdrBeneficiary.blnLocked;
                else
                    rcmd.Parameters.Add("@blnLocked", SqlDbType.Bit).Value = false;
                if (!vdrBeneficiary.IsNull("lngFKBeneficiaryPreviousYear"))
                    rcmd.Parameters.Add("@lngFKBeneficiaryPreviousYear", SqlDbType.Int).Value = vdrBeneficiary.lngFKBeneficiaryPreviousYear;
                else
                    rcmd.Parameters.Add("@lngFKBeneficiaryPreviousYear", SqlDbType.Int).Value = 0;
                // strID is the only VarChar parameter. No parameter is given a size, so SqlClient
                // infers each length from its value; for example, a 10-character strID gives a
                // size of 10.
                if (!vdrBeneficiary.IsNull("strID"))
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vdrBeneficiary.strID;
                else
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
            }
            catch (SqlException ex)
            {
                // Both handlers pass the failure on to the caller, whether it is a SqlException or
                // any other exception. Parameters added before the failure remain on rcmd, which
                // leaves the command with an incomplete set.
                RetValue = false;
                throw ex;
            }
            catch (Exception ex)
            {
                RetValue = false;
                throw ex;
            }
            // Reached only after every Add call has succeeded.
            return RetValue;
        }

        /// <summary>
        /// Set parameters for tblBeneficiary in Table
        /// </summary>
        /// <param name="rcmd">Parameters need set in a Command object</param>
        /// <param name="vobjBeneficiary">tblBeneficiary in Table</param>
        /// <param name="venmSQLOperation">Insert/Update</param>
        /// <returns>Set successfully or not</returns>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.Beneficiary vobjBeneficiary, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Binds the same parameters from a list object. Only the string members are tested for
            // null; flags, keys and status values go straight to the command, so whatever the
            // object holds is what gets sent.
            bool RetValue = true;
            try
            {
                // As in the row overload, @lngPK comes first and is added only for Update, so the
                // same insert and update command texts work with either overload.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjBeneficiary.lngPKBeneficiary;

                // There is no null test here, unlike the row overload: the value of
                // lngFKBankAccount in the object is bound directly.
                rcmd.Parameters.Add("@lngFKBankAccount", SqlDbType.Int).Value = vobjBeneficiary.lngFKBankAccount;
                rcmd.Parameters.Add("@blnPensions", SqlDbType.Bit).Value = vobjBeneficiary.blnPensions;
                // A null string member becomes '', so both overloads send the same value for a
                // missing name or address line.
                if (vobjBeneficiary.strBeneficiary != null)
                    rcmd.Parameters.Add("@strBeneficiary", SqlDbType.NVarChar).Value = vobjBeneficiary.strBeneficiary;
                else
                    rcmd.Parameters.Add("@strBeneficiary", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strAddress1 != null)
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = vobjBeneficiary.strAddress1;
                else
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strAddress2 != null)
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = vobjBeneficiary.strAddress2;
                else
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strAddress3 != null)
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = vobjBeneficiary.strAddress3;
                else
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strAddress4 != null)
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = vobjBeneficiary.strAddress4;
                else
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strPostcode != null)
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = vobjBeneficiary.strPostcode;
                else
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strPhoneNumber != null)
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = vobjBeneficiary.strPhoneNumber;
                else
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strEmail != null)
                    rcmd.Parameters.Add("@strEmail", SqlDbType.NVarChar).Value = vobjBeneficiary.strEmail;
                else
                    rcmd.Parameters.Add("@strEmail", SqlDbType.NVarChar).Value = "";
                // blnDefaultRecord is bound directly, without the false fallback that the row
                // overload applies to a null column. It sits in the same position in both
                // overloads.
                rcmd.Parameters.Add("@blnDefaultRecord", SqlDbType.Bit).Value = vobjBeneficiary.blnDefaultRecord;
                if (vobjBeneficiary.strNOWScheme != null)
                    rcmd.Parameters.Add("@strNOWScheme", SqlDbType.NVarChar).Value = vobjBeneficiary.strNOWScheme;
                else
                    rcmd.Parameters.Add("@strNOWScheme", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strNOWSchemeCategory != null)
                    rcmd.Parameters.Add("@strNOWSchemeCategory", SqlDbType.NVarChar).Value = vobjBeneficiary.strNOWSchemeCategory;
                else
                    rcmd.Parameters.Add("@strNOWSchemeCategory", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strNOWPayPointCode != null)
                    rcmd.Parameters.Add("@strNOWPayPointCode", SqlDbType.NVarChar).Value = vobjBeneficiary.strNOWPayPointCode;
                else
                    rcmd.Parameters.Add("@strNOWPayPointCode", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strNOWEmployerIdentifier != null)
                    rcmd.Parameters.Add("@strNOWEmployerIdentifier", SqlDbType.NVarChar).Value = vobjBeneficiary.strNOWEmployerIdentifier;
                else
                    rcmd.Parameters.Add("@strNOWEmployerIdentifier", SqlDbType.NVarChar).Value = "";
                if (vobjBeneficiary.strNOWSchemeIndicator != null)
                    rcmd.Parameters.Add("@strNOWSchemeIndicator", SqlDbType.NVarChar).Value = vobjBeneficiary.strNOWSchemeIndicator;
                else
                    rcmd.Parameters.Add("@strNOWSchemeIndicator", SqlDbType.NVarChar).Value = "";
                // strNESTEmployerRef is the last text column before the keys; like the others, it
                // falls back to ''.
                if (vobjBeneficiary.strNESTEmployerRef != null)
                    rcmd.Parameters.Add("@strNESTEmployerRef", SqlDbType.NVarChar).Value = vobjBeneficiary.strNESTEmployerRef;
                else
                    rcmd.Parameters.Add("@strNESTEmployerRef", SqlDbType.NVarChar).Value = "";
                // The keys, status value and flag from here to strID are bound directly. Whatever
                // values the object holds at the time of the call reach the database unchanged.
                rcmd.Parameters.Add("@lngFKBeneficiaryType", SqlDbType.Int).Value = vobjBeneficiary.lngFKBeneficiaryType;
                rcmd.Parameters.Add("@lngWPKBeneficiary", SqlDbType.Int).Value = vobjBeneficiary.lngWPKBeneficiary;
                rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vobjBeneficiary.lngenmPortalRowStatus;
                rcmd.Parameters.Add("@blnLocked", SqlDbType.Bit).Value = vobjBeneficiary.blnLocked;
                rcmd.Parameters.Add("@lngFKBeneficiaryPreviousYear", SqlDbType.Int).Value = vobjBeneficiary.lngFKBeneficiaryPreviousYear;
                // strID is bound as VarChar here too, so both overloads bind it the same way.
                if (vobjBeneficiary.strID != null)
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vobjBeneficiary.strID;
                else
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
            }
            catch (SqlException ex)
            {
                // Rethrown as in the row overload, and any parameters already added stay on rcmd.
                RetValue = false;
                throw ex;
            }
            catch (Exception ex)
            {
                RetValue = false;
                throw ex;
            }
            return RetValue;
        }
    }
}
