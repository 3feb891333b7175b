using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Windows.Forms;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using IXVENOR;

namespace VALRAVAN
{
    /// <summary>
    /// Business layer over clsDALContact for contact rows. Every method returns the data layer's or
    /// the validator's result. Any exception is rethrown, so a false return never stands for a
    /// database error.
    /// </summary>
    public class clsContact
    {

        #region Get methods
        /// <summary>
        /// Fills rdtContact with the bureau contacts selected by the data layer and returns its
        /// found flag.
        /// </summary>
        public bool GetContactBureauRows(ref IXVENOR.Datasets.Standard.dstContact.tblContactDataTable rdtContact)
        {
            //object for returning true or false
            bool blnRowsFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                //call the function passing in the data table by ref and return the value
                blnRowsFound = objContact.SelectContactBureaus(ref rdtContact);
            }
            catch (SqlException exc)
            {
                // The flag is cleared, but the exception is rethrown, so this value never reaches
                // the caller. The same pattern appears in every catch block in this class.
                blnRowsFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowsFound;

        } //clsContact.GetContactBureauRows

        /// <summary>
        /// Narrows bureau contacts by company name, surname and forename. The strings are passed to
        /// the data layer unchanged, and how blank values match is decided there.
        /// </summary>
        public bool GetContactBureausByCompanyNameandEmployeeName(string strCompanyName, string strSurname, string strForename, ref IXVENOR.Datasets.Standard.dstContact.tblContactDataTable rdtContact)
        {
            //object for returning true or false
            bool blnRowsFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                blnRowsFound = objContact.SelectContactBureausByCompanyNameandEmployeeName(strCompanyName, strSurname, strForename, ref rdtContact);
            }
            catch (SqlException exc)
            {
                blnRowsFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowsFound;

        } //clsContact.GetContactBureausByCompanyNameandEmployeeName

