/*
 * Business-layer wrapper over clsDALCompanyExtension for company-extension records. Each public
 * method creates its own DAL object and, for inserts and updates, its own
 * clsCompanyExtensionValidate, then forwards to the matching DAL call and returns that call's
 * bool, so the class holds no state between calls. Inserts and updates validate first, adding
 * messages to the caller's rlsBLLMessage list, and reach the database only when validation passes.
 * SaveRow picks update or insert from the row's primary key. CreateCompanyExtensionDefaultRow
 * builds a starter row for a company and inserts it inside a connection and transaction the caller
 * already holds.
 */
using System;
using System.Collections.Generic;


namespace VALRAVAN
{
   /// <summary>
   /// Has no fields, so any instance behaves like any other and a new one can be created for each
   /// call. Most operations come in two forms: one takes a typed tblCompanyExtensionRow and the
   /// other an IXVENOR.Lists.Table.CompanyExtension object. Insert, update and save also come in a
   /// third and fourth form that take a connection and transaction, so the write can join work the
   /// caller has already started.
   /// </summary>
   public class clsCompanyExtension
   {
      #region Custom.cs Custom.cs Custom.cs Custom.cs Custom.cs Custom.cs Custom.cs Custom.cs Custom.cs Custom.cs Custom.cs
        #region CreateCompanyExtensionDefaultRow
        /// <summary>
        /// Builds a detached row for company vintPKCompany, sets four columns and inserts it
        /// through the transactional InsertRow, so the insert commits or rolls back with the
        /// caller's transaction. It returns InsertRow's result: false when validation fails, with
        /// the reasons added to rlsBLLMessage, or the DAL's result otherwise. The caller must have
        /// opened rcnn and begun rtrnCompany before calling, and must commit or roll back
        /// afterwards.
        /// </summary>
        public bool CreateCompanyExtensionDefaultRow(int vintPKCompany, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrnCompany)
        {
            // Stays true only if the call below succeeds; its result replaces this value.
            bool sucsess = true;
            // The transactional InsertRow writes the new key here. The key is never copied back to
            // the caller, so a caller that needs the new record's key must read the row back, for
            // example with GetRowsByFKCompany.
            int rintPKRowJustInserted = 0;
            // A second instance, used only to reach InsertRow. The class has no fields, so this
            // works the same as calling InsertRow on the current instance.
            VALRAVAN.clsCompanyExtension bllCompanyExtension = new VALRAVAN.clsCompanyExtension();
            // This table is used only to produce a row with the tblCompanyExtension schema. The
            // row is never added to the table, and the table is not placed in any dataset.
            IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable tblCompanyExtension = new IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable();
            IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow drwCompanyExtension;

            try
            {
                // NewRow returns a row that is not yet in the table's Rows collection, with each
                // column at its schema default. Only the four columns set below differ from those
                // defaults. SetRowDefaults is not called here, so its wider set of zero and false
                // values does not apply to this row.
                drwCompanyExtension = (IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow)tblCompanyExtension.NewRow();
                // Ties the new extension row to its company. This is the only value here that
                // comes from an argument; the others are fixed.
                drwCompanyExtension.lngFKCompany = vintPKCompany;
                drwCompanyExtension.lngCostings = 0;
                drwCompanyExtension.blnShowRetainedHolidayPay = false;
                drwCompanyExtension.blnBACSListDates = false;

                // Passes the caller's connection and transaction by ref through to the DAL insert.
                // Validation inside InsertRow runs before any SQL, so a row the validator rejects
                // causes no database write and returns false.
                sucsess = bllCompanyExtension.InsertRow(drwCompanyExtension, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrnCompany);
            }
            catch (System.Data.SqlClient.SqlException sqlErr)
            {
                sucsess = false;
                // SQL errors are passed up to the caller, which owns rtrnCompany and can decide
                // whether to roll back the transaction.
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                sucsess = false;
                // Any other failure, including one from the validator, is passed up the same way,
                // so false is returned only when validation rejects the row or the DAL reports
                // failure.
                throw err;
            }
            finally
            {

            }
            // Returns the insert result. Any exception ends the method before this line.
            return sucsess;
        }
        #endregion
        #region SetRowDefaults
        /// <summary>
        /// Overwrites a caller-supplied typed row in place, setting each listed integer and double
        /// column to 0 and each listed bool column to false. lngPKCompanyExtension is not touched,
        /// so SaveRow treats the row the same way before and after this call: a row with key 12
        /// still updates, and a row with key 0 still inserts. It only assigns values, so it returns
        /// true unless an assignment throws, in which case the exception is passed up.
        /// </summary>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow rdrCompanyExtension)
        {
            bool sucsess = true;
            try
            {
                // The company link is reset to 0 as well, so after calling this the caller must
                // set lngFKCompany to a real company before saving.
                rdrCompanyExtension.lngFKCompany = 0;
                // The two lngAutoRepPay columns are zeroed alongside the long run of report flags
                // below.
                rdrCompanyExtension.lngAutoRepPayFreq = 0;
                rdrCompanyExtension.lngAutoRepPayPeriod = 0;
                rdrCompanyExtension.blnPayslip = false;
                rdrCompanyExtension.blnCalculationAudit = false;
                rdrCompanyExtension.blnEeDetailedAEOs = false;
                rdrCompanyExtension.blnEeDecBalances = false;
                rdrCompanyExtension.blnEeP11NIC = false;
                rdrCompanyExtension.blnEeP11Tax = false;
                rdrCompanyExtension.blnEeP11Combo = false;
                rdrCompanyExtension.blnEeAbsenceByDate = false;
                rdrCompanyExtension.blnEeAbsenceByType = false;
                rdrCompanyExtension.blnStatutoryYTD = false;
                rdrCompanyExtension.blnTaxYTD = false;
                rdrCompanyExtension.blnNIYTD = false;
                rdrCompanyExtension.blnStudentLoanYTD = false;
                rdrCompanyExtension.blnIRRemittance = false;
                rdrCompanyExtension.blnIRRemittanceYTD = false;
                rdrCompanyExtension.blnAddDedAnalysis = false;
                rdrCompanyExtension.blnAddDedAnalysisYTD = false;
                rdrCompanyExtension.blnPayrollSummary = false;
                rdrCompanyExtension.blnPayrollSummaryYTD = false;
                rdrCompanyExtension.blnCompDivDepLocTotals = false;
                rdrCompanyExtension.blnCompDivDepLocTotalsYTD = false;
                rdrCompanyExtension.blnPensionSummary = false;
                rdrCompanyExtension.blnPensionSummaryYTD = false;
                rdrCompanyExtension.blnPensionDetails = false;
                rdrCompanyExtension.blnPensionDetailsYTD = false;
                rdrCompanyExtension.blnPaymentSummary = false;
                rdrCompanyExtension.blnAbsenceByPayPeriod = false;
                rdrCompanyExtension.blnAbsenceByPayPeriodYTD = false;
                rdrCompanyExtension.blnCoinAnalysis = false;
                rdrCompanyExtension.blnCashReceiptList = false;
                rdrCompanyExtension.blnAverageHours = false;
                rdrCompanyExtension.blnHolidayCredits = false;
                rdrCompanyExtension.blnDetailedHolidayCredits = false;
                rdrCompanyExtension.blnBACSAuthorisation = false;
                rdrCompanyExtension.blnDepartmentalCosting = false;
                rdrCompanyExtension.blnDepartmentalCostingTotals = false;
                rdrCompanyExtension.blnEeCostReport = false;
                rdrCompanyExtension.blnPensionYTDSummary = false;
                rdrCompanyExtension.blnReconcilliationReport = false;
                rdrCompanyExtension.blnPayslipSummary = false;
                rdrCompanyExtension.blnEeAddressList = false;
                // dblContractorUTR is a double column, so this writes 0.0.
                rdrCompanyExtension.dblContractorUTR = 0;
                rdrCompanyExtension.lngNextCISDue = 0;
                // lngCostings, blnShowRetainedHolidayPay and blnBACSListDates get the same values
                // that CreateCompanyExtensionDefaultRow sets, so both paths agree on these three
                // columns.
                rdrCompanyExtension.lngCostings = 0;
                rdrCompanyExtension.blnShowRetainedHolidayPay = false;
                rdrCompanyExtension.blnBACSListDates = false;
                rdrCompanyExtension.blnEmployeeList = false;
                rdrCompanyExtension.blnChequeList = false;
                rdrCompanyExtension.blnBACSList = false;
                rdrCompanyExtension.blnEmployeeDetailList = false;
                rdrCompanyExtension.blnAEOSummary = false;
                rdrCompanyExtension.blnAutopayList = false;
                // The previous-year link is also set to 0. GetRowsByFKCompanyExtensionPreviousYear
                // and DeleteRowsByFKCompanyExtensionPreviousYear select rows by this column.
                rdrCompanyExtension.lngFKCompanyExtensionPreviousYear = 0;
            }
            catch (System.Data.SqlClient.SqlException sqlErr)
            {
                sucsess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                sucsess = false;
                throw err;
            }
            return sucsess;
        }
        #endregion
      #endregion
      #region Executed.cs Executed.cs Executed.cs Executed.cs Executed.cs Executed.cs Executed.cs Executed.cs Executed.cs

