/*
 * Provides the business-layer entry points for person records and for contacts, which pair a
 * person with a contact type. Most methods create a fresh IXVENOR.clsDALPerson and forward to it,
 * returning its bool result and filling caller-supplied tables or lists through ref parameters.
 * Insert and update calls first pass the data through clsPersonValidate, which adds messages to
 * the caller's message list, and reach the DAL only when validation succeeds. SaveRow chooses
 * between update and insert from the row's lngPKPerson value. The contact methods chain person and
 * contact type operations inside a connection and transaction they open themselves, committing
 * only when every step returns true. Exceptions from any layer are rethrown to the caller instead
 * of being turned into a false result.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Linq;
using GalneRen;
using GalneRen.Generic;


namespace VALRAVAN
{
    /// <summary>
    /// Declares no fields, so an instance carries no state between calls. Each method builds its
    /// own DAL, validator and connection objects, which is why InsertContact and the other contact
    /// methods can create further clsPerson instances without side effects.
    /// </summary>
    public class clsPerson
    {

        #region "Methods"
        /// <summary>
        /// Selects the persons linked to one company that have the given contact type. The enum is
        /// handed to the DAL as its underlying int, so the enum values must match what the DAL
        /// query compares against. The DAL fills rdtPerson in place, and its bool becomes the
        /// return value.
        /// </summary>
        public bool GetPersonForCompanyByContactType(
            GalneRen.Generic.Enums.ContactType vlngenmContactType,
            int vlngPKCompany,
            ref IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable rdtPerson)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                // The cast passes the enum's numeric value. Renumbering ContactType members would
                // therefore change which rows come back.
                blnRetValue = objClsDALPerson.SelectPersonForCompanyByContactType((int)vlngenmContactType, vlngPKCompany, ref rdtPerson);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Creates a person and then a contact type row that points at that person, using a
        /// connection and transaction opened here. The person is validated first. The insert
        /// happens next, and its new key is then copied into a detached contact type row, which is
        /// validated and inserted in turn. True is returned only when all four steps succeed.
        /// Validation and DAL messages accumulate in rlsBLLMessage across both entities.
        /// </summary>
        public bool InsertContact(IXVENOR.Datasets.Standard.dstPerson.tblPersonRow vdrPerson,
            GalneRen.Generic.Enums.ContactType enmContactType,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;
            SqlTransaction trn = null;

            VALRAVAN.clsConnection connClass = new clsConnection();
            string strConn = "";
            VALRAVAN.clsPerson personClass = new VALRAVAN.clsPerson();
            VALRAVAN.clsContactType contactTypeClass = new VALRAVAN.clsContactType();
            IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable dtContactType = new IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable();
            // NewRow creates a row with the table's schema that is not added to dtContactType. It
            // only carries values to the contact type validator and insert.
            IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow drContactType = (IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow)dtContactType.NewRow();

            // Filled by personClass.InsertRow through its ref parameter. It stays 0 if the insert
            // is not reached.
            int intPKPerson = 0;
            int intPKContactType = 0;
            SqlConnection cnn = null;
            clsPersonValidate validate = new clsPersonValidate();
            clsContactTypeValidate validateContactType = new clsContactTypeValidate();

            try
            {
                // The connection string comes back through the ref argument. strConn starts empty
                // and is replaced by clsConnection.
                connClass.GetConnectionString(ref strConn);
                cnn = new SqlConnection(strConn);
                SqlCommand cmd = cnn.CreateCommand();
                cnn.Open();
                // The transaction is begun before any validation. Each later branch ends it with
                // Commit or Rollback, except the first validation failure, which leaves the
                // connection's disposal in the finally block to end it.
                trn = cnn.BeginTransaction();
                cmd.Transaction = trn;
                //
                // Validate the rows
                //
                if (validate.ValidatePerson(vdrPerson, ref rlsBLLMessage))
                {
                    // On success, intPKPerson receives whatever key the DAL reports for the new
                    // person row.
                    if (personClass.InsertRow(vdrPerson, ref intPKPerson, ref rlsBLLMessage))
                    {
                        // Links the contact type to the person just inserted. For example, if the
                        // DAL reports 42 as the new key, lngFKContact becomes 42 before the
                        // contact type is validated.
                        drContactType.lngFKContact = intPKPerson;
                        // Stores the enum as its int value in the contact type row.
                        drContactType.lngenmContactType = (int)enmContactType;
                        if (validateContactType.ValidateContactType(drContactType, ref rlsBLLMessage))
                        {
                            // intPKContactType receives the contact type's new key. It is not
                            // returned to the caller.
                            if (contactTypeClass.InsertRow(drContactType, ref intPKContactType, ref rlsBLLMessage))
                            {
                                // Commit is reached only when person validation, person insert,
                                // contact type validation and contact type insert all return true.
                                trn.Commit();
                            }
                            else
                            {
                                trn.Rollback();
                                blnRetValue = false;
                            }
                        }
                        else
                        {
                            trn.Rollback();
                            blnRetValue = false;
                        }
                    }
                    else
                    {
                        trn.Rollback();
                        blnRetValue = false;
                    }
                }
                else
                {
                    // A failed person validation returns false at once. Nothing has been inserted
                    // through this method at that point, and the messages explaining the failure
                    // are already in rlsBLLMessage.
                    blnRetValue = false;
                }
            }
            catch (Exception exc)
            {
                throw exc;
            }
            finally
            {
                // Runs on every path, including rethrown exceptions. cnn is null only if the
                // exception happened before the SqlConnection was constructed.
                if (cnn != null)
                {
                    cnn.Dispose();
                }
            }

            return blnRetValue;
        }

        /// <summary>
        /// Updates an existing person row and then its contact type row inside a transaction opened
        /// here. The person update goes first. The contact type update is attempted only if the
        /// person update returns true. Both UpdateRow calls take the message list, so the person's
        /// validation messages reach the caller. Returns true only when both updates report
        /// success.
        /// </summary>
        public bool UpdateContact(IXVENOR.Datasets.Standard.dstPerson.tblPersonRow vdrPerson,
            IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow vdrContactType,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;
            SqlTransaction trn = null;

            VALRAVAN.clsConnection connClass = new clsConnection();
            string strConn = "";
            VALRAVAN.clsPerson personClass = new VALRAVAN.clsPerson();
            VALRAVAN.clsContactType contactTypeClass = new VALRAVAN.clsContactType();
            VALRAVAN.clsBLLMessage bllMessage = new clsBLLMessage();
            SqlConnection cnn = null;

            try
            {
                // The same connection-string and transaction set-up as InsertContact, repeated
                // here.
                connClass.GetConnectionString(ref strConn);
                cnn = new SqlConnection(strConn);
                SqlCommand cmd = cnn.CreateCommand();
                cnn.Open();
                trn = cnn.BeginTransaction();
                cmd.Transaction = trn;
                //
                // Validate the rows
                //
                if (personClass.UpdateRow(vdrPerson, ref rlsBLLMessage))
                {
                    // Reached only after the person update succeeded. A false result from this
                    // call rolls back and makes the method return false.
                    if (contactTypeClass.UpdateRow(vdrContactType, ref rlsBLLMessage))
                    {
                        trn.Commit();
                    }
                    else
                    {
                        trn.Rollback();
                        blnRetValue = false;
                    }
                }
                else
                {
                    // The person update returned false, so the contact type row is never passed to
                    // its UpdateRow. The messages in rlsBLLMessage describe why.
                    blnRetValue = false;
                }

            }
            catch (Exception exc)
            {
                throw exc;
            }
            finally
            {
                if (cnn != null)
                {
                    cnn.Dispose();
                }
            }

            return blnRetValue;
        }

        /// <summary>
        /// Removes a person and every contact type row whose FK column holds the same value, inside
        /// a transaction opened here. Unlike insert and update, no validation runs and no messages
        /// are added, so rlsBLLMessage is left as passed in. The person row is deleted first. The
        /// contact type rows are removed only if that delete reports success. Either call returning
        /// false leads to a rollback and a false result.
        /// </summary>
        public bool DeleteContact(int vintPKPerson,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;
            SqlTransaction trn = null;

            VALRAVAN.clsConnection connClass = new clsConnection();
            string strConn = "";
            VALRAVAN.clsPerson personClass = new VALRAVAN.clsPerson();
            VALRAVAN.clsContactType contactTypeClass = new VALRAVAN.clsContactType();
            SqlConnection cnn = null;

            try
            {
                connClass.GetConnectionString(ref strConn);
                cnn = new SqlConnection(strConn);
                SqlCommand cmd = cnn.CreateCommand();
                cnn.Open();
                trn = cnn.BeginTransaction();
                cmd.Transaction = trn;
                // The person's own key is used for both deletes. vintPKPerson is the tblPerson key
                // here and the FK value in the contact type call below.
                if (personClass.DeletePersonRow(vintPKPerson))
                {
                    // Removes all contact type rows for the person. The DAL's bool decides between
                    // commit and rollback.
                    if (contactTypeClass.DeleteRowsByFKContact(vintPKPerson))
                    {
                        trn.Commit();
                    }
                    else
                    {
                        trn.Rollback();
                        blnRetValue = false;
                    }
                }
                else
                {
                    trn.Rollback();
                    blnRetValue = false;
                }

            }
            catch (Exception exc)
            {
                throw exc;
            }
            finally
            {
                if (cnn != null)
                {
                    cnn.Dispose();
                }
            }

            return blnRetValue;
        }

        /// <summary>
        /// Fills rdtCompanyContacts from the extended company-contacts dataset for one company. The
        /// data comes from a view-shaped table rather than tblPerson. The DAL's bool is returned
        /// unchanged.
        /// </summary>
        public bool GetContactsByCompany(int vintFKCompany,
        ref IXVENOR.Datasets.Extended.dstxCompanyContacts.vwCompanyContactsDataTable rdtCompanyContacts)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.SelectContactsByCompany(vintFKCompany, ref rdtCompanyContacts);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }
                
        /// <summary>
        /// Resets a person row to neutral values: every FK column to 0 and every text column to an
        /// empty string. This lets a freshly created row be filled in or validated without null
        /// columns. lngPKPerson is not set here. Callers that go on to SaveRow need that key to be
        /// 0 or less if they want an insert rather than an update.
        /// </summary>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstPerson.tblPersonRow rdrPerson)
        {
            bool blnRetValue = true;
            try
            {
                // A zero FK is used as the "not linked" value for the company, title and
                // previous-year references.
                rdrPerson.lngFKCompany = 0;
                rdrPerson.lngFKLUTitle = 0;
                rdrPerson.strForenames = "";
                rdrPerson.strSurname = "";
                rdrPerson.strAddress1 = "";
                rdrPerson.strAddress2 = "";
                rdrPerson.strAddress3 = "";
                rdrPerson.strAddress4 = "";
                rdrPerson.strPostCode = "";
                rdrPerson.strCountry = "";
                rdrPerson.strTelephoneNumber = "";
                rdrPerson.strMobileNumber = "";
                rdrPerson.strHomeEmailAddress = "";
                rdrPerson.strWorkEmailAddress = "";
                rdrPerson.lngFKPersonPreviousYear = 0;
            }
            catch (SqlException exc)
            {
                blnRetValue = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }
            // Returns true unless a property setter throws. Any exception is rethrown rather than
            // reported as false.
            return blnRetValue;
        }

        /// <summary>
        /// Loads the row with key vintPK into the typed table supplied by the caller. The DAL fills
        /// rdtPerson in place, and its bool is the result.
        /// </summary>
        public bool GetPersonRow(int vintPK,
        ref IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable rdtPerson)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                //
                // Select all the rows for the the specified PK.
                //
                // There should be only one!
                //
                blnRetValue = objClsDALPerson.SelectRow(vintPK, ref rdtPerson);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }
            return blnRetValue;
        }
        /// <summary>
        /// Same lookup as the table overload, but the DAL fills a list of
        /// IXVENOR.Lists.Table.Person objects instead of a typed DataTable.
        /// </summary>
        public bool GetPersonRow(int vintPK,
        ref List<IXVENOR.Lists.Table.Person> rlsPerson)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                //
                // Select all the rows for the the specified PK.
                //
                // There should be only one!
                //
                blnRetValue = objClsDALPerson.SelectRow(vintPK, ref rlsPerson);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        // <summary>
        // Selects all the tblPerson rows.
        // </summary>
        public bool GetPersonRows(
        ref IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable rdtPerson)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.SelectRows(ref rdtPerson);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }
        /// <summary>
        /// List-based counterpart of the overload above. The DAL populates rlsPerson through the
        /// ref parameter.
        /// </summary>
        public bool GetPersonRows(
        ref List<IXVENOR.Lists.Table.Person> rlsPerson)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.SelectRows(ref rlsPerson);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        // <summary>
        // Delete the tblPerson row with the specified PK.
        // </summary>
        public bool DeletePersonRow(int vintPK)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.DeleteRow(vintPK);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }
            return blnRetValue;
        }

        // <summary>
        // Delete all rows in tblPerson.
        // </summary>
        public bool DeletePersonRows()
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.DeleteRows();
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }
            return blnRetValue;
        }
        //
        // InsertRow methods
        //
        // <summary>
        // Insert a single row into tblPerson.
        // </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPerson.tblPersonRow vdrPerson,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            clsPersonValidate objClsValidate;
            //
            // Carry out additional validation before calling the 
            // Standard Insert method. If at this stage the data fails
            // the additional validation rules then don't call the Insert method.
            //
            objClsDALPerson = new IXVENOR.clsDALPerson();
            objClsValidate = new clsPersonValidate();
            try
            {
                // Validation adds its messages to the caller's list. A false result stops the
                // insert.
                if (objClsValidate.ValidatePerson(vdrPerson, ref rlsBLLMessage))
                {
                    blnRetValue = objClsDALPerson.InsertRow(vdrPerson, ref rintPKRowJustInserted);
                }
                else
                {
                    //
                    // rdrPerson failed validation.
                    //
                    blnRetValue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Same validate-then-insert flow for a person object from IXVENOR.Lists.Table. It uses the
        /// object overloads of ValidatePerson and the DAL InsertRow.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.Person vobjPerson,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            clsPersonValidate objClsValidate;
            //
            // Carry out additional validation before calling the 
            // Standard Insert method. If at this stage the data fails
            // the additional validation rules then don't call the Insert method.
            //
            objClsDALPerson = new IXVENOR.clsDALPerson();
            objClsValidate = new clsPersonValidate();
            try
            {
                if (objClsValidate.ValidatePerson(vobjPerson, ref rlsBLLMessage))
                {
                    blnRetValue = objClsDALPerson.InsertRow(vobjPerson, ref rintPKRowJustInserted);
                }
                else
                {
                    //
                    // rdrPerson failed validation.
                    //
                    blnRetValue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Validate-then-insert variant that runs on a connection and transaction supplied by the
        /// caller. rcnn and rtrn are passed straight to the DAL. This method never opens, commits,
        /// rolls back or disposes them, so the caller owns the transaction's outcome.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPerson.tblPersonRow vdrPerson,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            clsPersonValidate objClsValidate;
            //
            // Carry out additional validation before calling the 
            // Standard Insert method. If at this stage the data fails
            // the additional validation rules then don't call the Insert method.
            //
            objClsDALPerson = new IXVENOR.clsDALPerson();
            objClsValidate = new clsPersonValidate();
            try
            {
                if (objClsValidate.ValidatePerson(vdrPerson, ref rlsBLLMessage))
                {
                    // The insert runs on the caller's connection and transaction, so its effect
                    // depends on what the caller later does with rtrn.
                    blnRetValue = objClsDALPerson.InsertRow(vdrPerson, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    //
                    // rdrPerson failed validation.
                    //
                    blnRetValue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Object-based counterpart of the connection-sharing insert. The caller keeps ownership of
        /// rcnn and rtrn, exactly as in the row-based version.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.Person vobjPerson,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            clsPersonValidate objClsValidate;
            //
            // Carry out additional validation before calling the 
            // Standard Insert method. If at this stage the data fails
            // the additional validation rules then don't call the Insert method.
            //
            objClsDALPerson = new IXVENOR.clsDALPerson();
            objClsValidate = new clsPersonValidate();
            try
            {
                if (objClsValidate.ValidatePerson(vobjPerson, ref rlsBLLMessage))
                {
                    blnRetValue = objClsDALPerson.InsertRow(vobjPerson, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    //
                    // rdrPerson failed validation.
                    //
                    blnRetValue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        // <summary>
        // UpdateRow methods
        // </summary>
        // <param name="vdrPerson">A filled datarow from the dstPerson dataset.</param>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPerson.tblPersonRow vdrPerson,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetvalue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            clsPersonValidate objClsValidate=new clsPersonValidate();
            //
            // Carry out additional validation before calling the 
            // Standard Update method. If at this stage the data fails
            // the additional validation rules then don't call the Update method.
            //
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                
                if (objClsValidate.ValidatePerson(vdrPerson,ref rlsBLLMessage))
                {
                    blnRetvalue = objClsDALPerson.UpdateRow(vdrPerson);
                }
                else
                {
                    //
                    // rdrPerson failed validation.
                    //
                    blnRetvalue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetvalue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetvalue = false;
                throw exc;
            }

            return blnRetvalue;
        }
        /// <summary>
        /// Object-based counterpart of UpdateRow, with the same validate-first rule and the same
        /// message behaviour.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.Person vobjPerson,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetvalue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            clsPersonValidate objClsValidate = new clsPersonValidate();
            //
            // Carry out additional validation before calling the 
            // Standard Update method. If at this stage the data fails
            // the additional validation rules then don't call the Update method.
            //
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {

                if (objClsValidate.ValidatePerson(vobjPerson, ref rlsBLLMessage))
                {
                    blnRetvalue = objClsDALPerson.UpdateRow(vobjPerson);
                }
                else
                {
                    //
                    // rdrPerson failed validation.
                    //
                    blnRetvalue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetvalue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetvalue = false;
                throw exc;
            }

            return blnRetvalue;
        }
        /// <summary>
        /// Update variant that runs on the caller's connection and transaction. rcnn and rtrn are
        /// forwarded unchanged, and commit or rollback is left to whoever created them.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPerson.tblPersonRow vdrPerson,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetvalue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            clsPersonValidate objClsValidate = new clsPersonValidate();
            //
            // Carry out additional validation before calling the 
            // Standard Update method. If at this stage the data fails
            // the additional validation rules then don't call the Update method.
            //
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {

                if (objClsValidate.ValidatePerson(vdrPerson, ref rlsBLLMessage))
                {
                    blnRetvalue = objClsDALPerson.UpdateRow(vdrPerson,ref rcnn,ref rtrn);
                }
                else
                {
                    //
                    // rdrPerson failed validation.
                    //
                    blnRetvalue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetvalue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetvalue = false;
                throw exc;
            }

            return blnRetvalue;
        }
        /// <summary>
        /// Object-based, connection-sharing update. As with the row-based version, this method
        /// never ends the supplied transaction.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.Person vobjPerson,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetvalue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            clsPersonValidate objClsValidate = new clsPersonValidate();
            //
            // Carry out additional validation before calling the 
            // Standard Update method. If at this stage the data fails
            // the additional validation rules then don't call the Update method.
            //
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {

                if (objClsValidate.ValidatePerson(vobjPerson, ref rlsBLLMessage))
                {
                    blnRetvalue = objClsDALPerson.UpdateRow(vobjPerson, ref rcnn, ref rtrn);
                }
                else
                {
                    //
                    // rdrPerson failed validation.
                    //
                    blnRetvalue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetvalue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetvalue = false;
                throw exc;
            }

            return blnRetvalue;
        }

        // <summary>
        // SaveRow method saves a row using either an Insert if the PK is zero
        // or an Update if the PK is greater than zero. It carries out the relevant Business Logic
        // Validation and returns a BLL message.
        // </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstPerson.tblPersonRow vdrPerson,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetvalue = true;
            try
            {
                // Only a strictly positive key counts as an existing row. Both branches validate
                // before touching the DAL.
                if (vdrPerson.lngPKPerson > 0)
                {
                    blnRetvalue = this.UpdateRow(vdrPerson, ref rlsBLLMessage);
                }
                else
                {
                    blnRetvalue = this.InsertRow(vdrPerson, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetvalue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetvalue = false;
                throw exc;
            }

            return blnRetvalue;
        }
        /// <summary>
        /// Same positive-key rule applied to a person object. For example, lngPKPerson = 3 updates,
        /// and lngPKPerson = 0 inserts.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.Person vobjPerson,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetvalue = true;
            try
            {
                if (vobjPerson.lngPKPerson > 0)
                {
                    blnRetvalue = this.UpdateRow(vobjPerson, ref rlsBLLMessage);
                }
                else
                {
                    blnRetvalue = this.InsertRow(vobjPerson, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetvalue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetvalue = false;
                throw exc;
            }

            return blnRetvalue;
        }


        /// <summary>
        /// Connection-sharing version of SaveRow. Whichever branch runs receives the caller's rcnn
        /// and rtrn, so the insert or update joins the caller's transaction.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstPerson.tblPersonRow vdrPerson,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetvalue = true;
            try
            {
                if (vdrPerson.lngPKPerson > 0)
                {
                    blnRetvalue = this.UpdateRow(vdrPerson, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetvalue = this.InsertRow(vdrPerson, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetvalue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetvalue = false;
                throw exc;
            }

            return blnRetvalue;
        }
        /// <summary>
        /// Object-based, connection-sharing SaveRow. Branch selection is the same as in the other
        /// overloads, and ownership of the transaction stays with the caller.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.Person vobjPerson,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetvalue = true;
            try
            {
                if (vobjPerson.lngPKPerson > 0)
                {
                    blnRetvalue = this.UpdateRow(vobjPerson, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetvalue = this.InsertRow(vobjPerson, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetvalue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetvalue = false;
                throw exc;
            }

            return blnRetvalue;
        }

        // <summary>
        // SelectByFK method to select the records in tblPerson
        // based on the FK column fkintFKCompany.
        // </summary>
        public bool GetRowsByFKCompany(int vintFK,
            ref IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable rdtPerson)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.SelectByFKCompany(vintFK, ref rdtPerson);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        // <summary>
        // SelectByFK method to select the records in tblPerson
        // based on the FK column fkintFKLUTitle.
        // </summary>
        public bool GetRowsByFKLUTitle(int vintFK,
            ref IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable rdtPerson)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.SelectByFKLUTitle(vintFK, ref rdtPerson);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        // <summary>
        // SelectByFK method to select the records in tblPerson
        // based on the FK column fkintFKPersonPreviousYear.
        // </summary>
        public bool GetRowsByFKPersonPreviousYear(int vintFK,
            ref IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable rdtPerson)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.SelectByFKPersonPreviousYear(vintFK, ref rdtPerson);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }
        //
        // Deletion methods for the FKs 
        //
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.DeleteByFKCompany(vintFK);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        //
        // Deletion methods for the FKs 
        //
        public bool DeleteRowsByFKLUTitle(int vintFK)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.DeleteByFKLUTitle(vintFK);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        //
        // Deletion methods for the FKs 
        //
        public bool DeleteRowsByFKPersonPreviousYear(int vintFK)
        {
            bool blnRetValue = true;
            IXVENOR.clsDALPerson objClsDALPerson;
            objClsDALPerson = new IXVENOR.clsDALPerson();
            try
            {
                blnRetValue = objClsDALPerson.DeleteByFKPersonPreviousYear(vintFK);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        #endregion
    }
}