        /// <summary>
        /// Looks up one contact by primary key and copies its surname and forename into the ref
        /// strings.
        /// </summary>
        public bool GetContactSurnameAndForename(int vintPK, ref string strSurname, ref string strForename)
        {

            //object for returning true or false
            bool blnRowFound = true;
            // A separate clsContact instance is used so the lookup goes through GetContactRow and
            // its DAL call.
            clsContact objContact = new clsContact();
            dstContact.tblContactDataTable dtContact = new dstContact.tblContactDataTable();

            try
            {
                // Index 0 is read only when GetContactRow reports a row. If no row is found, the
                // ref strings keep whatever the caller passed in.
                if (objContact.GetContactRow(vintPK, ref dtContact))
                {
                    strSurname = dtContact[0].strSurname;
                    strForename = dtContact[0].strForename;
                }//if
                else
                {
                    blnRowFound = false;
                }//else
            }
            catch (SqlException exc)
            {
                blnRowFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowFound;

        } //clsContact.GetContactSurnameAndForename

        /// <summary>
        /// Fills a new row with blank values before it is shown or saved, so no column the row
        /// depends on is left unset.
        /// </summary>
        public bool SetRowDefaults(ref dstContact.tblContactRow rdrContact)
        {
            bool blnDefaultsSet = true;
            try
            {
                // Zero is written to this key and to the other link keys below, in place of a real
                // linked record.
                rdrContact.lngFKLUTitle = 0;
                rdrContact.strSurname = "";
                rdrContact.strForename = "";
                rdrContact.strEmail = "";
                rdrContact.strEmailType = "";
                rdrContact.blnEmailPreferred = false;  
                rdrContact.strTelephoneNumber = "";
                rdrContact.blnTelephoneMobile = false;
                rdrContact.strTelephoneType = "";
                rdrContact.blnTelephonePreferred = false;
                rdrContact.strTelephoneExtension = "";
                rdrContact.strFaxNumber = "";
                rdrContact.blnFaxMobile = false;
                rdrContact.strFaxType = "";
                rdrContact.blnFaxPreferred = false;
                rdrContact.strFaxExtension = "";
                rdrContact.blnBureau = false;
                rdrContact.strCompanyName = "";
                rdrContact.strBacsNo = "";
                rdrContact.strAddress1 = "";
                rdrContact.strAddress2 = "";
                rdrContact.strAddress3 = "";
                rdrContact.strAddress4 = "";
                rdrContact.strPostcode = "";
                rdrContact.strCountry = "";
                rdrContact.strLogoLocation = "";
                rdrContact.strWebsite = "";
                rdrContact.strWorkTimes = "";
                rdrContact.strSignature = "";
                rdrContact.strFooter = "";
                // An empty array rather than null, so code reading the logo gets a zero-length
                // value.
                rdrContact.imgLogo = new byte[] { };
                rdrContact.strEmailSubject = "";
                rdrContact.strEmailMessage = "";
                rdrContact.strCompanyEmailSubject = "";
                rdrContact.strCompanyEmailMessage = "";
                rdrContact.strInvoicePrefix = "";
                rdrContact.strInvoiceSuffix = "";
                // The invoice number seed starts at zero for a new contact.
                rdrContact.lngInvoiceNumberSeed = 0;
                rdrContact.strCompaniesHouseNumber = "";
                rdrContact.strVATNo = "";
                rdrContact.strInvoicePaymentMessage = "";
                rdrContact.strInvoiceFooter = "";
                rdrContact.lngFKPriceList = 0;
                rdrContact.strInvoiceLogoLocation = "";
                rdrContact.imgInvoiceLogo = new byte[] { };
                rdrContact.lngFKContactPreviousYear = 0;
            } //try

            catch (SqlException exc)
            {
                blnDefaultsSet = false;
                throw exc;
            } //catch

            catch (Exception exc)
            {
                blnDefaultsSet = false;
                //rethrow exception
                throw exc;
            } //catch

            // This is always true unless an exception is thrown, because both catch blocks
            // rethrow.
            return blnDefaultsSet;
        }//clsContact.SetRowDefaults


        /// <summary>
        /// Purpose:    To select a single row based on its primary key
        /// </summary>
        /// <param name="vintPK">Primary key</param>
        /// <param name="rdtContact">Reference to a row object for data</param>
        /// <returns>Success or not</returns>
        public bool GetContactRow(int vintPK, ref dstContact.tblContactDataTable rdtContact)
        {
            //object for returning true or false
            bool blnRowFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                //call the function passing in the data table by ref and return the value
                blnRowFound = objContact.SelectRow(vintPK, ref rdtContact);
            }
            catch (SqlException exc)
            {
                blnRowFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowFound;

        } //clsContact.GetContactRow


        /// <summary>
        /// Purpose:    To select a single row based on its primary key
        /// </summary>
        /// <param name="vintPK">Primary key</param>
        /// <param name="rlsContact">Reference to a list object for data</param>
        /// <returns>Success or not</returns>
        public bool GetContactRow(int vintPK, ref List<Contact> rlsContact)
        {
            //object for returning true or false
            bool blnRowFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                //call the function passing in the list by ref and return the value
                blnRowFound = objContact.SelectRow(vintPK, ref rlsContact);
            }
            catch (SqlException exc)
            {
                blnRowFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowFound;

        } //clsContact.GetContactRow


        /// <summary>
        /// Gets all the rows on the table
        /// </summary>
        /// <param name="rdtContact">Reference to a row object for data</param>
        /// <returns>Success or not</returns>
        public bool GetContactRows(ref dstContact.tblContactDataTable rdtContact)
        {
            //object for returning true or false
            bool blnRowsFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                //call the function passing in the data table by ref and return the value
                blnRowsFound = objContact.SelectRows(ref rdtContact);
            }
            catch (SqlException exc)
            {
                blnRowsFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowsFound;

        } //clsContact.GetContactRows

        public bool GetContactRows(ref List<Contact> rlsContact)
        {
            //object for returning true or false
            bool blnRowsFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                //call the function passing in the list by ref and return the value
                blnRowsFound = objContact.SelectRows(ref rlsContact);
            }
            catch (SqlException exc)
            {
                blnRowsFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowsFound;

        } //clsContact.GetContactRows

        #endregion

        #region Delete methods

        /// <summary>
        /// Deletes a single contact by primary key. The result is whatever the data layer reports.
        /// </summary>
        public bool DeleteContactRow(int vintPK)
        {

            //object for returning true or false
            bool blnDeleted = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                //call the function passing in the primary key and return the value
                blnDeleted = objContact.DeleteRow(vintPK);
            }
            catch (SqlException exc)
            {
                blnDeleted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnDeleted = false;
                throw exc;
            } //catch

            //return value
            return blnDeleted;

        }//function