        #region GetCompanyExtensionRow

            #region GetCompanyExtensionRow(int vintPK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
            /// <summary>
            /// Reads the record with key vintPK into the caller's typed table through the DAL's
            /// SelectRow and returns the DAL's bool. The table is passed by ref, so the DAL call
            /// decides how the caller's table is filled. No validation or transaction applies to
            /// reads.
            /// </summary>
            public bool GetCompanyExtensionRow(int vintPK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

                try
                {
                    // The DAL result is the method's result, so whatever the DAL returns for a
                    // missing key is what the caller sees.
                    sucsess = dalCompanyExtension.SelectRow(vintPK, ref rdtCompanyExtension);
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region GetCompanyExtensionRow(int vintPK, ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyExtension> rlsCompanyExtension)
            /// <summary>
            /// The same read as the overload above, but it fills a list of CompanyExtension objects
            /// rather than a typed table. It calls the DAL's SelectRow overload that takes a list.
            /// </summary>
            public bool GetCompanyExtensionRow(int vintPK, ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyExtension> rlsCompanyExtension)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

                try
                {
                    sucsess = dalCompanyExtension.SelectRow(vintPK, ref rlsCompanyExtension);
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
        #endregion
        #region GetCompanyExtensionRows

            #region GetCompanyExtensionRows(ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
            /// <summary>
            /// Loads every company-extension record into the caller's typed table. No filter is
            /// passed, so the size of the result depends only on what is stored.
            /// </summary>
            public bool GetCompanyExtensionRows(ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

                try
                {
                  // The only work done here; the try/catch around it passes on any exception
                  // unchanged in type.
                  sucsess = dalCompanyExtension.SelectRows(ref rdtCompanyExtension);
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region GetCompanyExtensionRows(ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyExtension> rlsCompanyExtension)
            /// <summary>
            /// List version of GetCompanyExtensionRows, filling CompanyExtension objects through
            /// the DAL's list overload of SelectRows.
            /// </summary>
            public bool GetCompanyExtensionRows(ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyExtension> rlsCompanyExtension)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

                try
                {
                  sucsess = dalCompanyExtension.SelectRows(ref rlsCompanyExtension);
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
        #endregion
        #region DeleteCompanyExtensionRow(int vintPK)
        /// <summary>
        /// Deletes the record with key vintPK through the DAL right away. It takes no connection or
        /// transaction, so this delete cannot join a caller's transaction through this method. It
        /// runs no validation and does not look at related rows first.
        /// </summary>
        public bool DeleteCompanyExtensionRow(int vintPK)
        {
            bool sucsess = true;
            IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

            try
            {
                sucsess = dalCompanyExtension.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException sqlErr)
            {
                sucsess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                sucsess = false;
                throw err;
            }
            return sucsess;
        }

        #endregion

        #region DeleteCompanyExtensionRows()
        /// <summary>
        /// Calls the DAL's DeleteRows with no key or filter, so the request covers the whole
        /// company-extension set, not one company.
        /// </summary>
        public bool DeleteCompanyExtensionRows()
        {
            bool sucsess = true;
            IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

            try
            {
                // The DAL's bool becomes the result. Exceptions are passed on to the caller as in
                // the other methods.
                sucsess = dalCompanyExtension.DeleteRows();
            }
            catch (System.Data.SqlClient.SqlException sqlErr)
            {
                sucsess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                sucsess = false;
                throw err;
            }
            return sucsess;
        }

        #endregion

        #region Insert
            #region InsertRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            /// <summary>
            /// Validates the row and inserts it only if validation passes. If validation fails, the
            /// method returns false, the database is not touched, and rintPKRowJustInserted keeps
            /// whatever value the caller passed in. If validation passes, the DAL inserts the row,
            /// writes the new key into rintPKRowJustInserted, and its bool becomes the result.
            /// </summary>
            public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension,
                                  ref int rintPKRowJustInserted,
                                  ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();
                VALRAVAN.clsCompanyExtensionValidate valCompanyExtension = new VALRAVAN.clsCompanyExtensionValidate();

                try
                {
                    // Validation must come first: it is the only gate between the caller's data
                    // and the insert, and its messages go into the caller's rlsBLLMessage list,
                    // which is shared across calls.
                    if (valCompanyExtension.ValidateCompanyExtension(vdrCompanyExtension, ref rlsBLLMessage))
                    {
                        // Runs without a caller-supplied connection or transaction.
                        sucsess = dalCompanyExtension.InsertRow(vdrCompanyExtension, ref rintPKRowJustInserted);
                    }
                    else
                    {
                        // Rejected rows give false with no exception. The caller must inspect
                        // rlsBLLMessage to learn why the row was rejected.
                        sucsess = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region InsertRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            /// <summary>
            /// List-object version of the non-transactional insert. It uses the validator and DAL
            /// overloads that accept a CompanyExtension instead of a typed row, with the same rule:
            /// validate first, insert only on success.
            /// </summary>
            public bool InsertRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension,
                                  ref int rintPKRowJustInserted,
                                  ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();
                VALRAVAN.clsCompanyExtensionValidate valCompanyExtension = new VALRAVAN.clsCompanyExtensionValidate();

                try
                {
                    if (valCompanyExtension.ValidateCompanyExtension(vobjCompanyExtension, ref rlsBLLMessage))
                    {
                        sucsess = dalCompanyExtension.InsertRow(vobjCompanyExtension, ref rintPKRowJustInserted);
                    }
                    else
                    {
                        sucsess = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region InsertRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            /// <summary>
            /// The transactional insert used by CreateCompanyExtensionDefaultRow and by the
            /// matching SaveRow overload. It validates, then inserts using the caller's rcnn and
            /// rtrn, which are passed through by ref, so committing or rolling back stays with the
            /// caller.
            /// </summary>
            public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension,
                                  ref int rintPKRowJustInserted,
                                  ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
                                  ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();
                VALRAVAN.clsCompanyExtensionValidate valCompanyExtension = new VALRAVAN.clsCompanyExtensionValidate();

                try
                {
                    if (valCompanyExtension.ValidateCompanyExtension(vdrCompanyExtension, ref rlsBLLMessage))
                    {
                        // The DAL receives the same connection and transaction objects, so this
                        // insert becomes part of the caller's unit of work.
                        sucsess = dalCompanyExtension.InsertRow(vdrCompanyExtension, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                    }
                    else
                    {
                        sucsess = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region InsertRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            /// <summary>
            /// Transactional insert for a CompanyExtension object: validate, then insert using the
            /// caller's connection and transaction. On rejection it returns false and sends no SQL.
            /// </summary>
            public bool InsertRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension,
                                  ref int rintPKRowJustInserted,
                                  ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
                                  ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();
                VALRAVAN.clsCompanyExtensionValidate valCompanyExtension = new VALRAVAN.clsCompanyExtensionValidate();

                try
                {
                    if (valCompanyExtension.ValidateCompanyExtension(vobjCompanyExtension, ref rlsBLLMessage))
                    {
                        // rintPKRowJustInserted is written only on this branch, through the DAL
                        // call.
                        sucsess = dalCompanyExtension.InsertRow(vobjCompanyExtension, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                    }
                    else
                    {
                        sucsess = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
        #endregion

        #region Update
            #region UpdateRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            /// <summary>
            /// Validates the row and then updates the stored record through the DAL. The record to
            /// update is identified by the row itself, since no separate key is passed. If
            /// validation fails, it returns false with messages in rlsBLLMessage and no update is
            /// sent.
            /// </summary>
            public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension,
                                  ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();
                VALRAVAN.clsCompanyExtensionValidate valCompanyExtension = new VALRAVAN.clsCompanyExtensionValidate();

                try
                {
                    if (valCompanyExtension.ValidateCompanyExtension(vdrCompanyExtension, ref rlsBLLMessage))
                    {
                        // Runs outside any caller transaction, on whatever connection the DAL uses
                        // for this overload.
                        sucsess = dalCompanyExtension.UpdateRow(vdrCompanyExtension);
                    }
                    else
                    {
                        sucsess = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region UpdateRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            /// <summary>
            /// CompanyExtension-object form of the non-transactional update. The validator runs
            /// first, and only a passing object reaches the DAL's UpdateRow.
            /// </summary>
            public bool UpdateRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension,
                                  ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();
                VALRAVAN.clsCompanyExtensionValidate valCompanyExtension = new VALRAVAN.clsCompanyExtensionValidate();

                try
                {
                    if (valCompanyExtension.ValidateCompanyExtension(vobjCompanyExtension, ref rlsBLLMessage))
                    {
                        sucsess = dalCompanyExtension.UpdateRow(vobjCompanyExtension);
                    }
                    else
                    {
                        sucsess = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region UpdateRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            /// <summary>
            /// Transactional update: the same validation gate, then the DAL update on the caller's
            /// rcnn and rtrn, so it commits or rolls back with the other work in that transaction.
            /// </summary>
            public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension,
                                  ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
                                  ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();
                VALRAVAN.clsCompanyExtensionValidate valCompanyExtension = new VALRAVAN.clsCompanyExtensionValidate();

                try
                {
                    if (valCompanyExtension.ValidateCompanyExtension(vdrCompanyExtension, ref rlsBLLMessage))
                    {
                        // Both connection and transaction go to the DAL by ref, matching the
                        // insert overloads.
                        sucsess = dalCompanyExtension.UpdateRow(vdrCompanyExtension, ref rcnn, ref rtrn);
                    }
                    else
                    {
                        sucsess = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion

            #region UpdateRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            /// <summary>
            /// CompanyExtension-object form of the transactional update, used by the last SaveRow
            /// overload when the object already has a key.
            /// </summary>
            public bool UpdateRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension,
                                  ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
                                  ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();
                VALRAVAN.clsCompanyExtensionValidate valCompanyExtension = new VALRAVAN.clsCompanyExtensionValidate();

                try
                {
                    if (valCompanyExtension.ValidateCompanyExtension(vobjCompanyExtension, ref rlsBLLMessage))
                    {
                        // A DAL result of false is returned as is, without adding anything to
                        // rlsBLLMessage.
                        sucsess = dalCompanyExtension.UpdateRow(vobjCompanyExtension, ref rcnn, ref rtrn);
                    }
                    else
                    {
                        sucsess = false;
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
        #endregion

        #region Save

            #region Row

            #region SaveRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            /// <summary>
            /// Chooses between update and insert based on lngPKCompanyExtension. A key of 57 calls
            /// UpdateRow and leaves rintPKRowJustInserted unchanged. A key of 0 or any negative
            /// value, such as -1, calls InsertRow, which sets rintPKRowJustInserted on success. In
            /// both cases validation messages go to rlsBLLMessage and the chosen call's bool
            /// becomes the result.
            /// </summary>
            public bool SaveRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension,
                                ref int rintPKRowJustInserted,
                                ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            {
                bool sucsess = true;

                try
                {
                    // Strictly greater than zero: only positive keys count as existing records,
                    // and every other key takes the insert branch.
                    if (vdrCompanyExtension.lngPKCompanyExtension > 0)
                    {
                        sucsess = UpdateRow(vdrCompanyExtension, ref rlsBLLMessage);
                    }
                    else
                    {
                        // Insert is the only branch that uses rintPKRowJustInserted.
                        sucsess = InsertRow(vdrCompanyExtension, ref rintPKRowJustInserted, ref rlsBLLMessage);
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region SaveRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            /// <summary>
            /// The same update-or-insert choice for a CompanyExtension object, made from its
            /// lngPKCompanyExtension.
            /// </summary>
            public bool SaveRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension,
                                ref int rintPKRowJustInserted,
                                ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
            {
                bool sucsess = true;

                try
                {
                    if (vobjCompanyExtension.lngPKCompanyExtension > 0)
                    {
                        sucsess = UpdateRow(vobjCompanyExtension, ref rlsBLLMessage);
                    }
                    else
                    {
                        sucsess = InsertRow(vobjCompanyExtension, ref rintPKRowJustInserted, ref rlsBLLMessage);
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region SaveRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            /// <summary>
            /// Transactional save: chooses the same way, then calls the transactional UpdateRow or
            /// InsertRow, passing the caller's connection and transaction through so whichever
            /// write runs is part of that transaction.
            /// </summary>
            public bool SaveRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension,
                                ref int rintPKRowJustInserted,
                                ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
                                ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            {
                bool sucsess = true;

                try
                {
                    // This test must read the key before any write, because the insert branch
                    // exists to create the key.
                    if (vdrCompanyExtension.lngPKCompanyExtension > 0)
                    {
                        sucsess = UpdateRow(vdrCompanyExtension, ref rlsBLLMessage, ref rcnn, ref rtrn);
                    }
                    else
                    {
                        sucsess = InsertRow(vdrCompanyExtension, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region SaveRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            /// <summary>
            /// Transactional save for a CompanyExtension object. A positive key routes to the
            /// transactional UpdateRow, and any other key routes to the transactional InsertRow.
            /// </summary>
            public bool SaveRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension,
                                ref int rintPKRowJustInserted,
                                ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
                                ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            {
                bool sucsess = true;

                try
                {
                    if (vobjCompanyExtension.lngPKCompanyExtension > 0)
                    {
                        sucsess = UpdateRow(vobjCompanyExtension, ref rlsBLLMessage, ref rcnn, ref rtrn);
                    }
                    else
                    {
                        // On success the new key comes back through rintPKRowJustInserted, and the
                        // object's own key field is left to the DAL.
                        sucsess = InsertRow(vobjCompanyExtension, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                    }
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion

            #endregion

        #endregion

        #region GetRows by Foreign Keys

            #region public bool GetRowsByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
            /// <summary>
            /// Loads into the caller's typed table the records whose lngFKCompany equals vintFK,
            /// using the DAL's SelectByFKCompany. This is how a caller can find the record that
            /// CreateCompanyExtensionDefaultRow inserted for a company, because that method does
            /// not return the new key.
            /// </summary>
            public bool GetRowsByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

                try
                {
                   // Returns the DAL's bool directly. The table is passed by ref, so the DAL
                   // decides what the caller's table contains afterwards.
                   sucsess = dalCompanyExtension.SelectByFKCompany(vintFK, ref rdtCompanyExtension);
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region public bool GetRowsByFKCompanyExtensionPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
            /// <summary>
            /// Loads the records whose lngFKCompanyExtensionPreviousYear equals vintFK, the column
            /// SetRowDefaults sets to 0.
            /// </summary>
            public bool GetRowsByFKCompanyExtensionPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

                try
                {
                   // Any DAL exception is passed up unchanged in type, as in the other read
                   // methods.
                   sucsess = dalCompanyExtension.SelectByFKCompanyExtensionPreviousYear(vintFK, ref rdtCompanyExtension);
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion

        #endregion

        #region Delete By Foreign Keys

            #region public bool DeleteRowsByFKCompany(int vintFK)
            /// <summary>
            /// Deletes the records linked to company vintFK through the DAL's DeleteByFKCompany. It
            /// takes no connection or transaction, so it cannot be enlisted in a caller's
            /// transaction through this method. A caller deleting a company inside a transaction
            /// would need another route for this step.
            /// </summary>
            public bool DeleteRowsByFKCompany(int vintFK)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

                try
                {
                    // The DAL's bool is the whole result. No validation or message list is
                    // involved in deletes.
                    sucsess = dalCompanyExtension.DeleteByFKCompany(vintFK);
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion
            #region public bool DeleteRowsByFKCompanyExtensionPreviousYear(int vintFK)
            /// <summary>
            /// Deletes the records whose previous-year link equals vintFK. Like the other deletes,
            /// it runs outside any caller transaction and performs no validation.
            /// </summary>
            public bool DeleteRowsByFKCompanyExtensionPreviousYear(int vintFK)
            {
                bool sucsess = true;
                IXVENOR.clsDALCompanyExtension dalCompanyExtension = new IXVENOR.clsDALCompanyExtension();

                try
                {
                    // Any failure is passed up to the caller, which decides how to react. This
                    // method does no cleanup of its own.
                    sucsess = dalCompanyExtension.DeleteByFKCompanyExtensionPreviousYear(vintFK);
                }
                catch (System.Data.SqlClient.SqlException sqlErr)
                {
                    sucsess = false;
                    throw sqlErr;
                }
                catch (System.Exception err)
                {
                    sucsess = false;
                    throw err;
                }
                return sucsess;
            }
            #endregion

        #endregion
      #endregion
   }
}
