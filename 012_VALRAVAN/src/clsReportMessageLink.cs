/*
 * Gives business-layer access to report message link rows, with each method creating a fresh
 * clsDALReportMessageLink and returning a bool. Most operations come in two shapes, one for the
 * typed dstReportMessageLink table or row and one for ReportMessageLink objects. Writes also come
 * with and without the caller's SqlConnection and SqlTransaction. Inserts and updates run
 * clsReportMessageLinkValidate first and reach the DAL only when it passes. SaveRow picks update
 * or insert from the primary key. The transactional overloads pass the caller's connection and
 * transaction down, leaving commit and rollback to the caller.
 */
using System;
using System.Collections.Generic;

using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Has no fields, so an instance carries no state between calls and can be created freshly for
    /// each operation.
    /// </summary>
    public class clsReportMessageLink
    {
        /// <summary>
        /// Puts known values into a row before it is filled and saved: the four key columns become
        /// 0 and strMessage becomes an empty string. lngPKReportMessageLink is left as it is, so
        /// SaveRow still chooses insert or update from whatever key the row already carries.
        /// Returns true unless an assignment throws.
        /// </summary>
        public bool SetRowDefaults(ref dstReportMessageLink.tblReportMessageLinkRow rdrReportMessageLink)
        {
            bool success = true;
            try
            {
                // A defaulted row that is saved unchanged stores 0 in each of these four columns,
                // unless the validator rejects it first.
                rdrReportMessageLink.lngFKCompany = 0;
                rdrReportMessageLink.lngFKEmployee = 0;
                rdrReportMessageLink.lngFKUser = 0;
                rdrReportMessageLink.strMessage = "";
                rdrReportMessageLink.lngFKReportMessageLinkPreviousYear = 0;
                
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }
            return success;
        }

        /// <summary>
        /// Loads the row with key vintPK into the caller's typed table through the ref parameter.
        /// The bool is SelectRow's own result.
        /// </summary>
        public bool GetReportMessageLinkRow(int vintPK, ref dstReportMessageLink.tblReportMessageLinkDataTable rdtReportMessageLink)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.SelectRow(vintPK, ref rdtReportMessageLink);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }

        
        /// <summary>
        /// Same lookup as the table overload, but the DAL fills a List&lt;ReportMessageLink&gt;.
        /// The type of the ref argument decides which DAL SelectRow overload runs.
        /// </summary>
        public bool GetReportMessageLinkRow(int vintPK, ref List<ReportMessageLink> rlsReportMessageLink)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.SelectRow(vintPK, ref rlsReportMessageLink);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Fills the typed table from SelectRows, which is given no filter.
        /// </summary>
        public bool GetReportMessageLinkRows(ref dstReportMessageLink.tblReportMessageLinkDataTable rdtReportMessageLink)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.SelectRows(ref rdtReportMessageLink);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


		/// <summary>
		/// List-shaped counterpart of the typed SelectRows call, returning the DAL's flag
		/// unchanged.
		/// </summary>
		public bool GetReportMessageLinkRows(ref List<ReportMessageLink> rlsReportMessageLink)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.SelectRows(ref rlsReportMessageLink);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }



        /// <summary>
        /// Deletes by key through the DAL. It takes no connection or transaction, so this delete
        /// cannot become part of a caller's transaction through this method.
        /// </summary>
        public bool DeleteReportMessageLinkRow(int vintPK)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.DeleteRow(vintPK);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }

        /// <summary>
        /// Passes no key to DeleteRows, unlike DeleteReportMessageLinkRow, so which rows go is
        /// decided entirely by the DAL.
        /// </summary>
        public bool DeleteReportMessageLinkRows()
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.DeleteRows();
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Validates the row and inserts it only if validation passes. On failure the DAL is not
        /// touched, false is returned, and rintPKRowJustInserted keeps whatever value the caller
        /// passed in. The validator gets rlsBLLMessage by ref, so its messages reach the caller.
        /// </summary>
        public bool InsertRow(dstReportMessageLink.tblReportMessageLinkRow vdrReportMessageLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();
            clsReportMessageLinkValidate objReportMessageLinkValidate = new clsReportMessageLinkValidate();

            try
            {
                // The DAL InsertRow takes no message list, so rlsBLLMessage is filled only by this
                // validation step.
                if (objReportMessageLinkValidate.ValidateReportMessageLink(vdrReportMessageLink, ref rlsBLLMessage))
                {
                    success = objDALReportMessageLink.InsertRow(vdrReportMessageLink, ref rintPKRowJustInserted);
                }
                else
                {
                    success = false;
                }
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }
        
        
        /// <summary>
        /// Object-shaped insert with the same validate-then-insert order. The ReportMessageLink
        /// goes to the matching validator and DAL overloads.
        /// </summary>
        public bool InsertRow(ReportMessageLink vobjReportMessageLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();
            clsReportMessageLinkValidate objReportMessageLinkValidate = new clsReportMessageLinkValidate();

            try
            {
				if (objReportMessageLinkValidate.ValidateReportMessageLink(vobjReportMessageLink, ref rlsBLLMessage))
                {
                    success = objDALReportMessageLink.InsertRow(vobjReportMessageLink, ref rintPKRowJustInserted);
                }
                else
                {
                    success = false;
                }
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }        
        
        
        /// <summary>
        /// Transactional insert: the caller's connection and transaction go to the DAL by ref and
        /// are not opened, committed, rolled back or closed here. The caller must end the
        /// transaction whether this returns true, returns false or throws. A validation failure
        /// returns false without doing any database work in that transaction.
        /// </summary>
        public bool InsertRow(dstReportMessageLink.tblReportMessageLinkRow vdrReportMessageLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();
            clsReportMessageLinkValidate objReportMessageLinkValidate = new clsReportMessageLinkValidate();

            try
            {
                if (objReportMessageLinkValidate.ValidateReportMessageLink(vdrReportMessageLink, ref rlsBLLMessage))
                {
                    // rcnn and rtrn are passed on by ref, so any replacement the DAL assigns to
                    // them is visible to this method's caller.
                    success = objDALReportMessageLink.InsertRow(vdrReportMessageLink, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    success = false;
                }
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }
        
        
        /// <summary>
        /// Object-shaped counterpart of the transactional row insert, with the same rule that the
        /// holder of rcnn and rtrn ends the transaction.
        /// </summary>
        public bool InsertRow(ReportMessageLink vobjReportMessageLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();
            clsReportMessageLinkValidate objReportMessageLinkValidate = new clsReportMessageLinkValidate();

            try
            {
				if (objReportMessageLinkValidate.ValidateReportMessageLink(vobjReportMessageLink, ref rlsBLLMessage))
                {
                    success = objDALReportMessageLink.InsertRow(vobjReportMessageLink, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    success = false;
                }
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }        
        
        
        /// <summary>
        /// Validates, then updates using the key the row itself carries. No separate key parameter
        /// exists, so the row must already hold the key of the stored record to change.
        /// </summary>
        public bool UpdateRow(dstReportMessageLink.tblReportMessageLinkRow vdrReportMessageLink, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();
            clsReportMessageLinkValidate objReportMessageLinkValidate = new clsReportMessageLinkValidate();

            try
            {
                if (objReportMessageLinkValidate.ValidateReportMessageLink(vdrReportMessageLink, ref rlsBLLMessage))
                {
                    success = objDALReportMessageLink.UpdateRow(vdrReportMessageLink);
                }
                else
                {
                    success = false;
                }
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }
        
        
        /// <summary>
        /// Object-shaped update with the same validate-first rule; a rejected object returns false
        /// and leaves the DAL uncalled.
        /// </summary>
        public bool UpdateRow(ReportMessageLink vobjReportMessageLink, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();
            clsReportMessageLinkValidate objReportMessageLinkValidate = new clsReportMessageLinkValidate();

            try
            {
				if (objReportMessageLinkValidate.ValidateReportMessageLink(vobjReportMessageLink, ref rlsBLLMessage))
                {
                    success = objDALReportMessageLink.UpdateRow(vobjReportMessageLink);
                }
                else
                {
                    success = false;
                }
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }        
        
        
        /// <summary>
        /// Transactional update. As with the transactional InsertRow, ending the transaction is
        /// left to whoever holds rtrn.
        /// </summary>
        public bool UpdateRow(dstReportMessageLink.tblReportMessageLinkRow vdrReportMessageLink, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();
            clsReportMessageLinkValidate objReportMessageLinkValidate = new clsReportMessageLinkValidate();

            try
            {
                if (objReportMessageLinkValidate.ValidateReportMessageLink(vdrReportMessageLink, ref rlsBLLMessage))
                {
                    success = objDALReportMessageLink.UpdateRow(vdrReportMessageLink, ref rcnn, ref rtrn);
                }
                else
                {
                    success = false;
                }
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }
        
        
        /// <summary>
        /// Object-shaped transactional update, forwarding rcnn and rtrn only after validation
        /// passes.
        /// </summary>
        public bool UpdateRow(ReportMessageLink vobjReportMessageLink, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();
            clsReportMessageLinkValidate objReportMessageLinkValidate = new clsReportMessageLinkValidate();

            try
            {
				if (objReportMessageLinkValidate.ValidateReportMessageLink(vobjReportMessageLink, ref rlsBLLMessage))
                {
                    success = objDALReportMessageLink.UpdateRow(vobjReportMessageLink, ref rcnn, ref rtrn);
                }
                else
                {
                    success = false;
                }
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }        
        
        
        /// <summary>
        /// Chooses the operation from lngPKReportMessageLink. A key of 42 goes to UpdateRow and
        /// leaves rintPKRowJustInserted untouched. A key of 0 or any negative key goes to
        /// InsertRow, which passes rintPKRowJustInserted on to the DAL insert. A caller should
        /// therefore read the new key only after the insert path.
        /// </summary>
        public bool SaveRow(dstReportMessageLink.tblReportMessageLinkRow vdrReportMessageLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool success = true;

            try
            {
                // Only a strictly positive key counts as an existing row; zero and negative keys
                // are treated alike as new.
                if (vdrReportMessageLink.lngPKReportMessageLink > 0)
                {
                    success = UpdateRow(vdrReportMessageLink, ref rlsBLLMessage);
                }
                else
                {
                    success = InsertRow(vdrReportMessageLink, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }            
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }
        
        
        /// <summary>
        /// Same insert-or-update choice as the row overload, made from the object's
        /// lngPKReportMessageLink.
        /// </summary>
        public bool SaveRow(ReportMessageLink vobjReportMessageLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool success = true;

            try
            {
                if (vobjReportMessageLink.lngPKReportMessageLink > 0)
                {
                    success = UpdateRow(vobjReportMessageLink, ref rlsBLLMessage);
                }
                else
                {
                    success = InsertRow(vobjReportMessageLink, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }            
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Both branches forward rcnn and rtrn, so either the update or the insert runs in the
        /// caller's transaction, and nothing here commits it.
        /// </summary>
        public bool SaveRow(dstReportMessageLink.tblReportMessageLinkRow vdrReportMessageLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool success = true;

            try
            {
                if (vdrReportMessageLink.lngPKReportMessageLink > 0)
                {
                    success = UpdateRow(vdrReportMessageLink, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    success = InsertRow(vdrReportMessageLink, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }            
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }
        
        
        /// <summary>
        /// Object-shaped transactional SaveRow, routing by the same positive-key test to the
        /// transactional UpdateRow or InsertRow.
        /// </summary>
        public bool SaveRow(ReportMessageLink vobjReportMessageLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool success = true;

            try
            {
                if (vobjReportMessageLink.lngPKReportMessageLink > 0)
                {
                    success = UpdateRow(vobjReportMessageLink, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    success = InsertRow(vobjReportMessageLink, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }            
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;

        }


        /// <summary>
        /// The four GetRowsBy methods differ only in the DAL selector they call. Each passes vintFK
        /// to it, lets it fill the caller's typed table by ref and returns its result.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref dstReportMessageLink.tblReportMessageLinkDataTable rdtReportMessageLink)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.SelectByFKCompany(vintFK, ref rdtReportMessageLink);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Same pattern, with vintFK going to SelectByFKEmployee.
        /// </summary>
        public bool GetRowsByFKEmployee(int vintFK, ref dstReportMessageLink.tblReportMessageLinkDataTable rdtReportMessageLink)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.SelectByFKEmployee(vintFK, ref rdtReportMessageLink);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Same pattern, with vintFK going to SelectByFKUser.
        /// </summary>
        public bool GetRowsByFKUser(int vintFK, ref dstReportMessageLink.tblReportMessageLinkDataTable rdtReportMessageLink)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.SelectByFKUser(vintFK, ref rdtReportMessageLink);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Same pattern, with vintFK going to SelectByFKReportMessageLinkPreviousYear.
        /// </summary>
        public bool GetRowsByFKReportMessageLinkPreviousYear(int vintFK, ref dstReportMessageLink.tblReportMessageLinkDataTable rdtReportMessageLink)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.SelectByFKReportMessageLinkPreviousYear(vintFK, ref rdtReportMessageLink);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// The four DeleteRowsBy methods pass vintFK to the matching DAL delete and return its
        /// result. None takes a connection or transaction, so they cannot be combined with a
        /// caller's transactional SaveRow.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.DeleteByFKCompany(vintFK);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Same pattern, with vintFK going to DeleteByFKEmployee.
        /// </summary>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.DeleteByFKEmployee(vintFK);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Same pattern, with vintFK going to DeleteByFKUser.
        /// </summary>
        public bool DeleteRowsByFKUser(int vintFK)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.DeleteByFKUser(vintFK);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Same pattern, with vintFK going to DeleteByFKReportMessageLinkPreviousYear.
        /// </summary>
        public bool DeleteRowsByFKReportMessageLinkPreviousYear(int vintFK)
        {
            bool success = true;
            clsDALReportMessageLink objDALReportMessageLink = new clsDALReportMessageLink();

            try
            {
                success = objDALReportMessageLink.DeleteByFKReportMessageLinkPreviousYear(vintFK);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }
    }
}