        /// <summary>
        /// Deletes every row in the contact table, not only one contact, so it takes no key.
        /// </summary>
        public bool DeleteContactRows()
        {

            //object for returning true or false
            bool blnDeleted = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                //call the function and return the value
                blnDeleted = objContact.DeleteRows();
            }
            catch (SqlException exc)
            {
                blnDeleted = false;
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnDeleted = false;
                throw exc;
            } //catch

            //return value
            return blnDeleted;

        } //clsContact.DeleteContactRows

        #endregion

        #region Insert methods

        /// <summary>
        /// Validates before inserting. If validation fails, nothing is written, false is returned,
        /// and the reasons are added to rlsBLLMessage.
        /// </summary>
        public bool InsertRow(dstContact.tblContactRow vdrContact, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //object for returning value
            bool blnInserted = true;

            //Dal Data Layer object
            clsDALContact objContact = new clsDALContact();

            //Validate Object
            clsContactValidate objContactValidate = new clsContactValidate();

            try
            {
                if (objContactValidate.ValidateContact(vdrContact, ref rlsBLLMessage))
                {
                    // The new primary key comes back through rintPKRowJustInserted only on this
                    // path. On a validation failure it keeps the caller's value.
                    blnInserted = objContact.InsertRow(vdrContact, ref rintPKRowJustInserted);
                }//if
                else
                {
                    blnInserted = false;
                }//else
            } //try
            catch (SqlException exc)
            {
                blnInserted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnInserted = false;
                throw exc;
            } //catch

            //return value
            return blnInserted;

        } //clsContact.InsertRow(dstContact.tblContactRow)

        /// <summary>
        /// Same as the row overload, but for a Contact object, validated by the matching
        /// ValidateContact overload.
        /// </summary>
        public bool InsertRow(Contact vobjContact, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //object for returning value
            bool blnInserted = true;

            //Dal Data Layer object
            clsDALContact objContact = new clsDALContact();

            //Validate Object
            clsContactValidate objContactValidate = new clsContactValidate();

            try
            {
                if (objContactValidate.ValidateContact(vobjContact, ref rlsBLLMessage))
                {
                    blnInserted = objContact.InsertRow(vobjContact, ref rintPKRowJustInserted);
                }//if
                else
                {
                    blnInserted = false;
                }//else
            } //try
            catch (SqlException exc)
            {
                blnInserted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnInserted = false;
                throw exc;
            } //catch

            //return value
            return blnInserted;

        } //clsContact.InsertRow(Contact)

