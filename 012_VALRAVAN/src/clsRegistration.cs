/*
 * Business-layer wrapper around the registration table. Reads and deletes go straight to
 * clsDALRegistration, while inserts and updates first pass the record through
 * clsRegistrationValidate and reach the data layer only when it returns true. Most operations
 * accept either a typed DataTable row or a Lists.Table.Registration object, and writes also have
 * overloads that carry a caller-owned SqlConnection and SqlTransaction through to the data layer.
 * SaveRow picks insert or update from the primary key, and IsSpecialistProduct checks the stored
 * third PIN group against a fixed list of codes.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data.SqlTypes;

using GalneRen.Generic.Constants;
using IXVENOR;

namespace VALRAVAN
{
    /// <summary>
    /// Every public method returns true on success and false when the data layer reports failure or
    /// validation rejects the record. Exceptions are caught only to be rethrown, so they still
    /// reach the caller instead of turning into a false return. No state is kept between calls;
    /// each method creates its own data-layer and validator objects.
    /// </summary>
    public class clsRegistration
    {     
        /// <summary>
        /// Puts a new registration row into a known starting state before the caller fills it. Text
        /// fields become empty strings, the expiry date takes the shared default from
        /// clsDefaultColumnValues, and the previous-year link is set to 0. The primary key is not
        /// touched, so a later SaveRow decision still depends on whatever key the row already
        /// holds.
        /// </summary>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationRow rdrRegistration)
        {
            bool blnRtn = true;

            try
            {
                rdrRegistration.strRegistrationName                     = "";
                rdrRegistration.strRegistrationCompany                  = "";
                // The four PIN groups are cleared one by one; IsSpecialistProduct later reads
                // group 3 exactly as it is stored.
                rdrRegistration.strRegistrationPINGroup1                = "";
                rdrRegistration.strRegistrationPINGroup2                = "";
                rdrRegistration.strRegistrationPINGroup3                = "";
                rdrRegistration.strRegistrationPINGroup4                = "";
                rdrRegistration.dtmLicenseExpiryDate                    = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                // The previous-year foreign key starts at 0; the ByFKRegistrationPreviousYear
                // methods below select and delete on this same column.
                rdrRegistration.lngFKRegistrationPreviousYear           = 0;
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Loads the row with primary key vintPK into the caller's typed table. Both the result and
        /// any rows come entirely from clsDALRegistration.SelectRow.
        /// </summary>
        public bool GetRegistrationRow(int vintPK, 
                   ref IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationDataTable rdtRegistration)
        {
            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();

            try
            {
                blnRtn = objDALRegistration.SelectRow(vintPK, 
                                                      ref rdtRegistration);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Same lookup as the DataTable overload, but the data layer fills a list of Registration
        /// objects, so callers that work with the object model need no DataTable.
        /// </summary>
        public bool GetRegistrationRow(int vintPK, 
                       ref List<IXVENOR.Lists.Table.Registration> rlsRegistration)
        {
            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();

            try
            {
                blnRtn = objDALRegistration.SelectRow(vintPK, 
                                                      ref rlsRegistration);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Loads all registration rows into the caller's table with no filter; IsSpecialistProduct
        /// relies on this overload.
        /// </summary>
        public bool GetRegistrationRows(ref IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationDataTable rdtRegistration)
        {
            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();

            try
            {
                blnRtn = objDALRegistration.SelectRows(ref rdtRegistration);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// List form of GetRegistrationRows, filled by the data layer's list overload of
        /// SelectRows.
        /// </summary>
        public bool GetRegistrationRows(ref List<IXVENOR.Lists.Table.Registration> rlsRegistration)
        {
            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();

            try
            {
                blnRtn = objDALRegistration.SelectRows(ref rlsRegistration);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Deletes the single row keyed by vintPK. Nothing is validated first, and the return value
        /// is whatever DeleteRow reports.
        /// </summary>
        public bool DeleteRegistrationRow(int vintPK)
        {
            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();

            try
            {
                blnRtn = objDALRegistration.DeleteRow(vintPK);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Removes every registration row through DeleteRows, with no filter or check at this
        /// layer.
        /// </summary>
        public bool DeleteRegistrationRows()
        {
            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();

            try
            {
                blnRtn = objDALRegistration.DeleteRows();
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Validates the row and inserts it through the data layer only if clsRegistrationValidate
        /// accepts it; the data layer then sets rintPKRowJustInserted to the new key. On rejection
        /// the insert is skipped and false is returned. In that case rintPKRowJustInserted keeps
        /// the value passed in, and rlsBLLMessage holds whatever the validator added.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationRow vdrRegistration,
                          ref int rintPKRowJustInserted,
                          ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool blnRtn = true;

            clsDALRegistration objDALRegistration         = new clsDALRegistration();
            clsRegistrationValidate objRegistrationValidate = new clsRegistrationValidate();

            try
            {
                // The message list is passed by ref so the validator reports into the caller's own
                // list.
                if (objRegistrationValidate.ValidateRegistration(vdrRegistration, 
                                                                ref rlsBLLMessage))
                {
                    blnRtn = objDALRegistration.InsertRow(vdrRegistration, 
                                                         ref rintPKRowJustInserted);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Object-model twin of the row-based InsertRow; it calls the validator and data-layer
        /// overloads that take a Registration object.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.Registration vobjRegistration,
                          ref int rintPKRowJustInserted,
                          ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();
            clsRegistrationValidate objRegistrationValidate = new clsRegistrationValidate();

            try
            {
                if (objRegistrationValidate.ValidateRegistration(vobjRegistration,
                                                                ref rlsBLLMessage))
                {
                    blnRtn = objDALRegistration.InsertRow(vobjRegistration,
                                                         ref rintPKRowJustInserted);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Transactional insert that follows the same validate-then-insert path, but hands the
        /// caller's connection and transaction to the data layer so the insert runs inside them.
        /// This method neither commits nor rolls back, so the caller decides the transaction's
        /// outcome, including after a false return from validation.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationRow vdrRegistration, 
                          ref int rintPKRowJustInserted,
                          ref List<clsBLLMessage> rlsBLLMessage,
                          ref System.Data.SqlClient.SqlConnection rcnn, 
                          ref System.Data.SqlClient.SqlTransaction rtrn)
        {

            bool blnRtn = true;

            clsDALRegistration objDALRegistration         = new clsDALRegistration();
            clsRegistrationValidate objRegistrationValidate = new clsRegistrationValidate();

            try
            {
                if (objRegistrationValidate.ValidateRegistration(vdrRegistration, 
                                                                ref rlsBLLMessage))
                {
                    // Connection and transaction are both passed by ref to match the data-layer
                    // signature.
                    blnRtn = objDALRegistration.InsertRow(vdrRegistration, 
                                                         ref rintPKRowJustInserted, 
                                                         ref rcnn, 
                                                         ref rtrn);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Transactional insert for a Registration object, with the same rules as the row version
        /// above.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.Registration vobjRegistration,
                          ref int rintPKRowJustInserted,
                          ref List<clsBLLMessage> rlsBLLMessage,
                          ref System.Data.SqlClient.SqlConnection rcnn,
                          ref System.Data.SqlClient.SqlTransaction rtrn)
        {

            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();
            clsRegistrationValidate objRegistrationValidate = new clsRegistrationValidate();

            try
            {
                if (objRegistrationValidate.ValidateRegistration(vobjRegistration,
                                                                ref rlsBLLMessage))
                {
                    blnRtn = objDALRegistration.InsertRow(vobjRegistration,
                                                         ref rintPKRowJustInserted,
                                                         ref rcnn,
                                                         ref rtrn);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Validates the record, then updates the existing row through
        /// clsDALRegistration.UpdateRow. A rejected record never reaches the database; false is
        /// returned with the validator's messages in rlsBLLMessage.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationRow vdrRegistration,
                          ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool blnRtn = true;

            clsDALRegistration objDALRegistration         = new clsDALRegistration();
            clsRegistrationValidate objRegistrationValidate = new clsRegistrationValidate();

            try
            {
                if (objRegistrationValidate.ValidateRegistration(vdrRegistration, 
                                                                ref rlsBLLMessage))
                {
                    blnRtn = objDALRegistration.UpdateRow(vdrRegistration);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }
          
            return blnRtn;
        }

        /// <summary>
        /// Object-model form of UpdateRow, using the validator and data-layer overloads for
        /// Registration objects.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.Registration vobjRegistration,
                          ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();
            clsRegistrationValidate objRegistrationValidate = new clsRegistrationValidate();

            try
            {
                if (objRegistrationValidate.ValidateRegistration(vobjRegistration,
                                                                ref rlsBLLMessage))
                {
                    blnRtn = objDALRegistration.UpdateRow(vobjRegistration);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Update inside the caller's connection and transaction. As with the transactional
        /// inserts, commit or rollback is left to the caller.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationRow vdrRegistration, 
                          ref List<clsBLLMessage> rlsBLLMessage,
                          ref System.Data.SqlClient.SqlConnection rcnn, 
                          ref System.Data.SqlClient.SqlTransaction rtrn)
        {

            bool blnRtn = true;

            clsDALRegistration objDALRegistration         = new clsDALRegistration();
            clsRegistrationValidate objRegistrationValidate = new clsRegistrationValidate();

            try
            {
                if (objRegistrationValidate.ValidateRegistration(vdrRegistration, 
                                                                ref rlsBLLMessage))
                {
                    blnRtn = objDALRegistration.UpdateRow(vdrRegistration, 
                                                         ref rcnn, 
                                                         ref rtrn);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Transactional update for a Registration object, mirroring the row-based version.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.Registration vobjRegistration,
                          ref List<clsBLLMessage> rlsBLLMessage,
                          ref System.Data.SqlClient.SqlConnection rcnn,
                          ref System.Data.SqlClient.SqlTransaction rtrn)
        {

            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();
            clsRegistrationValidate objRegistrationValidate = new clsRegistrationValidate();

            try
            {
                if (objRegistrationValidate.ValidateRegistration(vobjRegistration,
                                                                ref rlsBLLMessage))
                {
                    blnRtn = objDALRegistration.UpdateRow(vobjRegistration,
                                                         ref rcnn,
                                                         ref rtrn);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Insert-or-update entry point, decided only by lngPKRegistration. A key above zero means
        /// the row already exists, so it is updated; a key of zero or below means it is new, so it
        /// is inserted and rintPKRowJustInserted receives the new key. Both branches validate
        /// before writing.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationRow vdrRegistration, 
                          ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {          
            bool blnRtn = true;

            try
            {
                // Example: a row with lngPKRegistration 42 goes to UpdateRow and leaves
                // rintPKRowJustInserted unchanged, while a row with key 0 goes to InsertRow.
                if (vdrRegistration.lngPKRegistration > 0)
                {
                    blnRtn = UpdateRow(vdrRegistration, ref rlsBLLMessage);
                }
                else
                {
                    blnRtn = InsertRow(vdrRegistration, 
                                       ref rintPKRowJustInserted, 
                                       ref rlsBLLMessage);
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Same insert-or-update decision for a Registration object, keyed on its lngPKRegistration
        /// property.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.Registration vobjRegistration,
                          ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;

            try
            {
                if (vobjRegistration.lngPKRegistration > 0)
                {
                    blnRtn = UpdateRow(vobjRegistration, ref rlsBLLMessage);
                }
                else
                {
                    blnRtn = InsertRow(vobjRegistration,
                                       ref rintPKRowJustInserted,
                                       ref rlsBLLMessage);
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Transactional save that uses the same key test and passes the caller's connection and
        /// transaction to whichever transactional UpdateRow or InsertRow it chooses.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationRow vdrRegistration, 
                          ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, 
                          ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRtn = true;

            try
            {
                if (vdrRegistration.lngPKRegistration > 0)
                {
                    blnRtn = UpdateRow(vdrRegistration, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRtn = InsertRow(vdrRegistration, 
                                       ref rintPKRowJustInserted, 
                                       ref rlsBLLMessage, 
                                       ref rcnn, ref rtrn);
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Transactional save for a Registration object; the key test and pass-through match the
        /// row version.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.Registration vobjRegistration,
                          ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                          ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRtn = true;

            try
            {
                if (vobjRegistration.lngPKRegistration > 0)
                {
                    blnRtn = UpdateRow(vobjRegistration, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRtn = InsertRow(vobjRegistration,
                                       ref rintPKRowJustInserted,
                                       ref rlsBLLMessage,
                                       ref rcnn, ref rtrn);
                }
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Loads into the caller's table the rows whose previous-year foreign key equals vintFK.
        /// </summary>
        public bool GetRowsByFKRegistrationPreviousYear(int vintFK, 
                                                  ref IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationDataTable rdtRegistration)
        {
            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();

            try
            {
                blnRtn = objDALRegistration.SelectByFKRegistrationPreviousYear(vintFK, 
                                                                               ref rdtRegistration);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Deletes all rows whose previous-year foreign key equals vintFK, so several rows can be
        /// removed in one call.
        /// </summary>
        public bool DeleteRowsByFKRegistrationPreviousYear(int vintFK)
        {
            bool blnRtn = true;

            clsDALRegistration objDALRegistration = new clsDALRegistration();

            try
            {
                blnRtn = objDALRegistration.DeleteByFKRegistrationPreviousYear(vintFK);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Reports whether the stored registration's third PIN group is one of a fixed set of
        /// codes. It fetches the whole registration table and examines only the first row, so any
        /// further rows have no effect on the answer.
        /// </summary>
        public bool IsSpecialistProduct()
        {
            bool blnRtn = false;

            // A separate instance does the fetch; the method reads nothing from this instance.
            clsRegistration objGetRegistration
                = new clsRegistration();
            IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationDataTable rdtRegistration
                = new IXVENOR.Datasets.Standard.dstRegistration.tblRegistrationDataTable();

            try
            {
                // A true return is taken to mean the table was filled, and row 0 is then indexed
                // directly.
                if (objGetRegistration.GetRegistrationRows(ref rdtRegistration))
                {
                    // A switch on a string compares by exact ordinal equality, so a value with
                    // extra spaces or a different length falls through to the default.
                    switch (rdtRegistration[0].strRegistrationPINGroup3)
                    {
                        case "8901":
                            blnRtn = true;
                            break;
                        case "8903":
                            blnRtn = true;
                            break;
                        case "8910":
                            blnRtn = true;
                            break;
                        case "8912":
                            blnRtn = true;
                            break;
                        case "8900":
                            blnRtn = true;
                            break;
                        case "8906":
                            blnRtn = true;
                            break;
                        case "8959":
                            blnRtn = true;
                            break;
                        case "8902":
                            blnRtn = true;
                            break;
                        case "8904":
                            blnRtn = true;
                            break;
                        case "8909":
                            blnRtn = true;
                            break;
                        case "8925":
                            blnRtn = true;
                            break;
                        case "8927":
                            blnRtn = true;
                            break;
                        case "8905":
                            blnRtn = true;
                            break;
                        case "8907":
                            blnRtn = true;
                            break;
                        case "8950":
                            blnRtn = true;
                            break;
                        case "8952":
                            blnRtn = true;
                            break;
                        case "8966":
                            blnRtn = true;
                            break;
                        case "8999":
                            blnRtn = true;
                            break;
                        case "9901":
                            blnRtn = true;
                            break;
                        case "9903":
                            blnRtn = true;
                            break;
                        case "9910":
                            blnRtn = true;
                            break;
                        case "9912":
                            blnRtn = true;
                            break;
                        case "9900":
                            blnRtn = true;
                            break;
                        case "9906":
                            blnRtn = true;
                            break;
                        case "9959":
                            blnRtn = true;
                            break;
                        case "9902":
                            blnRtn = true;
                            break;
                        case "9904":
                            blnRtn = true;
                            break;
                        case "9909":
                            blnRtn = true;
                            break;
                        case "9925":
                            blnRtn = true;
                            break;
                        case "9927":
                            blnRtn = true;
                            break;
                        case "9905":
                            blnRtn = true;
                            break;
                        case "9907":
                            blnRtn = true;
                            break;
                        case "9950":
                            blnRtn = true;
                            break;
                        case "9952":
                            blnRtn = true;
                            break;
                        case "9966":
                            blnRtn = true;
                            break;
                        case "9999":
                            blnRtn = true;
                            break;
                        // Any value not listed, including an empty string, yields false.
                        default:
                            blnRtn = false;
                            break;
                    }
                }
                else
                {
                    // When the fetch returns false, an empty table is treated as no registration
                    // and answers false. A table that still holds rows counts as a failed read and
                    // is raised as an exception.
                    if (rdtRegistration.Rows.Count == 0)
                    {
                        blnRtn = false;
                    }
                    else
                    {
                        throw new Exception("Error retrieving registration details");
                    }
                }
            }
            catch (SqlException exc)
            {
                // Exceptions pass straight to the caller; unlike the other methods, blnRtn is not
                // reset first, but the value is never returned on this path either way.
                throw exc;
            }
            catch (Exception exc)
            {
                throw exc;
            }

            return blnRtn;
        }

    }
}
