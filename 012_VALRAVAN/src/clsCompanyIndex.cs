/*
 * Forwards company index requests from callers to the IXVENOR.clsDALCompanyIndex data layer, and
 * runs clsCompanyIndexValidate on a record before any insert or update reaches that layer. Most
 * operations come in pairs: one works on a typed dataset row or DataTable, the other on an
 * IXVENOR.Lists.Table.CompanyIndex object or list. Insert, update and save also have a variant
 * that takes an open SqlConnection and SqlTransaction from the caller. The SaveRow methods sit
 * above the others and pick InsertRow or UpdateRow from the record's primary key. Each method
 * returns a bool, and every caught exception is thrown again, so a false result only comes from
 * failed validation or from a false result returned by the data layer.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace VALRAVAN
{
    /// <summary>
    /// Has no fields, so one instance can be shared freely; each method builds its own data layer
    /// and validator objects for that call only.
    /// </summary>
    public class clsCompanyIndex
    {
        /// <summary>
        /// Sets the three foreign-key and index columns of the caller's row to 0 in place, and
        /// leaves the primary key untouched. Because both catch blocks rethrow, the method returns
        /// true whenever it returns at all.
        /// </summary>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow rdrCompanyIndex) {
            bool blnFaultFree = true;
            try
            {

                // These zeros are placeholders that the caller should overwrite before saving;
                // whether validation accepts a zero is decided in clsCompanyIndexValidate.
                rdrCompanyIndex.lngFKCompany = 0;
                rdrCompanyIndex.lngCompanyIndex = 0;
                rdrCompanyIndex.lngFKCompanyIndexPreviousYear = 0;


            }
            catch (SqlException exc)
            {
                // Setting the flag has no visible effect, because the throw that follows leaves
                // the method before the return; callers get the exception, not a false result. The
                // same pattern repeats in every method below.
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration./// 
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration./// 
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Loads one record by primary key into the caller's typed DataTable; filling the table is
        /// left to SelectRow, and its bool result is passed back unchanged.
        /// </summary>
        public bool GetCompanyIndexRow(int vintPK, ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexDataTable rdtCompanyIndex) {
            bool blnFaultFree = true;
            // A new data layer object for every call, so nothing is kept between calls.
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try {
                blnFaultFree = objDALCompanyIndex.SelectRow(vintPK, ref rdtCompanyIndex);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Same lookup as the DataTable overload, but the DAL fills a list of CompanyIndex objects
        /// instead of a typed table.
        /// </summary>
        public bool GetCompanyIndexRow(int vintPK, ref List<IXVENOR.Lists.Table.CompanyIndex> rlsCompanyIndex)
        {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try
            {
                blnFaultFree = objDALCompanyIndex.SelectRow(vintPK, ref rlsCompanyIndex);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }

        /// <summary>
        /// Takes no filter, so SelectRows alone decides which rows are loaded into the caller's
        /// table.
        /// </summary>
        public bool GetCompanyIndexRows(ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexDataTable rdtCompanyIndex) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try {
                blnFaultFree = objDALCompanyIndex.SelectRows(ref rdtCompanyIndex);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// List version of GetCompanyIndexRows; the result depends entirely on the DAL's SelectRows
        /// overload for lists.
        /// </summary>
        public bool GetCompanyIndexRows(ref List<IXVENOR.Lists.Table.CompanyIndex> rlsCompanyIndex)
        {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try
            {
                blnFaultFree = objDALCompanyIndex.SelectRows(ref rlsCompanyIndex);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }

        /// <summary>
        /// Deletes by primary key and returns the DAL's result. No validation runs first, and no
        /// messages are collected.
        /// </summary>
        public bool DeleteCompanyIndexRow(int vintPK) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try {

                blnFaultFree = objDALCompanyIndex.DeleteRow(vintPK);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Takes no key or filter, so the scope of the delete rests entirely with DeleteRows in the
        /// data layer.
        /// </summary>
        public bool DeleteCompanyIndexRows()
        {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try
            {

                blnFaultFree = objDALCompanyIndex.DeleteRows();

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }

        /// <summary>
        /// Validates the row first and calls the DAL insert only if validation passes. When
        /// validation fails the method returns false, leaves rintPKRowJustInserted as the caller
        /// passed it, and the reasons are in rlsBLLMessage.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();

            // A new validator for each call; it adds its findings to the caller's message list
            // through the ref parameter.
            clsCompanyIndexValidate objCompanyIndexValidate = new clsCompanyIndexValidate();
            try {

                // Validation must come first: if this check were skipped, a record that breaks the
                // business rules would go straight to the database.
                if (objCompanyIndexValidate.ValidateCompanyIndex(vdrCompanyIndex, ref rlsBLLMessage)) {

                    // On success the DAL writes the new primary key into rintPKRowJustInserted.
                    blnFaultFree = objDALCompanyIndex.InsertRow(vdrCompanyIndex, ref rintPKRowJustInserted);

                }
                else {
                    // A false result here means the record was rejected, not that the database
                    // failed; database failures arrive as exceptions instead.
                    blnFaultFree = false;
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Same validate-then-insert flow for a CompanyIndex list object; both the validator and
        /// the DAL have matching overloads for this type.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();

            clsCompanyIndexValidate objCompanyIndexValidate = new clsCompanyIndexValidate();
            try
            {

                if (objCompanyIndexValidate.ValidateCompanyIndex(vobjCompanyIndex, ref rlsBLLMessage))
                {

                    blnFaultFree = objDALCompanyIndex.InsertRow(vobjCompanyIndex, ref rintPKRowJustInserted);

                }
                else
                {
                    blnFaultFree = false;
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Runs the insert on the caller's connection and transaction. This method does not open,
        /// commit or roll back anything, so the caller owns the transaction and decides what
        /// happens after a false result or an exception.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
    
            clsCompanyIndexValidate objCompanyIndexValidate = new clsCompanyIndexValidate();
            try {

                if (objCompanyIndexValidate.ValidateCompanyIndex(vdrCompanyIndex, ref rlsBLLMessage)) {

                    // Both rcnn and rtrn are passed down, so the insert happens inside the
                    // caller's transaction along with any other work done there.
                    blnFaultFree = objDALCompanyIndex.InsertRow(vdrCompanyIndex, ref rintPKRowJustInserted, ref rcnn, ref rtrn);

                }
                else {
                    blnFaultFree = false;
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Transactional insert for a CompanyIndex object; it behaves like the row version above.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();

            clsCompanyIndexValidate objCompanyIndexValidate = new clsCompanyIndexValidate();
            try
            {

                if (objCompanyIndexValidate.ValidateCompanyIndex(vobjCompanyIndex, ref rlsBLLMessage))
                {

                    blnFaultFree = objDALCompanyIndex.InsertRow(vobjCompanyIndex, ref rintPKRowJustInserted, ref rcnn, ref rtrn);

                }
                else
                {
                    blnFaultFree = false;
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }

        /// <summary>
        /// Validates the row and then updates it through the DAL on the DAL's own connection.
        /// Unlike an insert, no key comes back; the row's existing primary key identifies the
        /// record to change.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref List<clsBLLMessage> rlsBLLMessage) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            clsCompanyIndexValidate objCompanyIndexValidate = new clsCompanyIndexValidate();
            try {

                // If validation fails, UpdateRow on the data layer is never called and the
                // messages explain why.
                if (objCompanyIndexValidate.ValidateCompanyIndex(vdrCompanyIndex, ref rlsBLLMessage)) {

                    blnFaultFree = objDALCompanyIndex.UpdateRow(vdrCompanyIndex);

                }
                else {
                    blnFaultFree = false;
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Update for a CompanyIndex object; same validation gate and same meaning of a false
        /// result as the row version.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            clsCompanyIndexValidate objCompanyIndexValidate = new clsCompanyIndexValidate();
            try
            {

                if (objCompanyIndexValidate.ValidateCompanyIndex(vobjCompanyIndex, ref rlsBLLMessage))
                {

                    blnFaultFree = objDALCompanyIndex.UpdateRow(vobjCompanyIndex);

                }
                else
                {
                    blnFaultFree = false;
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }

        /// <summary>
        /// Transactional update. The caller's connection and transaction reach the DAL, and
        /// completing the transaction is still the caller's job.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            
            clsCompanyIndexValidate objCompanyIndexValidate = new clsCompanyIndexValidate();
            try {

                if (objCompanyIndexValidate.ValidateCompanyIndex(vdrCompanyIndex, ref rlsBLLMessage)) {

                    // Passing rcnn and rtrn by ref keeps this update inside the same unit of work
                    // as the caller's other statements.
                    blnFaultFree = objDALCompanyIndex.UpdateRow(vdrCompanyIndex, ref rcnn, ref rtrn);

                }
                else {
                    blnFaultFree = false;
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Transactional update for a CompanyIndex object; the validator and the DAL each receive
        /// the list-object overload.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();

            clsCompanyIndexValidate objCompanyIndexValidate = new clsCompanyIndexValidate();
            try
            {

                if (objCompanyIndexValidate.ValidateCompanyIndex(vobjCompanyIndex, ref rlsBLLMessage))
                {

                    blnFaultFree = objDALCompanyIndex.UpdateRow(vobjCompanyIndex, ref rcnn, ref rtrn);

                }
                else
                {
                    blnFaultFree = false;
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }


        /// <summary>
        /// Chooses between update and insert from the primary key. For example, lngPKCompanyIndex
        /// 42 goes to UpdateRow and rintPKRowJustInserted is left untouched, while 0 or any
        /// negative value goes to InsertRow, which stores the new key there.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage) {
            bool blnFaultFree = true;
            try {

                // Check if PK New ////
                if (vdrCompanyIndex.lngPKCompanyIndex > 0)
                {
                    // Update path: only the message list is passed on, since an existing record
                    // produces no new key.
                    blnFaultFree = this.UpdateRow(vdrCompanyIndex, ref rlsBLLMessage);
                }
                else
                {
                    // Insert path: validation failure and a new key both come back through the ref
                    // parameters passed here.
                    blnFaultFree = this.InsertRow(vdrCompanyIndex, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Save for a CompanyIndex object, with the same key test: a value greater than 0 means
        /// update and anything else means insert.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFaultFree = true;
            try
            {

                // Check if PK New ////
                if (vobjCompanyIndex.lngPKCompanyIndex > 0)
                {
                    blnFaultFree = this.UpdateRow(vobjCompanyIndex, ref rlsBLLMessage);
                }
                else
                {
                    blnFaultFree = this.InsertRow(vobjCompanyIndex, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }

        /// <summary>
        /// Transactional save; both branches call the overloads that take rcnn and rtrn, so inserts
        /// and updates alike stay inside the caller's transaction.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            bool blnFaultFree = true;
            try {

                // Check if PK New ////
                if (vdrCompanyIndex.lngPKCompanyIndex > 0) {
                    // The update path in the transaction, still gated by validation inside
                    // UpdateRow.
                    blnFaultFree = this.UpdateRow(vdrCompanyIndex, ref rlsBLLMessage,ref rcnn, ref rtrn);
                }
                else {
                    // The insert path in the transaction; the new key is written to
                    // rintPKRowJustInserted only if validation and the DAL insert both succeed.
                    blnFaultFree = this.InsertRow(vdrCompanyIndex, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Transactional save for a CompanyIndex object; the dispatch rule and the ownership of the
        /// transaction are the same as in the row version.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnFaultFree = true;
            try
            {

                // Check if PK New ////
                if (vobjCompanyIndex.lngPKCompanyIndex > 0)
                {
                    blnFaultFree = this.UpdateRow(vobjCompanyIndex, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnFaultFree = this.InsertRow(vobjCompanyIndex, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }

        /// <summary>
        /// Loads the records whose lngFKCompany equals vintFK into the caller's table; no
        /// validation is involved.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexDataTable rdtCompanyIndex) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try {
                blnFaultFree = objDALCompanyIndex.SelectByFKCompany(vintFK,ref rdtCompanyIndex);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Loads the records linked by lngFKCompanyIndexPreviousYear to the key in vintFK, as
        /// selected by the DAL.
        /// </summary>
        public bool GetRowsByFKCompanyIndexPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexDataTable rdtCompanyIndex) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try {
                blnFaultFree = objDALCompanyIndex.SelectByFKCompanyIndexPreviousYear(vintFK,ref rdtCompanyIndex);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }

        /// <summary>
        /// Deletes every record the DAL matches on lngFKCompany, with no validation and outside any
        /// caller transaction.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try {

                blnFaultFree = objDALCompanyIndex.DeleteByFKCompany(vintFK);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
        /// <summary>
        /// Deletes the records the DAL matches on lngFKCompanyIndexPreviousYear; like the other
        /// deletes, it does no validation and collects no messages.
        /// </summary>
        public bool DeleteRowsByFKCompanyIndexPreviousYear(int vintFK) {
            bool blnFaultFree = true;
            IXVENOR.clsDALCompanyIndex objDALCompanyIndex = new IXVENOR.clsDALCompanyIndex();
            try {

                blnFaultFree = objDALCompanyIndex.DeleteByFKCompanyIndexPreviousYear(vintFK);

            }
            catch (SqlException exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            catch (Exception exc)
            {
                blnFaultFree = false;
                throw exc; //Rethrow to allow integration.
            }
            return blnFaultFree;
        }
    }
}
