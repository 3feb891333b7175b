/*
 * Business-layer access to email message records: each method forwards its arguments to a
 * clsDALEmailMessage it creates itself and returns that call's boolean result. Most operations
 * come in pairs, one for typed dataset rows or tables (dstEmailMessage) and one for EmailMessage
 * objects or lists. The write operations also have overloads that take the caller's SqlConnection
 * and SqlTransaction by ref, so they can run inside an outer transaction. Inserts and updates run
 * clsEmailMessageValidate first and skip the database when validation fails, and SaveRow chooses
 * between update and insert from the primary key. The class has no fields, so its methods can be
 * called in any order and on any instance.
 */
using System;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;
using System.Collections.Generic;
using IXVENOR.Lists.Table;
using GalneRen.Payroll;

namespace VALRAVAN
{
    /// <summary>
    /// Every catch block here rethrows, so a false return means the data layer or the validator
    /// reported failure, never a caught exception; callers must handle thrown SqlException and
    /// other exceptions themselves.
    /// </summary>
    public class clsEmailMessage
    {
        /// <summary>
        /// Gives a new row non-null values for the subject, message and name columns (empty
        /// strings) and for the previous-year foreign key (0), before the row is validated or
        /// inserted. Other columns, including lngPKEmailMessage, are not set. It returns true
        /// unless one of the assignments throws, and in that case the exception is rethrown.
        /// </summary>
        public bool SetRowDefaults(ref dstEmailMessage.tblEmailMessageRow rdrEmailMessage)
        {
            bool blnFunctionReturn = true;

            try
            {
                rdrEmailMessage.strSubject = "";
                rdrEmailMessage.strMessage = "";
                rdrEmailMessage.strName = "";
                rdrEmailMessage.lngFKEmailMessagePreviousYear = 0;
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Loads the row with primary key vintPK into the caller's table through SelectRow and
        /// returns the data layer's result unchanged. How an unknown key is reported depends on
        /// SelectRow.
        /// </summary>
        public bool GetEmailMessageRow(int vintPK, ref dstEmailMessage.tblEmailMessageDataTable rdtEmailMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();

            try
            {
                blnFunctionReturn = objclsDALEmailMessage.SelectRow(vintPK, ref rdtEmailMessage);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// List form of the single-row load: SelectRow fills rlsEmailMessage with EmailMessage
        /// objects instead of dataset rows, and its result is passed back as is.
        /// </summary>
        public bool GetEmailMessageRow(int vintPK, ref List<EmailMessage> rlsEmailMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();

            try
            {
                blnFunctionReturn = objclsDALEmailMessage.SelectRow(vintPK, ref rlsEmailMessage);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Fills the caller's table with every email message row through SelectRows; no filter or
        /// key is passed.
        /// </summary>
        public bool GetEmailMessageRows(ref dstEmailMessage.tblEmailMessageDataTable rdtEmailMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            
            try
            {
                blnFunctionReturn = objclsDALEmailMessage.SelectRows(ref rdtEmailMessage);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// List form of the full load, filling rlsEmailMessage through the data layer's SelectRows
        /// overload.
        /// </summary>
        public bool GetEmailMessageRows(ref List<EmailMessage> rlsEmailMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            
            try
            {
                blnFunctionReturn = objclsDALEmailMessage.SelectRows(ref rlsEmailMessage);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Deletes the row with primary key vintPK through DeleteRow; no validation or dependency
        /// check is done at this layer.
        /// </summary>
        public bool DeleteEmailMessageRow(int vintPK)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();

            try
            {
                blnFunctionReturn = objclsDALEmailMessage.DeleteRow(vintPK);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Calls DeleteRows with no arguments, so nothing here limits which rows it removes; the
        /// result is the data layer's boolean.
        /// </summary>
        public bool DeleteEmailMessageRows()
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            
            try
            {
                blnFunctionReturn = objclsDALEmailMessage.DeleteRows();
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Validates the row, then inserts it. The validator receives rlsBLLMessage and can report
        /// its findings through it. When validation fails the method returns false without touching
        /// the database, and rintPKRowJustInserted keeps the value the caller passed in. When it
        /// passes, the data layer's InsertRow result is returned and that call receives
        /// rintPKRowJustInserted to hand back the new key.
        /// </summary>
        public bool InsertRow(dstEmailMessage.tblEmailMessageRow vdrEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            clsEmailMessageValidate objclsEmailMessageValidate = new clsEmailMessageValidate();

            try
            {
                // Validation has to come first: the insert is only reached when
                // ValidateEmailMessage returns true.
                if(objclsEmailMessageValidate.ValidateEmailMessage(vdrEmailMessage, ref rlsBLLMessage))
                {
                     blnFunctionReturn = objclsDALEmailMessage.InsertRow(vdrEmailMessage, ref rintPKRowJustInserted);
                }
                else
                {
                    blnFunctionReturn = false;
                }

            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Same validate-then-insert flow as the row overload, using the validator and data-layer
        /// overloads that take an EmailMessage object.
        /// </summary>
        public bool InsertRow(EmailMessage vobjEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            clsEmailMessageValidate objclsEmailMessageValidate = new clsEmailMessageValidate();

            try
            {
                if(objclsEmailMessageValidate.ValidateEmailMessage(vobjEmailMessage, ref rlsBLLMessage))
                {
                     blnFunctionReturn = objclsDALEmailMessage.InsertRow(vobjEmailMessage, ref rintPKRowJustInserted);
                }
                else
                {
                    blnFunctionReturn = false;
                }

            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Transactional insert: rcnn and rtrn go unchanged to the data layer's InsertRow, so the
        /// insert runs on the caller's connection and transaction. This method neither opens,
        /// commits nor rolls back anything, so the caller decides the outcome, including after a
        /// false return from validation.
        /// </summary>
        public bool InsertRow(dstEmailMessage.tblEmailMessageRow vdrEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            clsEmailMessageValidate objclsEmailMessageValidate = new clsEmailMessageValidate();

            try
            {

                if(objclsEmailMessageValidate.ValidateEmailMessage(vdrEmailMessage, ref rlsBLLMessage))
                {
                     blnFunctionReturn = objclsDALEmailMessage.InsertRow(vdrEmailMessage, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnFunctionReturn = false;
                }

            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }
        /// <summary>
        /// Object form of the transactional insert; validation runs before the connection or
        /// transaction is used, and failed validation returns false with no database call.
        /// </summary>
        public bool InsertRow(EmailMessage vobjEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            clsEmailMessageValidate objclsEmailMessageValidate = new clsEmailMessageValidate();

            try
            {

                if(objclsEmailMessageValidate.ValidateEmailMessage(vobjEmailMessage, ref rlsBLLMessage))
                {
                     blnFunctionReturn = objclsDALEmailMessage.InsertRow(vobjEmailMessage, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnFunctionReturn = false;
                }

            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Validates the row, then updates it through UpdateRow. No key is returned, because the
        /// row already carries its primary key. A validation failure returns false and leaves the
        /// stored record unchanged.
        /// </summary>
        public bool UpdateRow(dstEmailMessage.tblEmailMessageRow vdrEmailMessage, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            clsEmailMessageValidate objclsEmailMessageValidate = new clsEmailMessageValidate();

            try
            {
                if(objclsEmailMessageValidate.ValidateEmailMessage(vdrEmailMessage, ref rlsBLLMessage))
                {
                     blnFunctionReturn = objclsDALEmailMessage.UpdateRow(vdrEmailMessage);
                }
                else
                {
                    blnFunctionReturn = false;
                }

            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Object form of the validated update, passing vobjEmailMessage to both the validator and
        /// the data layer.
        /// </summary>
        public bool UpdateRow(EmailMessage vobjEmailMessage, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            clsEmailMessageValidate objclsEmailMessageValidate = new clsEmailMessageValidate();

            try
            {
                if(objclsEmailMessageValidate.ValidateEmailMessage(vobjEmailMessage, ref rlsBLLMessage))
                {
                     blnFunctionReturn = objclsDALEmailMessage.UpdateRow(vobjEmailMessage);
                }
                else
                {
                    blnFunctionReturn = false;
                }

            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Transactional update: after validation succeeds, the caller's connection and transaction
        /// are passed to the data layer so the change commits or rolls back with the rest of the
        /// caller's work.
        /// </summary>
        public bool UpdateRow(dstEmailMessage.tblEmailMessageRow vdrEmailMessage, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            clsEmailMessageValidate objclsEmailMessageValidate = new clsEmailMessageValidate();

            try
            {
                if(objclsEmailMessageValidate.ValidateEmailMessage(vdrEmailMessage, ref rlsBLLMessage))
                {
                     blnFunctionReturn = objclsDALEmailMessage.UpdateRow(vdrEmailMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnFunctionReturn = false;
                }

            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }
        /// <summary>
        /// Object form of the transactional update; like the other write overloads, it creates a
        /// fresh validator and data-access object on each call.
        /// </summary>
        public bool UpdateRow(EmailMessage vobjEmailMessage, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();
            clsEmailMessageValidate objclsEmailMessageValidate = new clsEmailMessageValidate();

            try
            {
                if(objclsEmailMessageValidate.ValidateEmailMessage(vobjEmailMessage, ref rlsBLLMessage))
                {
                     blnFunctionReturn = objclsDALEmailMessage.UpdateRow(vobjEmailMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnFunctionReturn = false;
                }

            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }


        /// <summary>
        /// Chooses the operation from the primary key. For example, lngPKEmailMessage 17 goes to
        /// UpdateRow and leaves rintPKRowJustInserted alone, while 0 or any negative value goes to
        /// InsertRow, which can set rintPKRowJustInserted to the new key. Both paths validate, so
        /// rlsBLLMessage can receive messages either way.
        /// </summary>
        public bool SaveRow(dstEmailMessage.tblEmailMessageRow vdrEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
         {
            bool blnFunctionReturn = true;


            try
            {
                // Only a key greater than zero counts as an existing record; a row whose key was
                // never assigned falls through to the insert branch.
                if(vdrEmailMessage.lngPKEmailMessage > 0)
                    blnFunctionReturn = UpdateRow(vdrEmailMessage, ref rlsBLLMessage);
                else
                    blnFunctionReturn = InsertRow(vdrEmailMessage, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Object form of the save: the same key test on vobjEmailMessage.lngPKEmailMessage picks
        /// between the object UpdateRow and InsertRow overloads.
        /// </summary>
        public bool SaveRow(EmailMessage vobjEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
         {
            bool blnFunctionReturn = true;


            try
            {
                if(vobjEmailMessage.lngPKEmailMessage > 0)
                    blnFunctionReturn = UpdateRow(vobjEmailMessage, ref rlsBLLMessage);
                else
                    blnFunctionReturn = InsertRow(vobjEmailMessage, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }
        /// <summary>
        /// Transactional save: the connection and transaction are forwarded to whichever of the
        /// transactional update or insert overloads the key test selects, so both branches join the
        /// caller's transaction.
        /// </summary>
        public bool SaveRow(dstEmailMessage.tblEmailMessageRow vdrEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
         {
            bool blnFunctionReturn = true;


            try
            {
                if(vdrEmailMessage.lngPKEmailMessage > 0)
                    blnFunctionReturn = UpdateRow(vdrEmailMessage, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    blnFunctionReturn = InsertRow(vdrEmailMessage, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }
        /// <summary>
        /// Object form of the transactional save; the key test and forwarding of rcnn and rtrn
        /// match the row version.
        /// </summary>
        public bool SaveRow(EmailMessage vobjEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
         {
            bool blnFunctionReturn = true;


            try
            {
                if(vobjEmailMessage.lngPKEmailMessage > 0)
                    blnFunctionReturn = UpdateRow(vobjEmailMessage, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    blnFunctionReturn = InsertRow(vobjEmailMessage, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Fills the caller's table with the rows whose previous-year foreign key equals vintFK,
        /// through SelectByFKEmailMessagePreviousYear.
        /// </summary>
        public bool GetRowsByFKEmailMessagePreviousYear(int vintFK, ref dstEmailMessage.tblEmailMessageDataTable rdtEmailMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();

            try
            {
                blnFunctionReturn = objclsDALEmailMessage.SelectByFKEmailMessagePreviousYear(vintFK, ref rdtEmailMessage);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Deletes the rows that refer to vintFK through their previous-year foreign key; no
        /// validation is done at this layer.
        /// </summary>
        public bool DeleteRowsByFKEmailMessagePreviousYear(int vintFK)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();

            try
            {
                blnFunctionReturn = objclsDALEmailMessage.DeleteByFKEmailMessagePreviousYear(vintFK);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Runs the data layer's configuration check into a local table that the caller never sees,
        /// and reduces the outcome to one flag. It returns true only when the check succeeds and
        /// returns at least one row. For example, success with 0 rows gives false and success with
        /// 3 rows gives true.
        /// </summary>
        public bool IsEmailMessageConfigured()
        {
            //Returns whether any email message has been configured.

            bool blnFunctionReturn = true;

            dstEmailMessage.tblEmailMessageDataTable dtblEmailMessage = new dstEmailMessage.tblEmailMessageDataTable();
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();

            try
            {
                // A false result from the check also gives false, so an error the data layer
                // reports without throwing counts as not configured.
                if (objclsDALEmailMessage.SelectEmailMessageConfiguredCheck(ref dtblEmailMessage))
                {
                    // Zero rows means nothing is configured; the count only matters as zero or
                    // non-zero.
                    if (dtblEmailMessage.Count <= 0)
                    {
                        blnFunctionReturn = false;
                    }
                }
                else
                {
                    blnFunctionReturn = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return blnFunctionReturn;
        }

        /// <summary>
        /// Takes typed recipient and feature enums, casts them to int and hands them to the int
        /// overload together with the company key. On success it copies the subject and message of
        /// the first returned row into the caller's strings. On failure it returns false, and
        /// strSubject and strMessage keep the values the caller passed in.
        /// </summary>
        public bool GetEmailMessageByFeatureAndRecipient(GalneRen.Payroll.Enums.Recipient lngenmRecipient,
        GalneRen.Payroll.Enums.EmailFunction lngenmFeature,int lngFKCompany, ref string strSubject, ref string strMessage)
        {
           bool blnFunctionReturn = true;
            dstxEmailMessageByFeatureAndRecipient.spxSelectEmailMessageByFeatureAndRecipientDataTable dtblEmailMessage
                = new dstxEmailMessageByFeatureAndRecipient.spxSelectEmailMessageByFeatureAndRecipientDataTable();
            dstxEmailMessageByFeatureAndRecipient.spxSelectEmailMessageByFeatureAndRecipientRow drwEmailMessage;
            // The lookup goes through a new instance; because the class has no fields, this
            // behaves the same as calling the overload on the current object.
            clsEmailMessage objbllEmailMessage = new clsEmailMessage();

            try
            {
                if (objbllEmailMessage.GetEmailMessageByFeatureAndRecipient((int)lngenmRecipient,
                    (int)lngenmFeature,lngFKCompany, ref dtblEmailMessage))
                {
                    // Only the first row is read, so the method relies on the lookup returning at
                    // least one row whenever it reports success. Any further rows are ignored.
                    drwEmailMessage = (dstxEmailMessageByFeatureAndRecipient.spxSelectEmailMessageByFeatureAndRecipientRow)dtblEmailMessage.Rows[0];
                    strSubject = drwEmailMessage.strSubject;
                    strMessage = drwEmailMessage.strMessage;
                }
                else
                {
                    blnFunctionReturn = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return blnFunctionReturn;
        }
        /// <summary>
        /// Passes the recipient, feature and company values to
        /// SelectEmailMessageByFeatureAndRecipient, which fills the caller's table, and returns its
        /// result unchanged. The enum overload above casts its enums to these int parameters before
        /// calling this one.
        /// </summary>
        public bool GetEmailMessageByFeatureAndRecipient(int lngenmRecipient,
        int lngenmFeature, int lngFKCompany, ref dstxEmailMessageByFeatureAndRecipient.spxSelectEmailMessageByFeatureAndRecipientDataTable rdtEmailMessage)
        {
            bool blnFunctionReturn = true;
            clsDALEmailMessage objclsDALEmailMessage = new clsDALEmailMessage();

            try
            {
                blnFunctionReturn = objclsDALEmailMessage.SelectEmailMessageByFeatureAndRecipient(lngenmRecipient, lngenmFeature, lngFKCompany,
                    ref rdtEmailMessage);
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Loads the record with primary key vintPK through GetEmailMessageRow on a fresh instance
        /// and copies only its message body into strMessage. The subject and other columns are read
        /// but not returned.
        /// </summary>
        public bool GetMessageForEmailMessage(int vintPK, ref string strMessage)
        {
            bool blnFunctionReturn = true;
            clsEmailMessage objBllEmailMessage = new clsEmailMessage();
            dstEmailMessage.tblEmailMessageDataTable dtblEmailMessage = new dstEmailMessage.tblEmailMessageDataTable();

            try
            {
                // A local table is used so the lookup leaves no data in any table the caller owns;
                // only strMessage is handed back.
                if (objBllEmailMessage.GetEmailMessageRow(vintPK, ref dtblEmailMessage))
                {
                    // Assumes the table holds at least one row whenever the select reports
                    // success. If the select returns false, strMessage keeps whatever value the
                    // caller passed in, and this method returns false.
                    strMessage = dtblEmailMessage[0].strMessage;
                }
                else
                {
                    blnFunctionReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnFunctionReturn = false;
                throw ex;
            }

            // The return value is false when the select reports failure, so a missing template is
            // not reported as success.
            return blnFunctionReturn;
        }


    }
}