        /// <summary>
        /// Transaction overload. The insert runs on the caller's connection and transaction, and
        /// this method neither commits nor rolls back. The caller ends the transaction whatever is
        /// returned.
        /// </summary>
        public bool InsertRow(dstContact.tblContactRow vdrContact, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //object for returning value
            bool blnInserted = true;

            //Dal Data Layer object
            clsDALContact objContact = new clsDALContact();

            //Validate Object
            clsContactValidate objContactValidate = new clsContactValidate();

            try
            {
                if (objContactValidate.ValidateContact(vdrContact, ref rlsBLLMessage))
                {
                    // Failing validation skips the call, so the caller's transaction is left as it
                    // was and no statement runs in it.
                    blnInserted = objContact.InsertRow(vdrContact, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }//if
                else
                {
                    blnInserted = false;
                }//else
            } //try
            catch (SqlException exc)
            {
                blnInserted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnInserted = false;
                throw exc;
            } //catch

            //return value
            return blnInserted;

        } //clsContact.InsertRow(dstContact.tblContactRow)

        /// <summary>
        /// Contact-object version of the transactional insert. The caller owns the connection and
        /// the transaction and decides whether to commit.
        /// </summary>
        public bool InsertRow(Contact vobjContact, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //object for returning value
            bool blnInserted = true;

            //Dal Data Layer object
            clsDALContact objContact = new clsDALContact();

            //Validate Object
            clsContactValidate objContactValidate = new clsContactValidate();

            try
            {
                if (objContactValidate.ValidateContact(vobjContact, ref rlsBLLMessage))
                {
                    blnInserted = objContact.InsertRow(vobjContact, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }//if
                else
                {
                    blnInserted = false;
                }//else
            } //try
            catch (SqlException exc)
            {
                blnInserted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnInserted = false;
                throw exc;
            } //catch

            //return value
            return blnInserted;

        } //clsContact.InsertRow(Contact)

        #endregion

        #region Update methods

        /// <summary>
        /// Validates, then updates the existing row that the record identifies. On failure only
        /// messages are added and false is returned.
        /// </summary>
        public bool UpdateRow(dstContact.tblContactRow vdrContact, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //object for returning value
            bool blnInserted = true;

            //Dal Data Layer object
            clsDALContact objContact = new clsDALContact();

            //Validate Object
            clsContactValidate objContactValidate = new clsContactValidate();

            try
            {
                if (objContactValidate.ValidateContact(vdrContact, ref rlsBLLMessage))
                {
                    // The local is named blnInserted but holds the update result here and in the
                    // other update overloads.
                    blnInserted = objContact.UpdateRow(vdrContact);
                }//if
                else
                {
                    blnInserted = false;
                }//else
            } //try
            catch (SqlException exc)
            {
                blnInserted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnInserted = false;
                throw exc;
            } //catch

            //return value
            return blnInserted;

        } //clsContact.UpdateRow(dstContact.tblContactRow)

        /// <summary>
        /// Contact-object version of the update, validated the same way before any database call.
        /// </summary>
        public bool UpdateRow(Contact vobjContact, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //object for returning value
            bool blnInserted = true;

            //Dal Data Layer object
            clsDALContact objContact = new clsDALContact();

            //Validate Object
            clsContactValidate objContactValidate = new clsContactValidate();

            try
            {
                if (objContactValidate.ValidateContact(vobjContact, ref rlsBLLMessage))
                {
                    blnInserted = objContact.UpdateRow(vobjContact);
                }//if
                else
                {
                    blnInserted = false;
                }//else
            } //try
            catch (SqlException exc)
            {
                blnInserted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnInserted = false;
                throw exc;
            } //catch

            //return value
            return blnInserted;

        } //clsContact.UpdateRow(Contact)

        /// <summary>
        /// Transactional update on the caller's connection and transaction. Commit or rollback is
        /// left to the caller.
        /// </summary>
        public bool UpdateRow(dstContact.tblContactRow vdrContact, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //object for returning value
            bool blnInserted = true;

            //Dal Data Layer object
            clsDALContact objContact = new clsDALContact();

            //Validate Object
            clsContactValidate objContactValidate = new clsContactValidate();

            try
            {
                if (objContactValidate.ValidateContact(vdrContact, ref rlsBLLMessage))
                {
                    blnInserted = objContact.UpdateRow(vdrContact, ref rcnn, ref rtrn);
                }//if
                else
                {
                    blnInserted = false;
                }//else
            } //try
            catch (SqlException exc)
            {
                blnInserted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnInserted = false;
                throw exc;
            } //catch

            //return value
            return blnInserted;

        } //clsContact.UpdateRow(dstContact.tblContactRow)

        /// <summary>
        /// Contact-object version of the transactional update. It uses the same validation gate and
        /// the same caller-owned transaction.
        /// </summary>
        public bool UpdateRow(Contact vobjContact, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //object for returning value
            bool blnInserted = true;

            //Dal Data Layer object
            clsDALContact objContact = new clsDALContact();

            //Validate Object
            clsContactValidate objContactValidate = new clsContactValidate();

            try
            {
                if (objContactValidate.ValidateContact(vobjContact, ref rlsBLLMessage))
                {
                    blnInserted = objContact.UpdateRow(vobjContact, ref rcnn, ref rtrn);
                }//if
                else
                {
                    blnInserted = false;
                }//else
            } //try
            catch (SqlException exc)
            {
                blnInserted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnInserted = false;
                throw exc;
            } //catch

            //return value
            return blnInserted;

        } //clsContact.UpdateRow(Contact)

        #endregion

        #region Save methods

        /// <summary>
        /// Chooses update or insert by primary key. A key above zero is treated as an existing row,
        /// while zero or a negative key is inserted as new.
        /// </summary>
        public bool SaveRow(dstContact.tblContactRow vdrContact, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //object for returning value
            bool blnSave = true;

            try
            {

                // A new row must keep a key of zero or below to be inserted. Giving it any
                // positive value sends it to UpdateRow instead.
                if (vdrContact.lngPKContact > 0)
                {
                    blnSave = UpdateRow(vdrContact, ref rlsBLLMessage);
                } //if
                else
                {
                    // Only this branch sets rintPKRowJustInserted. After an update the caller
                    // already has the key in the record.
                    blnSave = InsertRow(vdrContact, ref rintPKRowJustInserted, ref rlsBLLMessage);
                } //else

            } //try
            catch (SqlException exc)
            {
                blnSave = false;
                throw exc;
            } //catch
            catch (Exception exc)
            {
                blnSave = false;
                throw exc;
            } //catch

            return blnSave;

        } //clsContact.SaveRow(dstContact.tblContactRow)

        /// <summary>
        /// Same dispatch for a Contact object: a key above zero updates, anything else inserts.
        /// </summary>
        public bool SaveRow(Contact vobjContact, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //object for returning value
            bool blnSave = true;

            try
            {

                if (vobjContact.lngPKContact > 0)
                {
                    blnSave = UpdateRow(vobjContact, ref rlsBLLMessage);
                } //if
                else
                {
                    blnSave = InsertRow(vobjContact, ref rintPKRowJustInserted, ref rlsBLLMessage);
                } //else

            } //try
            catch (SqlException exc)
            {
                blnSave = false;
                throw exc;
            } //catch
            catch (Exception exc)
            {
                blnSave = false;
                throw exc;
            } //catch

            return blnSave;

        } //clsContact.SaveRow(Contact)

        /// <summary>
        /// Transactional save. Both branches pass the caller's connection and transaction, so the
        /// insert or update is part of the caller's unit of work.
        /// </summary>
        public bool SaveRow(dstContact.tblContactRow vdrContact, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //object for returning value
            bool blnSave = true;

            try
            {

                if (vdrContact.lngPKContact > 0)
                {
                    blnSave = UpdateRow(vdrContact, ref rlsBLLMessage, ref rcnn, ref rtrn);
                } //if
                else
                {
                    blnSave = InsertRow(vdrContact, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                } //else

            } //try
            catch (SqlException exc)
            {
                blnSave = false;
                throw exc;
            } //catch
            catch (Exception exc)
            {
                blnSave = false;
                throw exc;
            } //catch

            return blnSave;

        } //clsContact.SaveRow(dstContact.tblContactRow)

        /// <summary>
        /// Contact-object version of the transactional save, with the same key rule and the same
        /// caller-owned transaction.
        /// </summary>
        public bool SaveRow(Contact vobjContact, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //object for returning value
            bool blnSave = true;

            try
            {

                if (vobjContact.lngPKContact > 0)
                {
                    blnSave = UpdateRow(vobjContact, ref rlsBLLMessage, ref rcnn, ref rtrn);
                } //if
                else
                {
                    blnSave = InsertRow(vobjContact, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                } //else

            } //try
            catch (SqlException exc)
            {
                blnSave = false;
                throw exc;
            } //catch
            catch (Exception exc)
            {
                blnSave = false;
                throw exc;
            } //catch

            return blnSave;

        } //clsContact.SaveRow(Contact)

        #endregion

        #region Methods by FK

        #region SelectByFK

        /// <summary>
        /// Selects the contacts whose title lookup key equals vintFK, into the given table.
        /// </summary>
        public bool GetRowsByFKLUTitle(int vintFK, ref dstContact.tblContactDataTable rdtContact)
        {

            //object for returning true or false
            bool blnRowsFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                blnRowsFound = objContact.SelectByFKLUTitle(vintFK, ref rdtContact);
            }
            catch (SqlException exc)
            {
                blnRowsFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowsFound;

        } //clsContact.GetRowsByFKLUTitle

        /// <summary>
        /// Selects the contacts linked to the price list key vintFK.
        /// </summary>
        public bool GetRowsByFKPriceList(int vintFK, ref dstContact.tblContactDataTable rdtContact)
        {

            //object for returning true or false
            bool blnRowsFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                blnRowsFound = objContact.SelectByFKPriceList(vintFK, ref rdtContact);
            }
            catch (SqlException exc)
            {
                blnRowsFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowsFound;

        } //clsContact.GetRowsByFKPriceList

        /// <summary>
        /// Selects the contacts whose previous-year contact key equals vintFK.
        /// </summary>
        public bool GetRowsByFKContactPreviousYear(int vintFK, ref dstContact.tblContactDataTable rdtContact)
        {

            //object for returning true or false
            bool blnRowsFound = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                blnRowsFound = objContact.SelectByFKContactPreviousYear(vintFK, ref rdtContact);
            }
            catch (SqlException exc)
            {
                blnRowsFound = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsFound = false;
                throw exc;
            } //catch

            //return value
            return blnRowsFound;

        } //clsContact.GetRowsByFKContactPreviousYear

        #endregion

        #region DeleteByFK

        /// <summary>
        /// Deletes every contact with this title key, not just one row. The result comes from the
        /// data layer.
        /// </summary>
        public bool DeleteRowsByFKLUTitle(int vintFK)
        {

            //object for returning true or false
            bool blnRowsDeleted = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                blnRowsDeleted = objContact.DeleteByFKLUTitle(vintFK);
            }
            catch (SqlException exc)
            {
                blnRowsDeleted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsDeleted = false;
                throw exc;
            } //catch

            //return value
            return blnRowsDeleted;

        } //clsContact.DeleteRowsByFKLUTitle

        /// <summary>
        /// Deletes every contact linked to this price list key.
        /// </summary>
        public bool DeleteRowsByFKPriceList(int vintFK)
        {

            //object for returning true or false
            bool blnRowsDeleted = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                blnRowsDeleted = objContact.DeleteByFKPriceList(vintFK);
            }
            catch (SqlException exc)
            {
                blnRowsDeleted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsDeleted = false;
                throw exc;
            } //catch

            //return value
            return blnRowsDeleted;

        } //clsContact.DeleteRowsByFKPriceList

        /// <summary>
        /// Deletes every contact whose previous-year contact key equals vintFK.
        /// </summary>
        public bool DeleteRowsByFKContactPreviousYear(int vintFK)
        {

            //object for returning true or false
            bool blnRowsDeleted = true;

            //instantiate the data access layer object
            clsDALContact objContact = new clsDALContact();

            try
            {
                blnRowsDeleted = objContact.DeleteByFKContactPreviousYear(vintFK);
            }
            catch (SqlException exc)
            {
                blnRowsDeleted = false;
                //rethrow exception
                throw exc;
            } //catch

            //catch all other exceptions
            catch (Exception exc)
            {
                blnRowsDeleted = false;
                throw exc;
            } //catch

            //return value
            return blnRowsDeleted;

        } //clsContact.DeleteRowsByFKContactPreviousYear

        #endregion
        #endregion

    } //class
} //namespace
