/*
 * Business layer for division records, sitting between callers and clsDALDivision. Most methods
 * come in pairs: one takes a typed dstDivision row or table, the other a Lists.Table.Division
 * object or list. Write methods also come in forms that carry the caller's SqlConnection and
 * SqlTransaction through to the data layer. InsertRow and UpdateRow run clsDivisionValidate first,
 * and inserts then stamp a GUID into strID before the data layer writes. SaveRow chooses between
 * update and insert from the primary key. Methods that reach the database build their own
 * clsDALDivision per call, so no state is kept between calls.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR;

namespace VALRAVAN
{
    /// <summary>
    /// Declares no fields, so instances carry no state and a new one can be created wherever
    /// needed, as the static GetDivisionPKFromWPK does.
    /// </summary>
    public class clsDivision
    {

        /// <summary>
        /// Overwrites each listed column with zero, false, an empty string or an empty byte array,
        /// so later reads of those typed columns return a value rather than meeting DBNull.
        /// lngPKDivision is left unset. The row object is changed in place, and the ref parameter
        /// is never reassigned. Returns true unless an assignment throws, and in that case the
        /// exception is rethrown.
        /// </summary>
        public bool SetRowDefaults(ref dstDivision.tblDivisionRow rdrDivision)
        {

            bool functionReturnValue = true;

            try
            {

                rdrDivision.lngFKCompany = 0;
                rdrDivision.blnModifiable = false;
                rdrDivision.strDivisionName = "";
                rdrDivision.strShortCode = "";
                rdrDivision.strDivisionGLCode = "";
                rdrDivision.strLogoLocation = "";
                rdrDivision.imgLogo = new byte[] { };
                rdrDivision.lngenmPortalRowStatus = 0;
                rdrDivision.lngWPKDivision = 0;
                rdrDivision.lngFKDivisionPreviousYear = 0;
                rdrDivision.lngenmPortalStatus = 0;
                rdrDivision.strID = "";

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Hands vintPK and the caller's table to clsDALDivision.SelectRow, which fills
        /// rdtDivision; the boolean returned is the data layer's own result.
        /// </summary>
        public bool GetDivisionRow(int vintPK, ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //****************************************
            //* Selects a row by the Primary Key     *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectRow(vintPK, ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                // A SqlException from the data layer goes back to the caller as an exception; a
                // false result reaches the caller only when SelectRow itself returns false.
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Same key lookup as the table overload, but the results land in a
        /// List&lt;Lists.Table.Division&gt;; the SelectRow overload is picked by the argument type.
        /// </summary>
        public bool GetDivisionRow(int vintPK, ref List<Lists.Table.Division> rlsDivision)
        {

            //****************************************
            //* Selects a row by the Primary Key     *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectRow(vintPK, ref rlsDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Loads every division row into rdtDivision through a single SelectRows call, with no
        /// filter applied here.
        /// </summary>
        public bool GetDivisionRows(ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //****************************************
            //* Selects all rows                     *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectRows(ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// List form of the unfiltered load; the caller's list is passed by ref to SelectRows for
        /// filling.
        /// </summary>
        public bool GetDivisionRows(ref List<Lists.Table.Division> rlsDivision)
        {

            //****************************************
            //* Selects all rows                     *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectRows(ref rlsDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Removes the division keyed by vintPK through DeleteRow, with no validation step before
        /// the call.
        /// </summary>
        public bool DeleteDivisionRow(int vintPK)
        {

            //**********************************
            //* Delete a row by the primary key*
            //**********************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.DeleteRow(vintPK);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Removes all division rows in one data layer call; nothing here narrows it by company or
        /// status.
        /// </summary>
        public bool DeleteDivisionRows()
        {

            //*************************************
            //* Delete all rows                   *
            //*************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.DeleteRows();

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Order matters here. Validation runs first and is given rlsBLLMessage. Only if it passes
        /// is strID filled and the insert called, with rintPKRowJustInserted passed by ref for the
        /// new key. A rejected row returns false, keeps its strID as it was and never reaches the
        /// database.
        /// </summary>
        public bool InsertRow(dstDivision.tblDivisionRow vdrDivision, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //****************************************
            //* Inserts a row and returns the PK for *
            //* this row that has just been inserted *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();
            // objDALDivisionValidate holds a clsDivisionValidate, the business rule check, not a
            // data layer object.
            clsDivisionValidate objDALDivisionValidate = new clsDivisionValidate();

            try
            {
                if (objDALDivisionValidate.ValidateDivision(vdrDivision, ref rlsBLLMessage))
                {
                    // The GUID is set after validation, so the validator sees strID as the caller
                    // left it, and before the insert, so the stored row carries the id.
                    InsertDivisionGuid(ref vdrDivision);
                    functionReturnValue = objDALDivision.InsertRow(vdrDivision, ref rintPKRowJustInserted);
                }
                else
                {
                    functionReturnValue = false;
                }
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Object form of the same validate, stamp and insert sequence, applied to a
        /// Lists.Table.Division.
        /// </summary>
        public bool InsertRow(Lists.Table.Division vobjDivision, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //****************************************
            //* Inserts a row and returns the PK for *
            //* this row that has just been inserted *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();
            clsDivisionValidate objDALDivisionValidate = new clsDivisionValidate();

            try
            {
                if (objDALDivisionValidate.ValidateDivision(vobjDivision, ref rlsBLLMessage))
                {
                    // InsertDivisionGuid writes into vobjDivision, and that same object is then
                    // handed to the data layer insert.
                    InsertDivisionGuid(ref vobjDivision);
                    functionReturnValue = objDALDivision.InsertRow(vobjDivision, ref rintPKRowJustInserted);
                }
                else
                {
                    functionReturnValue = false;
                }
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Same validate, stamp and insert order, but rcnn and rtrn go to the data layer so the
        /// insert joins the caller's transaction. This method neither opens, commits nor rolls
        /// back.
        /// </summary>
        public bool InsertRow(dstDivision.tblDivisionRow vdrDivision, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //****************************************
            //* Inserts a row and returns the PK for *
            //* this row that has just been inserted *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();
            clsDivisionValidate objDALDivisionValidate = new clsDivisionValidate();

            try
            {
                if (objDALDivisionValidate.ValidateDivision(vdrDivision, ref rlsBLLMessage))
                {
                    InsertDivisionGuid(ref vdrDivision);
                    functionReturnValue = objDALDivision.InsertRow(vdrDivision, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // On a failed validation nothing is sent over rcnn, so this call leaves the
                    // caller's transaction untouched.
                    functionReturnValue = false;
                }
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Object form of the transactional insert; the connection and transaction pass by ref to
        /// the matching data layer overload.
        /// </summary>
        public bool InsertRow(Lists.Table.Division vobjDivision, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //****************************************
            //* Inserts a row and returns the PK for *
            //* this row that has just been inserted *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();
            clsDivisionValidate objDALDivisionValidate = new clsDivisionValidate();

            try
            {
                if (objDALDivisionValidate.ValidateDivision(vobjDivision, ref rlsBLLMessage))
                {
                    InsertDivisionGuid(ref vobjDivision);
                    functionReturnValue = objDALDivision.InsertRow(vobjDivision, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    functionReturnValue = false;
                }
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Uses the same validator as insert, then updates through the data layer by the row's own
        /// key. Unlike insert, strID is not filled here, so an existing row keeps whatever id it
        /// already has.
        /// </summary>
        public bool UpdateRow(dstDivision.tblDivisionRow vdrDivision, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //****************************************
            //* Updates a row and returns whether    *
            //* it succeeded                         *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();
            clsDivisionValidate objDALDivisionValidate = new clsDivisionValidate();

            try
            {
                if (objDALDivisionValidate.ValidateDivision(vdrDivision, ref rlsBLLMessage))
                    functionReturnValue = objDALDivision.UpdateRow(vdrDivision);
                else
                    functionReturnValue = false;
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Object form of the update; a failed validation returns false without calling the data
        /// layer.
        /// </summary>
        public bool UpdateRow(Lists.Table.Division vobjDivision, ref List<clsBLLMessage> rlsBLLMessage)
        {

            //****************************************
            //* Updates a row and returns whether    *
            //* it succeeded                         *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();
            clsDivisionValidate objDALDivisionValidate = new clsDivisionValidate();

            try
            {
                if (objDALDivisionValidate.ValidateDivision(vobjDivision, ref rlsBLLMessage))
                    functionReturnValue = objDALDivision.UpdateRow(vobjDivision);
                else
                    functionReturnValue = false;
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// rcnn and rtrn are handed by ref to the data layer update; a failed validation returns
        /// false before any SQL runs on the caller's transaction.
        /// </summary>
        public bool UpdateRow(dstDivision.tblDivisionRow vdrDivision, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //****************************************
            //* Updates a row and returns whether    *
            //* it succeeded                         *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();
            clsDivisionValidate objDALDivisionValidate = new clsDivisionValidate();

            try
            {
                if (objDALDivisionValidate.ValidateDivision(vdrDivision, ref rlsBLLMessage))
                    functionReturnValue = objDALDivision.UpdateRow(vdrDivision, ref rcnn, ref rtrn);
                else
                    functionReturnValue = false;
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Object form of the transactional update, with the same validate-then-update order.
        /// </summary>
        public bool UpdateRow(Lists.Table.Division vobjDivision, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //****************************************
            //* Updates a row and returns whether    *
            //* it succeeded                         *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();
            clsDivisionValidate objDALDivisionValidate = new clsDivisionValidate();

            try
            {
                if (objDALDivisionValidate.ValidateDivision(vobjDivision, ref rlsBLLMessage))
                    functionReturnValue = objDALDivision.UpdateRow(vobjDivision, ref rcnn, ref rtrn);
                else
                    functionReturnValue = false;
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Chooses the path from lngPKDivision. A key above zero, say 42, goes to UpdateRow; 0 or a
        /// negative key goes to InsertRow. rintPKRowJustInserted is passed only on the insert path,
        /// so after an update it keeps the caller's value.
        /// </summary>
        public bool SaveRow(dstDivision.tblDivisionRow vdrDivision, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool functionReturnValue = true;

            try
            {
                if (vdrDivision.lngPKDivision > 0)
                    functionReturnValue = this.UpdateRow(vdrDivision, ref rlsBLLMessage);
                else
                    functionReturnValue = this.InsertRow(vdrDivision, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Same key rule applied to vobjDivision.lngPKDivision, routing to the object overloads of
        /// UpdateRow and InsertRow.
        /// </summary>
        public bool SaveRow(Lists.Table.Division vobjDivision, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool functionReturnValue = true;

            try
            {
                if (vobjDivision.lngPKDivision > 0)
                    functionReturnValue = this.UpdateRow(vobjDivision, ref rlsBLLMessage);
                else
                    functionReturnValue = this.InsertRow(vobjDivision, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Same key rule; rcnn and rtrn go to whichever path runs, so several saves can share one
        /// transaction that the caller controls.
        /// </summary>
        public bool SaveRow(dstDivision.tblDivisionRow vdrDivision, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            bool functionReturnValue = true;

            try
            {
                if (vdrDivision.lngPKDivision > 0)
                    functionReturnValue = this.UpdateRow(vdrDivision, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    functionReturnValue = this.InsertRow(vdrDivision, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Object form of the transactional save, with the same split at a key above zero.
        /// </summary>
        public bool SaveRow(Lists.Table.Division vobjDivision, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            bool functionReturnValue = true;

            try
            {
                if (vobjDivision.lngPKDivision > 0)
                    functionReturnValue = this.UpdateRow(vobjDivision, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    functionReturnValue = this.InsertRow(vobjDivision, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Passes vintFK to SelectByFKCompany and returns its result, with rdtDivision filled by
        /// the data layer.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //********************************************
            //* Selects rows by the Foreign Key          *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectByFKCompany(vintFK, ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Passes vintFK unchanged to SelectByFKDivisionPreviousYear, the lookup on the
        /// lngFKDivisionPreviousYear link.
        /// </summary>
        public bool GetRowsByFKDivisionPreviousYear(int vintFK, ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //********************************************
            //* Selects rows by the Foreign Key          *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectByFKDivisionPreviousYear(vintFK, ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// venm is a plain int, so callers pass the numeric value of the status; it reaches
        /// SelectByEnumPortalRowStatus unchanged.
        /// </summary>
        public bool GetRowsByEnumPortalRowStatus(int venm, ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //********************************************
            //* Selects rows by the portal row status    *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectByEnumPortalRowStatus(venm, ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// As with the row status lookup, the int venm goes unchanged to SelectByEnumPortalStatus.
        /// </summary>
        public bool GetRowsByEnumPortalStatus(int venm, ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //********************************************
            //* Selects rows by the portal status        *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectByEnumPortalStatus(venm, ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// GetDivisionPKFromWPK relies on this lookup and reads the first row it returns.
        /// </summary>
        public bool GetRowsByWPKDivision(int vlngWPK, ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //********************************************
            //* Selects rows by the WPK                  *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectByWPKDivision(vlngWPK, ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Deletes through DeleteByFKCompany by company key, with no validation or per-row checks
        /// here.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {

            //********************************************
            //* Deletes rows by the Foreign Key          *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.DeleteByFKCompany(vintFK);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Deletes through DeleteByFKDivisionPreviousYear; the result is the data layer's boolean.
        /// </summary>
        public bool DeleteRowsByFKDivisionPreviousYear(int vintFK)
        {

            //********************************************
            //* Deletes rows by the Foreign Key          *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.DeleteByFKDivisionPreviousYear(vintFK);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// enmOrder is passed unchanged to the data layer, and results use the vwDivisionKeyFields
        /// view table rather than tblDivision.
        /// </summary>
        public bool GetDivisionRowsForKeyFields(ref dstDivisionKeyFields.vwDivisionKeyFieldsDataTable rdtDivision,
            clsEnum.enmDivisionKeyFieldsOrder enmOrder)
        {

            //****************************************
            //* Selects all rows                     *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectRowsForKeyFields(ref rdtDivision, enmOrder);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Inserts a placeholder "(None)" division for a company. This skips validation but gives
        /// the row a GUID through InsertDivisionGuid. rlsBLLMessage is accepted but never written.
        /// </summary>
        public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {

            //****************************************
            //* Inserts a row and returns the PK for *
            //* this row that has just been inserted *
            //****************************************

            bool functionReturnValue = true;
            // The table serves only to produce a correctly typed row; NewRow returns a detached
            // row, and it is never added to dtDivision.
            dstDivision.tblDivisionDataTable dtDivision = new dstDivision.tblDivisionDataTable();
            dstDivision.tblDivisionRow drDivision;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                drDivision = ((dstDivision.tblDivisionRow)(dtDivision.NewRow()));
                drDivision.lngFKCompany = vintFKCompany;
                drDivision.strDivisionName = "(None)";
                // On a fresh row strID holds no value unless the dataset gives it a default.
                // Reading it then throws StrongTypingException, which InsertDivisionGuid catches
                // to assign the GUID.
                InsertDivisionGuid(ref drDivision);
                // Only lngFKCompany, strDivisionName and strID are set; other columns reach the
                // data layer with whatever NewRow gave them, since SetRowDefaults is not called.
                functionReturnValue = objDALDivision.InsertRow(drDivision, ref rintPKRowJustInserted);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Transactional form of InsertNoneRow. The caller owns commit and rollback; validation is
        /// again skipped and the GUID again set.
        /// </summary>
        public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage
            , ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //****************************************
            //* Inserts a row and returns the PK for *
            //* this row that has just been inserted *
            //****************************************

            bool functionReturnValue = true;
            dstDivision.tblDivisionDataTable dtDivision = new dstDivision.tblDivisionDataTable();
            dstDivision.tblDivisionRow drDivision;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {
                // Builds the row the same way as the non-transactional form; only the data layer
                // call differs, by carrying rcnn and rtrn.
                drDivision = ((dstDivision.tblDivisionRow)(dtDivision.NewRow()));
                drDivision.lngFKCompany = vintFKCompany;
                drDivision.strDivisionName = "(None)";
                InsertDivisionGuid(ref drDivision);
                functionReturnValue = objDALDivision.InsertRow(drDivision, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Uses SelectNoneByFKCompany, a separate data layer query from the two other company
        /// lookups; which rows each returns is decided there.
        /// </summary>
        public bool GetNoneByFKCompany(int vintFK, ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //********************************************
            //* Selects rows by the Foreign Key          *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectNoneByFKCompany(vintFK, ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Passes vintFK to SelectDivisionsByFKCompany, a distinct query from SelectByFKCompany,
        /// and returns its result.
        /// </summary>
        public bool GetDivisionsByFKCompany(int vintFK,
            ref dstDivision.tblDivisionDataTable rdtDivision)
        {

            //********************************************
            //* Selects rows by the Foreign Key          *
            //* passed in                                *
            //********************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {

                functionReturnValue = objDALDivision.SelectDivisionsByFKCompany(vintFK, ref rdtDivision);

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Static helper that builds its own clsDivision, looks rows up by WPK and returns the
        /// first row's lngPKDivision. Returns 0 when the lookup returns false; with several matches
        /// only the first in table order is used. Exceptions pass through to the caller.
        /// </summary>
        public static int GetDivisionPKFromWPK(int lngWPKDivision)
        {

            int intFunctionReturn = 0;
            dstDivision.tblDivisionDataTable dtDivision = new dstDivision.tblDivisionDataTable();
            clsDivision objBLLDivision = new clsDivision();

            try
            {

                if (objBLLDivision.GetRowsByWPKDivision(lngWPKDivision, ref dtDivision))
                {
                    // Index 0 is the first row the data layer placed in dtDivision.
                    intFunctionReturn = dtDivision[0].lngPKDivision;
                }

            }
            catch (SqlException svlEx)
            {
                throw svlEx;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return intFunctionReturn;

        }

        /// <summary>
        /// strGlobalId goes to SelectDivisionByGlobalId unchanged; no format check is made here.
        /// </summary>
        public bool GetDivisionRowByGlobalId(string strGlobalId, ref dstDivision.tblDivisionDataTable rdtDivision)
        {
            //****************************************
            //* Selects a row by global id       *
            //****************************************

            bool functionReturnValue = true;
            clsDALDivision objDALDivision = new clsDALDivision();

            try
            {
                functionReturnValue = objDALDivision.SelectDivisionByGlobalId(strGlobalId, ref rdtDivision);
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Fills strID with a new GUID string only when the row has none: null or empty gets a
        /// fresh value, and any other value is kept. Calling it twice therefore leaves an id
        /// unchanged once set. Guid.ToString() gives the 36-character hyphenated form.
        /// </summary>
        public void InsertDivisionGuid(ref dstDivision.tblDivisionRow vdrDivision)
        {
            try
            {
                try
                {
                    if (string.IsNullOrEmpty(vdrDivision.strID))
                    {
                        vdrDivision.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (StrongTypingException)
                {
                    // Reading a DBNull column of a typed row throws StrongTypingException, so that
                    // case is treated like an empty id.
                    vdrDivision.strID = Guid.NewGuid().ToString();
                }
                catch (InvalidCastException)
                {
                    // An InvalidCastException while reading strID gets the same treatment: the id
                    // is replaced with a new GUID.
                    vdrDivision.strID = Guid.NewGuid().ToString();
                }
            }
            catch (Exception)
            {
                // Anything else, such as a NullReferenceException from a null row, is rethrown
                // with its original stack trace.
                throw;
            }
        }
        /// <summary>
        /// Same rule for a Lists.Table.Division; the two caught exceptions apply only if reading
        /// strID throws them.
        /// </summary>
        public void InsertDivisionGuid(ref Lists.Table.Division vobjDivision)
        {
            try
            {
                try
                {
                    if (string.IsNullOrEmpty(vobjDivision.strID))
                    {
                        vobjDivision.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (StrongTypingException)
                {
                    vobjDivision.strID = Guid.NewGuid().ToString();
                }
                catch (InvalidCastException)
                {
                    vobjDivision.strID = Guid.NewGuid().ToString();
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
