/*
 * Passes invoice item reads, deletes, inserts, updates and saves to a new clsDALInvoiceItem built
 * inside each method, most of them in two forms: a typed tblInvoiceItemRow or
 * tblInvoiceItemDataTable, or the IXVENOR.Lists.Table.InvoiceItem list object. Inserts and updates
 * first call clsInvoiceItemValidate.ValidateInvoiceItem, which receives the caller's message list
 * by ref, and the write goes ahead only when it returns true. SaveRow picks update or insert from
 * lngPKInvoiceItem, and only the insert path can set the new key in rintPKRowJustInserted.
 * Overloads that take a SqlConnection and SqlTransaction hand them straight down, and this class
 * neither opens, commits nor rolls them back. Every exception is rethrown, so a false result means
 * that validation failed or that the clsDALInvoiceItem call returned false.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Standard.dstInvoiceItemTableAdapters;
using tblInvoiceItemRow = IXVENOR.Datasets.Standard.dstInvoiceItem.tblInvoiceItemRow;
using tblInvoiceItemDataTable = IXVENOR.Datasets.Standard.dstInvoiceItem.tblInvoiceItemDataTable;

namespace VALRAVAN
{
    /// <summary>
    /// Has no fields, so an instance carries no state from one call to the next and can be reused
    /// freely.
    /// </summary>
    public class clsInvoiceItem
    {
        /// <summary>
        /// Overwrites each column listed below with zero, an empty string or false. The key
        /// lngPKInvoiceItem is not in the list, so it keeps whatever value the row already had, and
        /// that value still decides between insert and update when the row reaches SaveRow.
        /// </summary>
        public bool SetRowDefaults(ref tblInvoiceItemRow rdrInvoiceItem)
        {
            bool blnRV = true;

            try
            {
                // Only clears the owning invoice key to 0. The caller has to set the real
                // lngFKInvoice afterwards for the item to show up in GetRowsByFKInvoice for that
                // invoice.
                rdrInvoiceItem.lngFKInvoice = 0;
                rdrInvoiceItem.strName = "";
                rdrInvoiceItem.dblVATRate = 0;
                rdrInvoiceItem.dblRate = 0;
                rdrInvoiceItem.dblQuantity = 0;
                rdrInvoiceItem.dblAmount = 0;
                // The amount type is stored as a plain integer. A row left at this default would
                // be matched by GetRowsByEnumAmountType(0, ...).
                rdrInvoiceItem.lngenmAmountType = 0;
                rdrInvoiceItem.dblSubTotal = 0;
                rdrInvoiceItem.dblVAT = 0;
                // Items start as not discountable until the caller sets the flag.
                rdrInvoiceItem.blnDiscountable = false;
                // A previous-year link of 0 is what GetRowsByFKInvoiceItemPreviousYear(0, ...)
                // would match for rows left at this default.
                rdrInvoiceItem.lngFKInvoiceItemPreviousYear = 0;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            // Execution reaches this line only when no setter threw, so the method returns true
            // here.
            return blnRV;
        }

        //Get Row functions
        public bool GetInvoiceItemRow(int vintPK, ref tblInvoiceItemDataTable rdtInvoiceItem)
        {
            bool blnRV = true;
            // A new clsDALInvoiceItem is made on each call. The result is whatever its SelectRow
            // returns for key vintPK.
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                // The table is passed by ref, so SelectRow can fill the caller's table or replace
                // the caller's reference to it.
                blnRV = dalInvoiceItem.SelectRow(vintPK, ref rdtInvoiceItem);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// Same lookup by key as the overload above, but the result goes into the caller's
        /// InvoiceItem list instead of a typed table.
        /// </summary>
        public bool GetInvoiceItemRow(int vintPK, ref List<IXVENOR.Lists.Table.InvoiceItem> rlsInvoiceItem)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                // The list is passed by ref, so the caller may get back a different list instance
                // than the one it passed in.
                blnRV = dalInvoiceItem.SelectRow(vintPK, ref rlsInvoiceItem);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// Takes no key or filter and passes the caller's table to SelectRows as it stands.
        /// </summary>
        public bool GetInvoiceItemRows(ref tblInvoiceItemDataTable rdtInvoiceItem)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.SelectRows(ref rdtInvoiceItem);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// List form of GetInvoiceItemRows. It is otherwise identical and also takes no filter.
        /// </summary>
        public bool GetInvoiceItemRows(ref List<IXVENOR.Lists.Table.InvoiceItem> rlsInvoiceItem)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.SelectRows(ref rlsInvoiceItem);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }

        //Delete Row functions
        public bool DeleteInvoiceItemRow(int vintPK)
        {
            // Removes the single item with key vintPK. The result is whatever DeleteRow returns;
            // no validation or message list is involved in deletes.
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.DeleteRow(vintPK);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// No key or filter is passed here: DeleteRows is called with no arguments, so any limit on
        /// which rows go is up to clsDALInvoiceItem.
        /// </summary>
        public bool DeleteInvoiceItemRows()
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.DeleteRows();
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }

        //insert functions
        public bool InsertRow(tblInvoiceItemRow vdrInvoiceItem, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Insert without a caller transaction. rintPKRowJustInserted receives a value only
            // when validation passes and DalInvoiceItem.InsertRow runs.
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            clsInvoiceItemValidate validInvoiceItem = new clsInvoiceItemValidate();
            try
            {
                // Validation runs before any database work. When it fails, the method returns
                // false without touching the database, rintPKRowJustInserted keeps the caller's
                // value, and rlsBLLMessage holds whatever ValidateInvoiceItem added to it.
                if (validInvoiceItem.ValidateInvoiceItem(vdrInvoiceItem,ref rlsBLLMessage))
                    blnRV = dalInvoiceItem.InsertRow(vdrInvoiceItem, ref rintPKRowJustInserted);
                else
                    blnRV = false;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// List-object form of the insert above, with the same order: validate first, then insert.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.InvoiceItem vobjInvoiceItem, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            clsInvoiceItemValidate validInvoiceItem = new clsInvoiceItemValidate();
            try
            {
                if (validInvoiceItem.ValidateInvoiceItem(vobjInvoiceItem, ref rlsBLLMessage))
                    blnRV = dalInvoiceItem.InsertRow(vobjInvoiceItem, ref rintPKRowJustInserted);
                else
                    blnRV = false;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// Like the first insert, but the caller's connection and transaction are passed down. The
        /// insert then joins work the caller already started, and the caller commits or rolls back.
        /// </summary>
        public bool InsertRow(tblInvoiceItemRow vdrInvoiceItem, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            clsInvoiceItemValidate validInvoiceItem = new clsInvoiceItemValidate();
            try
            {
                // A validation failure returns false without touching the connection or
                // transaction. The caller still decides whether to roll back any earlier work in
                // that transaction.
                if (validInvoiceItem.ValidateInvoiceItem(vdrInvoiceItem, ref rlsBLLMessage))
                    blnRV = dalInvoiceItem.InsertRow(vdrInvoiceItem, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                else
                    blnRV = false;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// List-object form of the transactional insert, with the same validate-then-insert order.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.InvoiceItem vobjInvoiceItem, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            clsInvoiceItemValidate validInvoiceItem = new clsInvoiceItemValidate();
            try
            {
                if (validInvoiceItem.ValidateInvoiceItem(vobjInvoiceItem, ref rlsBLLMessage))
                    blnRV = dalInvoiceItem.InsertRow(vobjInvoiceItem, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                else
                    blnRV = false;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }

        //update functions
        public bool UpdateRow(tblInvoiceItemRow vdrInvoiceItem, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Update without a caller transaction. The row's own key, not a parameter, identifies
            // what clsDALInvoiceItem.UpdateRow changes.
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            clsInvoiceItemValidate validInvoiceItem = new clsInvoiceItemValidate();
            try
            {
                // Updates pass through the same validator as inserts. A failing item returns false
                // and the message list carries the results.
                if (validInvoiceItem.ValidateInvoiceItem(vdrInvoiceItem, ref rlsBLLMessage))
                    blnRV = dalInvoiceItem.UpdateRow(vdrInvoiceItem);
                else
                    blnRV = false;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// List-object form of the update above.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.InvoiceItem vobjInvoiceItem, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            clsInvoiceItemValidate validInvoiceItem = new clsInvoiceItemValidate();
            try
            {
                if (validInvoiceItem.ValidateInvoiceItem(vobjInvoiceItem, ref rlsBLLMessage))
                    blnRV = dalInvoiceItem.UpdateRow(vobjInvoiceItem);
                else
                    blnRV = false;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// Transactional update. The connection and transaction go by ref straight to
        /// clsDALInvoiceItem.UpdateRow after validation passes.
        /// </summary>
        public bool UpdateRow(tblInvoiceItemRow vdrInvoiceItem, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            clsInvoiceItemValidate validInvoiceItem = new clsInvoiceItemValidate();
            try
            {
                // Nothing is sent to clsDALInvoiceItem unless ValidateInvoiceItem returns true.
                if (validInvoiceItem.ValidateInvoiceItem(vdrInvoiceItem, ref rlsBLLMessage))
                    blnRV = dalInvoiceItem.UpdateRow(vdrInvoiceItem, ref rcnn, ref rtrn);
                else
                    blnRV = false;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// List-object form of the transactional update.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.InvoiceItem vobjInvoiceItem, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            clsInvoiceItemValidate validInvoiceItem = new clsInvoiceItemValidate();
            try
            {
                if (validInvoiceItem.ValidateInvoiceItem(vobjInvoiceItem, ref rlsBLLMessage))
                    blnRV = dalInvoiceItem.UpdateRow(vobjInvoiceItem, ref rcnn, ref rtrn);
                else
                    blnRV = false;
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }

        //save functions
        public bool SaveRow(dstInvoiceItem.tblInvoiceItemRow vdrInvoiceItem, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRV = true;

            try
            {
                // The key alone picks the path. For example, lngPKInvoiceItem 57 becomes an update
                // and rintPKRowJustInserted is left as passed in, while 0 or -1 becomes an insert
                // and the ref receives the new key. Calling the class's own UpdateRow and
                // InsertRow keeps validation on both paths.
                if (vdrInvoiceItem.lngPKInvoiceItem > 0)
                    blnRV = this.UpdateRow(vdrInvoiceItem, ref rlsBLLMessage);
                else
                    blnRV = this.InsertRow(vdrInvoiceItem, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// List-object form of SaveRow with the same key test.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.InvoiceItem vobjInvoiceItem, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRV = true;

            try
            {
                // Key above zero means update, anything else means insert; validation happens
                // inside whichever method is called.
                if (vobjInvoiceItem.lngPKInvoiceItem > 0)
                    blnRV = this.UpdateRow(vobjInvoiceItem, ref rlsBLLMessage);
                else
                    blnRV = this.InsertRow(vobjInvoiceItem, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// Transactional SaveRow. Both branches pass the same connection and transaction, so a
        /// batch of mixed inserts and updates can share one transaction the caller controls.
        /// </summary>
        public bool SaveRow(dstInvoiceItem.tblInvoiceItemRow vdrInvoiceItem, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRV = true;

            try
            {
                // The update branch takes no rintPKRowJustInserted, so after an update that ref
                // still holds the caller's original value.
                if (vdrInvoiceItem.lngPKInvoiceItem > 0)
                    blnRV = this.UpdateRow(vdrInvoiceItem, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    blnRV = this.InsertRow(vdrInvoiceItem, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// List-object form of the transactional SaveRow.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.InvoiceItem vobjInvoiceItem, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRV = true;

            try
            {
                // Same key test as the other SaveRow overloads, forwarding rcnn and rtrn on both
                // branches.
                if (vobjInvoiceItem.lngPKInvoiceItem > 0)
                    blnRV = this.UpdateRow(vobjInvoiceItem, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    blnRV = this.InsertRow(vobjInvoiceItem, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }

        //FK functions
        public bool GetRowsByFKInvoice(int vintFK, ref tblInvoiceItemDataTable rdtInvoiceItem)
        {
            // Reads the items whose lngFKInvoice equals vintFK. This is the way to load every line
            // of one invoice into the caller's table.
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.SelectByFKInvoice(vintFK, ref rdtInvoiceItem);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        /// <summary>
        /// Reads the items whose lngFKInvoiceItemPreviousYear equals vintFK, the column that links
        /// an item to another invoice item.
        /// </summary>
        public bool GetRowsByFKInvoiceItemPreviousYear(int vintFK, ref tblInvoiceItemDataTable rdtInvoiceItem)
        {
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.SelectByFKInvoiceItemPreviousYear(vintFK, ref rdtInvoiceItem);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }

        //Enum functions
        public bool GetRowsByEnumAmountType(int venm, ref tblInvoiceItemDataTable rdtInvoiceItem)
        {
            // venm is compared as a plain int against lngenmAmountType. It is not checked against
            // any enum range here, so any int is passed on.
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.SelectByEnumAmountType(venm, ref rdtInvoiceItem);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }

        //Delete FK functions
        public bool DeleteRowsByFKInvoice(int vintFK)
        {
            // Deletes by invoice key instead of item key. No validation runs, and the result is
            // whatever DeleteByFKInvoice returns.
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.DeleteByFKInvoice(vintFK);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
        public bool DeleteRowsByFKInvoiceItemPreviousYear(int vintFK)
        {
            // Deletes by the previous-year link column. Like the other deletes, it does not go
            // through clsInvoiceItemValidate.
            bool blnRV = true;
            clsDALInvoiceItem dalInvoiceItem = new clsDALInvoiceItem();
            try
            {
                blnRV = dalInvoiceItem.DeleteByFKInvoiceItemPreviousYear(vintFK);
            }
            catch (SqlException exc)
            {
                blnRV = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRV = false;
                throw exc;
            }

            return blnRV;
        }
    }
}
