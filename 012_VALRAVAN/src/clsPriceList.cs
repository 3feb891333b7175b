/*
 * Business-layer entry points for price list records, each taking either a typed dataset row or
 * table or a list of IXVENOR.Lists.Table.PriceList objects. Reads and deletes go straight to a
 * fresh clsDALPriceList. Inserts and updates first run clsPriceListValidate.ValidatePriceList,
 * reach the data layer only when it returns true, and leave any messages in the caller's
 * rlsBLLMessage list. SaveRow picks insert or update from the primary key, and the overloads
 * taking a SqlConnection and SqlTransaction pass them through so several writes can share the
 * caller's transaction. Every method rethrows what it catches, so a false result never comes from
 * an exception.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN
{
    /// <summary>
    /// Has no fields, so calls share no state and can be made in any order on one instance or on
    /// new ones. Each method builds its own data-layer and validator objects.
    /// </summary>
    public class clsPriceList
    {
    #region Methods

        /// <summary>
        /// Writes starting values into three columns of the given row and touches no other column,
        /// so the primary key and the remaining columns keep what the row already held. It returns
        /// true unless one of the assignments throws, and then the exception reaches the caller
        /// instead.
        /// </summary>
        public bool SetRowDefaults(ref  dstPriceList.tblPriceListRow rdrPriceList)
        {
            bool blnOperationSuccessful = true;

            try
            {

                // An empty string is stored rather than leaving the column unset, so the name
                // column holds a value from the start.
                rdrPriceList.strPriceList = "";
                rdrPriceList.blnSystemPriceList = false;
                // The previous-year reference starts at zero. This is the same kind of value the
                // two ByFKPriceListPreviousYear methods take as vintFK.
                rdrPriceList.lngFKPriceListPreviousYear = 0;
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                // The exception is thrown again, so the caller sees it and no bool is returned.
                // Both catch blocks end the same way and differ only in the exception type they
                // match.
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }//public bool SetRowDefaults(ref dstPriceList.tblPriceListRow rdrPriceList)
        //----------------------------------------------------------------------------------------------------
        #region SELECTs

        public bool GetPriceListRow(int vintPK, ref dstPriceList.tblPriceListDataTable rdtPriceList)
        {
            // Starts true and is then overwritten by the data layer's own result, so the value
            // returned is exactly what SelectRow reports.
            bool blnOperationSuccessful = true;
            // A new data-layer object is made on every call, so nothing is kept between lookups.
            clsDALPriceList dalPriceList = new clsDALPriceList();

            try
            {
                // The table goes by ref, so SelectRow can fill it or put a different table
                // instance in the caller's variable. Read rdtPriceList after the call rather than
                // through a reference saved before it.
                blnOperationSuccessful = dalPriceList.SelectRow(vintPK, ref rdtPriceList);
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }//public bool GetPriceListRow(int vintPK, ref dstPriceList.tblPriceListDataTable rdtPriceList)


        /// <summary>
        /// Same lookup by key, but the result goes into a list of PriceList objects. The type of
        /// the second argument picks which SelectRow overload runs.
        /// </summary>
        public bool GetPriceListRow(int vintPK, ref List<IXVENOR.Lists.Table.PriceList> rlsPriceList)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();

            try
            {
                // Passed by ref as well, so the data layer may replace the caller's list rather
                // than only adding to it.
                blnOperationSuccessful = dalPriceList.SelectRow(vintPK, ref rlsPriceList);
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }



        /// <summary>
        /// Passes no key or filter, so which rows land in the table is decided wholly by
        /// SelectRows.
        /// </summary>
        public bool GetPriceListRows(ref dstPriceList.tblPriceListDataTable rdtPriceList)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();

            try
            {
                blnOperationSuccessful = dalPriceList.SelectRows(ref rdtPriceList);
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }//public bool GetPriceListRows(ref dstPriceList.tblPriceListDataTable rdtPriceList)


        /// <summary>
        /// List form of the same unfiltered read, handing the caller's list to SelectRows by ref.
        /// </summary>
        public bool GetPriceListRows(ref List<IXVENOR.Lists.Table.PriceList> rlsPriceList)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();

            try
            {
                blnOperationSuccessful = dalPriceList.SelectRows(ref rlsPriceList);
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }
        //----------------------------------------------------------------------------------------------------
        #endregion
        #region DELETEs

        public bool DeletePriceListRow(int vintPK)
        {
            // Deletes by key with no validation and no check here that the key exists. Whether a
            // missing key gives true or false depends only on DeleteRow.
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();

            try
            {
                blnOperationSuccessful = dalPriceList.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }//public bool DeletePriceListRow(int vintPK)


        /// <summary>
        /// Takes no arguments and passes no filter, so its reach is whatever DeleteRows removes.
        /// Unlike inserts and updates, no validator runs first.
        /// </summary>
        public bool DeletePriceListRows()
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();

            try
            {
                blnOperationSuccessful = dalPriceList.DeleteRows();
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }//public bool DeletePriceListRows()
        //----------------------------------------------------------------------------------------------------
        #endregion
        #region INSERTs

        public bool InsertRow(dstPriceList.tblPriceListRow vdrPriceList, 
                        ref Int32 rintPKRowJustInserted,
                        ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            // Ends up either false, when validation rejects the row, or equal to the data layer's
            // result when it passes.
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();
            // Created per call like the data-layer object, so the only thing that carries between
            // calls is the caller's rlsBLLMessage list.
            clsPriceListValidate bllValidatePriceList = new clsPriceListValidate();

            try
            {
                // ValidatePriceList both decides and reports: it returns whether the row may be
                // written and adds messages to rlsBLLMessage through ref. This method never clears
                // that list, so clearing it between saves is up to the validator or the caller.
                if (bllValidatePriceList.ValidatePriceList(vdrPriceList, ref rlsBLLMessage))
                {
                    // rintPKRowJustInserted is written only on this path. If a caller passes 0 and
                    // validation fails, the variable still holds 0 when false comes back.
                    blnOperationSuccessful = dalPriceList.InsertRow(vdrPriceList, ref rintPKRowJustInserted);
                }
                else
                {
                    // Returns false without calling the data layer. Any reasons the validator gave
                    // are in rlsBLLMessage.
                    blnOperationSuccessful = false;
                }//if (bllValidatePriceList.ValidatePriceList(vdrPriceList, ref rlsBLLMessage))
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            // An exception from the validator or the data layer never reaches this line, because
            // both catch blocks rethrow.
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Object form of the insert, with the same validate-then-write order and the same
        /// untouched key output when validation fails.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.PriceList vobjPriceList,
                        ref Int32 rintPKRowJustInserted,
                        ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();
            clsPriceListValidate bllValidatePriceList = new clsPriceListValidate();

            try
            {
                // The object overload of ValidatePriceList runs here, so rules for objects and for
                // dataset rows live in the validator, not in this class.
                if (bllValidatePriceList.ValidatePriceList(vobjPriceList, ref rlsBLLMessage))
                {
                    blnOperationSuccessful = dalPriceList.InsertRow(vobjPriceList, ref rintPKRowJustInserted);
                }
                else
                {
                    blnOperationSuccessful = false;
                }//if (bllValidatePriceList.ValidatePriceList(vobjPriceList, ref rlsBLLMessage))
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Same as the plain insert, except that the caller's connection and transaction are
        /// forwarded to the data layer. This method never opens, commits, rolls back or closes
        /// them, so the caller owns the transaction and must finish it whatever comes back.
        /// </summary>
        public bool InsertRow(dstPriceList.tblPriceListRow vdrPriceList,
                        ref Int32 rintPKRowJustInserted,
                        ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage,
                        ref System.Data.SqlClient.SqlConnection rcnn,
                        ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();
            clsPriceListValidate bllValidatePriceList = new clsPriceListValidate();

            try
            {
                if (bllValidatePriceList.ValidatePriceList(vdrPriceList, ref rlsBLLMessage))
                {
                    // When validation fails, this line is skipped, rcnn and rtrn are not used, and
                    // the transaction stays just as the caller left it.
                    blnOperationSuccessful = dalPriceList.InsertRow(vdrPriceList, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnOperationSuccessful = false;
                }//if (bllValidatePriceList.ValidatePriceList(vdrPriceList, ref rlsBLLMessage))
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Object form of the transactional insert; connection and transaction are forwarded in the
        /// same way.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.PriceList vobjPriceList,
                        ref Int32 rintPKRowJustInserted,
                        ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage,
                        ref System.Data.SqlClient.SqlConnection rcnn,
                        ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();
            clsPriceListValidate bllValidatePriceList = new clsPriceListValidate();

            try
            {
                if (bllValidatePriceList.ValidatePriceList(vobjPriceList, ref rlsBLLMessage))
                {
                    blnOperationSuccessful = dalPriceList.InsertRow(vobjPriceList, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnOperationSuccessful = false;
                }//if (bllValidatePriceList.ValidatePriceList(vobjPriceList, ref rlsBLLMessage))
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }
        //----------------------------------------------------------------------------------------------------
        #endregion
        #region UPDATEs

        public bool UpdateRow(dstPriceList.tblPriceListRow vdrPriceList,
                       ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            // Update has no key output: the row itself carries what the data layer needs to find
            // the record it changes.
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();
            clsPriceListValidate bllValidatePriceList = new clsPriceListValidate();

            try
            {
                // The same validator as the insert path, so new and existing rows face the same
                // rules, and a failing row never reaches UpdateRow.
                if (bllValidatePriceList.ValidatePriceList(vdrPriceList, ref rlsBLLMessage))
                {
                    blnOperationSuccessful = dalPriceList.UpdateRow(vdrPriceList);
                }
                else
                {
                    blnOperationSuccessful = false;
                }//if (bllValidatePriceList.ValidatePriceList(vdrPriceList, ref rlsBLLMessage))
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Object form of the update, with the same validation gate in front of the data layer.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.PriceList vobjPriceList,
                       ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();
            clsPriceListValidate bllValidatePriceList = new clsPriceListValidate();

            try
            {
                if (bllValidatePriceList.ValidatePriceList(vobjPriceList, ref rlsBLLMessage))
                {
                    blnOperationSuccessful = dalPriceList.UpdateRow(vobjPriceList);
                }
                else
                {
                    blnOperationSuccessful = false;
                }//if (bllValidatePriceList.ValidatePriceList(vobjPriceList, ref rlsBLLMessage))
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Transactional update: the caller's connection and transaction go to the data layer only
        /// when validation passes, and this class never commits or closes them.
        /// </summary>
        public bool UpdateRow(dstPriceList.tblPriceListRow vdrPriceList,
                       ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage,
                       ref System.Data.SqlClient.SqlConnection rcnn,
                       ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();
            clsPriceListValidate bllValidatePriceList = new clsPriceListValidate();

            try
            {
                if (bllValidatePriceList.ValidatePriceList(vdrPriceList, ref rlsBLLMessage))
                {
                    blnOperationSuccessful = dalPriceList.UpdateRow(vdrPriceList, ref rcnn, ref rtrn);
                }
                else
                {
                    blnOperationSuccessful = false;
                }//if (bllValidatePriceList.ValidatePriceList(vdrPriceList, ref rlsBLLMessage))
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Object form of the transactional update; a validation failure returns false without
        /// touching rcnn or rtrn.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.PriceList vobjPriceList,
                       ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage,
                       ref System.Data.SqlClient.SqlConnection rcnn,
                       ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();
            clsPriceListValidate bllValidatePriceList = new clsPriceListValidate();

            try
            {
                if (bllValidatePriceList.ValidatePriceList(vobjPriceList, ref rlsBLLMessage))
                {
                    blnOperationSuccessful = dalPriceList.UpdateRow(vobjPriceList, ref rcnn, ref rtrn);
                }
                else
                {
                    blnOperationSuccessful = false;
                }//if (bllValidatePriceList.ValidatePriceList(vobjPriceList, ref rlsBLLMessage))
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }
        //----------------------------------------------------------------------------------------------------
        #endregion


        public bool SaveRow(dstPriceList.tblPriceListRow vdrPriceList, 
                            ref  Int32 rintPKRowJustInserted, 
                            ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            // Holds whichever result UpdateRow or InsertRow gives, so validation failures and
            // data-layer failures both show up as false.
            bool blnOperationSuccessful = true;

            try
            {
                // The key chooses the path. A positive lngPKPriceList such as 17 goes to
                // UpdateRow, while 0 or any negative value goes to InsertRow. An update leaves
                // rintPKRowJustInserted as the caller passed it, so only a save whose key was not
                // positive yields a new key there.
                if (vdrPriceList.lngPKPriceList > 0)
                {//EXISTING
                    blnOperationSuccessful = UpdateRow(vdrPriceList, ref rlsBLLMessage);
                }
                else
                {//NEW
                    // The same ref variables are handed on, so the new key and the validation
                    // messages flow straight back to SaveRow's caller.
                    blnOperationSuccessful = InsertRow(vdrPriceList, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }//if (vdrPriceList.lngPKPriceList > 0)
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Makes the same insert-or-update choice from the object's lngPKPriceList, with the same
        /// greater-than-zero test.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.PriceList vobjPriceList, 
                            ref  Int32 rintPKRowJustInserted, 
                            ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnOperationSuccessful = true;

            try
            {
                // A key of exactly 0 counts as new; for example, an object built with its key left
                // at 0 is inserted, not updated.
                if (vobjPriceList.lngPKPriceList > 0)
                {//EXISTING
                    blnOperationSuccessful = UpdateRow(vobjPriceList, ref rlsBLLMessage);
                }
                else
                {//NEW
                    blnOperationSuccessful = InsertRow(vobjPriceList, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }//if (vobjPriceList.lngPKPriceList > 0)
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Transactional save. The connection and transaction go to whichever of UpdateRow or
        /// InsertRow is chosen, so the save joins a unit of work the caller commits or rolls back.
        /// </summary>
        public bool SaveRow(dstPriceList.tblPriceListRow vdrPriceList, 
                            ref  Int32 rintPKRowJustInserted, 
                            ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage, 
                            ref System.Data.SqlClient.SqlConnection rcnn, 
                            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnOperationSuccessful = true;

            try
            {
                if (vdrPriceList.lngPKPriceList > 0)
                {//EXISTING
                    // Both transactional branches pass the same rcnn and rtrn, so the caller need
                    // not know which path ran to finish the transaction.
                    blnOperationSuccessful = UpdateRow(vdrPriceList, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {//NEW
                    blnOperationSuccessful = InsertRow(vdrPriceList, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }//if (vdrPriceList.lngPKPriceList > 0)
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Object form of the transactional save, choosing the path from lngPKPriceList in the same
        /// way.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.PriceList vobjPriceList, 
                            ref  Int32 rintPKRowJustInserted, 
                            ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage, 
                            ref System.Data.SqlClient.SqlConnection rcnn, 
                            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnOperationSuccessful = true;

            try
            {
                if (vobjPriceList.lngPKPriceList > 0)
                {//EXISTING
                    blnOperationSuccessful = UpdateRow(vobjPriceList, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {//NEW
                    // Only this branch can change rintPKRowJustInserted; the update branch above
                    // never receives it.
                    blnOperationSuccessful = InsertRow(vobjPriceList, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }//if (vobjPriceList.lngPKPriceList > 0)
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }


        /// <summary>
        /// Loads rows matching a previous-year reference into the caller's table. No value of
        /// vintFK is treated specially here, so 0 or a negative number is passed to the data layer
        /// as it is.
        /// </summary>
        public bool GetRowsByFKPriceListPreviousYear(int vintFK, ref dstPriceList.tblPriceListDataTable rdtPriceList)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();

            try
            {
                // The table goes by ref, as in the other reads, so the data layer may fill it or
                // replace it.
                blnOperationSuccessful = dalPriceList.SelectByFKPriceListPreviousYear(vintFK, ref rdtPriceList);
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }//public bool GetRowsByFKPriceListPreviousYear(int vintFK, ref dstPriceList.tblPriceListDataTable rdtPriceList)


        /// <summary>
        /// Bulk delete keyed on the previous-year reference, with no validation. No overload takes
        /// a connection and transaction, so unlike the insert, update and save methods it cannot be
        /// put inside a caller's transaction.
        /// </summary>
        public bool DeleteRowsByFKPriceListPreviousYear(int vintFK)
        {
            bool blnOperationSuccessful = true;
            clsDALPriceList dalPriceList = new clsDALPriceList();

            try
            {
                // The flag carries only what DeleteByFKPriceListPreviousYear reports; the number
                // of rows removed is not returned.
                blnOperationSuccessful = dalPriceList.DeleteByFKPriceListPreviousYear(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sqlExc)
            {
                blnOperationSuccessful = false;
                throw sqlExc;
            }
            catch (System.Exception Exc)
            {
                blnOperationSuccessful = false;
                throw Exc;
            }
            return blnOperationSuccessful;
        }//public bool DeleteRowsByFKPriceListPreviousYear(int vintFK)


    #endregion

    }//public class clsPriceList
}//namespace VALRAVAN
