/*
 * Acts as the business layer for contact type records, passing each call to a freshly created
 * IXVENOR.clsDALContactType and returning its success flag. Reads fill a caller-supplied typed
 * DataTable or List through ref parameters. Writes first run clsContactTypeValidate and reach the
 * data layer only when validation passes. SaveRow picks UpdateRow or InsertRow by the row's key.
 * The overloads taking a SqlConnection and SqlTransaction forward both unchanged, so several
 * writes can share one transaction. Exceptions are caught and rethrown, so a false result means
 * validation or the data layer reported failure, not an error.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN
{
	/// <summary>
	/// Holds no fields, so no state carries between calls and any instance can serve any request;
	/// each method builds its own data-layer object.
	/// </summary>
	public class clsContactType
	{

/// <summary>
/// Fills rdtContactType with the rows the data layer selects for the company key. The result is the
/// select's own flag, and any SqlException reaches the caller because this catch and every later
/// one rethrow.
/// </summary>
public bool GetContactTypesByCompany(int vintFKCompany, ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable rdtContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectContactTypesByCompany(vintFKCompany, ref rdtContactType);   //returns table
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Static, so callers can look up a key without an instance. It returns only the primary
        /// key, not the row.
        /// </summary>
        public static int GetContactTypePKByContactandenmContactType(int vintFKContact, int vlngenmContactType)
        {
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            // A local empty table receives the selected rows and is dropped once the key has been
            // read.
            IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable tblContactType = new IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable();
            // Stays 0 when the select returns false, so a caller can treat 0 as no matching
            // contact type.
            int intPK = 0;
            try
            {
                if (clsDALContactType.SelectContactTypeByContactandenmContactType(vintFKContact, vlngenmContactType, ref tblContactType))
                {
                    // Only the first row's key is read. If several rows match the contact and enum
                    // pair, the rest are ignored and the order the data layer returns decides
                    // which key comes back.
                    intPK = tblContactType[0].lngPKContactType;
                }
            }
            catch (SqlException e)
            {
                throw e;
            }
            catch (Exception e)
            {
                throw e;
            }
            return intPK;
        }//eom

        /// <summary>
        /// Fills the caller's table through a select by contact key that the data layer names as
        /// distinct. Compare GetRowsByFKContact, which calls a different select for the same key.
        /// </summary>
        public bool GetDistinctContactTypesByContact(int vintFKContact, ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable rdtContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectDistinctContactTypesByFKContact(vintFKContact, ref rdtContactType);   //returns table
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Runs the same select as GetContactTypePKByContactandenmContactType but hands back the
        /// whole table. Callers that need other columns or every matching row use this instead.
        /// </summary>
        public bool GetContactTypeByContactandenmContactType(int vintFKContact, int vlngenmContactType, ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable rdtContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectContactTypeByContactandenmContactType(vintFKContact, vlngenmContactType, ref rdtContactType);   //returns table
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Zeroes the contact key, the enum value and the previous-year link on a row the caller
        /// already holds. Every other column, lngPKContactType included, is left as it was. No
        /// database call or validation is made, so the row is saved only when the caller later
        /// passes it to SaveRow, InsertRow or UpdateRow.
        /// </summary>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow rdrContactType)
        {
            bool blnRan = true;
            try
            {
                rdrContactType.lngFKContact = 0;
				rdrContactType.lngenmContactType = 0;
				rdrContactType.lngFKContactTypePreviousYear = 0;
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Lookup by primary key that loads into a typed table. The next overload does the same
        /// lookup into a List of ContactType objects, so callers pick the shape they already work
        /// with.
        /// </summary>
        public bool GetContactTypeRow(int vintPK, ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable rdtContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectRow(vintPK, ref rdtContactType);   //returns table with 0 or 1 rows
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// List form of the lookup by primary key. The caller's list is passed by ref to the data
        /// layer, which decides whether it is cleared or appended to.
        /// </summary>
        public bool GetContactTypeRow(int vintPK, ref List<IXVENOR.Lists.Table.ContactType> rlsContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectRow(vintPK, ref rlsContactType);   //returns list with 0 or 1 list object rows
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Loads every row the data layer's SelectRows returns, with no key or filter supplied from
        /// here.
        /// </summary>
        public bool GetContactTypeRows(ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable rdtContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectRows(ref rdtContactType);   // returns table
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        public bool GetContactTypeRows(ref List<IXVENOR.Lists.Table.ContactType> rlsContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectRows(ref rlsContactType);   // returns list of list objects of rows
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Deletes by primary key. The flag is the data layer's, so whether a missing key gives
        /// false or true is decided there.
        /// </summary>
        public bool DeleteContactTypeRow(int vintPK)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.DeleteRow(vintPK);
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Takes no key or filter; what is removed is decided entirely by the data layer's
        /// DeleteRows.
        /// </summary>
        public bool DeleteContactTypeRows()
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.DeleteRows();
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

		/// <summary>
		/// Inserts one typed row after validation, on the data layer's own connection. The new key
		/// comes back through rintPKRowJustInserted.
		/// </summary>
		public bool InsertRow(IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow vdrContactType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
			bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            clsContactTypeValidate clsContactTypeValidate = new clsContactTypeValidate();
            try
            {
                // Validation runs before any database call. When it fails, nothing is sent to the
                // data layer and rintPKRowJustInserted keeps whatever value the caller passed in.
                if (clsContactTypeValidate.ValidateContactType(vdrContactType, ref rlsBLLMessage))
                {
                    // The ref parameter is handed straight on, so the key the data layer writes is
                    // the one the caller sees.
                    blnRan = clsDALContactType.InsertRow(vdrContactType, ref rintPKRowJustInserted);
                }
                else
                {
                    // rlsBLLMessage will have messages as to why the validate method failed
                    blnRan = false;
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Same validate-then-insert gate as the typed-row overload, for the list object form of a
        /// contact type.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.ContactType vobjContactType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
			bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            clsContactTypeValidate clsContactTypeValidate = new clsContactTypeValidate();
            try
            {
                if (clsContactTypeValidate.ValidateContactType(vobjContactType, ref rlsBLLMessage))
                {
                    blnRan = clsDALContactType.InsertRow(vobjContactType, ref rintPKRowJustInserted);
                }
                else
                {
                    // rlsBLLMessage will have messages as to why the validate method failed
                    blnRan = false;
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

		/// <summary>
		/// Passes the caller's connection and transaction by ref to the data layer. This method
		/// neither opens, commits nor rolls back, so the caller decides whether the insert stands
		/// along with its other work in the same transaction.
		/// </summary>
		public bool InsertRow(IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow vdrContactType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage
                                , ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
			bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            clsContactTypeValidate clsContactTypeValidate = new clsContactTypeValidate();
            try
            {
                if (clsContactTypeValidate.ValidateContactType(vdrContactType, ref rlsBLLMessage))
                {
                    blnRan = clsDALContactType.InsertRow(vdrContactType, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // rlsBLLMessage will have messages as to why the validate method failed
                    blnRan = false;
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// List object form of the transactional insert. As above, the commit or rollback stays
        /// with the caller.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.ContactType vobjContactType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage
                                , ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
			bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            clsContactTypeValidate clsContactTypeValidate = new clsContactTypeValidate();
            try
            {
                if (clsContactTypeValidate.ValidateContactType(vobjContactType, ref rlsBLLMessage))
                {
                    blnRan = clsDALContactType.InsertRow(vobjContactType, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // rlsBLLMessage will have messages as to why the validate method failed
                    blnRan = false;
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Uses the same validation gate as InsertRow but has no key parameter, because the row
        /// already carries its own key for the data layer to update by.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow vdrContactType, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            clsContactTypeValidate clsContactTypeValidate = new clsContactTypeValidate();
            try
            {
                if (clsContactTypeValidate.ValidateContactType(vdrContactType, ref rlsBLLMessage))
                {
                    blnRan = clsDALContactType.UpdateRow(vdrContactType);
                }
                else
                {
                    // rlsBLLMessage will have messages as to why the validate method failed
                    blnRan = false;
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// List object form of the update on the data layer's own connection. A failed validation
        /// leaves the database untouched and returns false.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.ContactType vobjContactType, ref List<clsBLLMessage> rlsBLLMessage)
        {
			bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            clsContactTypeValidate clsContactTypeValidate = new clsContactTypeValidate();
            try
            {
                if (clsContactTypeValidate.ValidateContactType(vobjContactType, ref rlsBLLMessage))
                {
                    blnRan = clsDALContactType.UpdateRow(vobjContactType);
                }
                else
                {
                    // rlsBLLMessage will have messages as to why the validate method failed
                    blnRan = false;
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Transactional update of a typed row. The connection and transaction go to the data layer
        /// by ref and are never ended here.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow vdrContactType, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
			bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            clsContactTypeValidate clsContactTypeValidate = new clsContactTypeValidate();
            try
            {
                if (clsContactTypeValidate.ValidateContactType(vdrContactType, ref rlsBLLMessage))
                {
                    blnRan = clsDALContactType.UpdateRow(vdrContactType, ref rcnn, ref rtrn);
                }
                else
                {
                    // rlsBLLMessage will have messages as to why the validate method failed
                    blnRan = false;
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// List object form of the transactional update, with the same validation gate and no
        /// commit or rollback of its own.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.ContactType vobjContactType, ref List<clsBLLMessage> rlsBLLMessage
                                , ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
			bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            clsContactTypeValidate clsContactTypeValidate = new clsContactTypeValidate();
            try
            {
                if (clsContactTypeValidate.ValidateContactType(vobjContactType, ref rlsBLLMessage))
                {
                    blnRan = clsDALContactType.UpdateRow(vobjContactType, ref rcnn, ref rtrn);
                }
                else
                {
                    // rlsBLLMessage will have messages as to why the validate method failed
                    blnRan = false;
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Single entry point for writing a typed row: it chooses update or insert, and both paths
        /// validate first.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow vdrContactType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRan = true;
            try
            {

                // A key above 0 means an existing row; 0 or any negative value goes to insert.
                // Example: lngPKContactType 27 calls UpdateRow and leaves rintPKRowJustInserted
                // untouched, while 0 calls InsertRow, which sets the new key there. A row passed
                // through SetRowDefaults keeps whatever key it already had, so the branch depends
                // on how the caller created it.
                if (vdrContactType.lngPKContactType > 0)
                {
                    blnRan = this.UpdateRow(vdrContactType, ref rlsBLLMessage);
                }
                else
                {
                    blnRan = this.InsertRow(vdrContactType, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// List object form of the save, using the same rule that a key above 0 means update and
        /// anything else means insert.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.ContactType vobjContactType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
			bool blnRan = true;
            try
            {

                // The key is read from the object, so a caller that copied a loaded ContactType
                // and kept its key updates that record instead of adding a new one.
                if (vobjContactType.lngPKContactType > 0)
                {
                    blnRan = this.UpdateRow(vobjContactType, ref rlsBLLMessage);
                }
                else
                {
                    blnRan = this.InsertRow(vobjContactType, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Transactional save of a typed row, with the same branch rule as the non-transactional
        /// form.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow vdrContactType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage
                                , ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRan = true;
            try
            {

                // Whichever branch runs gets the caller's connection and transaction, so the
                // update or insert joins the caller's unit of work and is committed or rolled back
                // with it.
                if (vdrContactType.lngPKContactType > 0)
                {
                    blnRan = this.UpdateRow(vdrContactType, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRan = this.InsertRow(vdrContactType, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Transactional save of a list object. The update branch leaves rintPKRowJustInserted
        /// unchanged; the insert branch receives the new key.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.ContactType vobjContactType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage
                                , ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRan = true;
            try
            {

                // A key of exactly 0 from a new object goes to the insert branch, as does any
                // negative key.
                if (vobjContactType.lngPKContactType > 0)
                {
                    blnRan = this.UpdateRow(vobjContactType, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRan = this.InsertRow(vobjContactType, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

		/// <summary>
		/// Loads all rows whose contact foreign key matches, through a different data-layer select
		/// from GetDistinctContactTypesByContact.
		/// </summary>
		public bool GetRowsByFKContact(int vintFK, ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable rdtContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectByFKContact(vintFK, ref rdtContactType);   //returns table
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Loads the rows that point at the given contact type through their previous-year link,
        /// the same column SetRowDefaults sets to 0.
        /// </summary>
        public bool GetRowsByFKContactTypePreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable rdtContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectByFKContactTypePreviousYear(vintFK, ref rdtContactType);   //returns table
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Filters on the contact type enum value alone, across all contacts; the int is passed
        /// through as is, with no range check here.
        /// </summary>
        public bool GetRowsByEnumContactType(int venm, ref IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable rdtContactType)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.SelectByEnumContactType(venm, ref rdtContactType);   //returns table
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Deletes every row linked to the contact key in one call. There is no validation step and
        /// no transactional overload, so it runs on the data layer's own connection.
        /// </summary>
        public bool DeleteRowsByFKContact(int vintFK)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.DeleteByFKContact(vintFK);
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom

        /// <summary>
        /// Deletes the rows whose previous-year link matches the key. Rows with that link left at 0
        /// by SetRowDefaults are affected only if 0 is passed.
        /// </summary>
        public bool DeleteRowsByFKContactTypePreviousYear(int vintFK)
        {
            bool blnRan = true;
            IXVENOR.clsDALContactType clsDALContactType = new IXVENOR.clsDALContactType();
            try
            {
                blnRan = clsDALContactType.DeleteByFKContactTypePreviousYear(vintFK);
            }
            catch (SqlException e)
            {
                blnRan = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRan = false;
                throw e;
            }
            return blnRan;
        }//eom
	}//eoc
}//eon
