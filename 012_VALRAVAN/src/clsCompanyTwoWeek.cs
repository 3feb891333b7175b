/*
 * Works between callers and clsDALCompanyTwoWeek on rows that tie a company to a numbered two-week
 * period with a start date, an end date, a pay date and a previous-year key. Most methods create a
 * fresh data-layer object and pass a key, a typed DataTable or a CompanyTwoWeek list straight
 * through to it. Inserts and updates first run clsCompanyTwoWeekValidate and can join a caller's
 * connection and transaction. GenerateTaxTwoWeeks builds a year of period rows in memory. The
 * other lookups turn a date or period number into a pay date, a period number or a period end
 * date, sharing only a lazily loaded row cache.
 */
using System.Linq;
using System.Data.SqlClient;
using System;
using System.Collections.Generic;

using GalneRen.Payroll;
using GalneRen.Generic.Constants;
using GalneRen.Payroll.Enums;
using GalneRen.Payroll.EnumConversion;
using clsEnumConversion = GalneRen.Payroll.EnumConversion.clsEnumConversion;
using GalneRen.Generic;
using GalneRen.AutoEnrolment.Enums;

using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Every public method returns true or false and hands its data back through ref parameters.
    /// Each catch block rethrows, so an error raised during a call reaches the caller as an
    /// exception rather than as a false result.
    /// </summary>
    public class clsCompanyTwoWeek
    {
        /// <summary>
        /// Row cache for GetPayslipDateFromDateWithinPeriod. It stays null until that method's
        /// first call, which fills it once. Nothing in this class reloads or clears it, so rows
        /// saved later are not seen by the same instance.
        /// </summary>
        private dstCompanyTwoWeek.tblCompanyTwoWeekDataTable dtCompanyTwoWeek;

        /// <summary>
        /// Sets the company key, week number and previous-year key to 0 and the three dates to the
        /// shared default date value. The primary key column is not touched, so a later SaveRow
        /// still chooses insert or update from whatever that key already holds.
        /// </summary>
        public bool SetRowDefaults(ref dstCompanyTwoWeek.tblCompanyTwoWeekRow rdrCompanyTwoWeek)
        {
            bool blnSuccess = true;

            try
            {
                rdrCompanyTwoWeek.lngFKCompany = 0;
                rdrCompanyTwoWeek.lngWeekNumber = 0;
                rdrCompanyTwoWeek.dtmWeekStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrCompanyTwoWeek.dtmWeekEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrCompanyTwoWeek.dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrCompanyTwoWeek.lngFKCompanyTwoWeekPreviousYear = 0;
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Loads the row with primary key vintPK into the caller's typed table, and returns
        /// SelectRow's own true or false unchanged.
        /// </summary>
        public bool GetCompanyTwoWeekRow(int vintPK, ref dstCompanyTwoWeek.tblCompanyTwoWeekDataTable rdtCompanyTwoWeek)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                // A key that matches no row gives whatever result SelectRow chooses for that case;
                // no extra check is made here.
                blnSuccess = objDALCompanyTwoWeek.SelectRow(vintPK, ref rdtCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Same single-row lookup as the DataTable overload, but fills a list of CompanyTwoWeek
        /// objects instead.
        /// </summary>
        public bool GetCompanyTwoWeekRow(int vintPK, ref List<CompanyTwoWeek> rlsCompanyTwoWeek)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.SelectRow(vintPK, ref rlsCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Fills the typed table through SelectRows with no filter argument.
        /// GetPayslipDateFromDateWithinPeriod uses this call to fill its cache, which is why that
        /// method filters by company itself.
        /// </summary>
        public bool GetCompanyTwoWeekRows(ref dstCompanyTwoWeek.tblCompanyTwoWeekDataTable rdtCompanyTwoWeek)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.SelectRows(ref rdtCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// List form of the unfiltered SelectRows load.
        /// </summary>
        public bool GetCompanyTwoWeekRows(ref List<CompanyTwoWeek> rlsCompanyTwoWeek)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.SelectRows(ref rlsCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Deletes the row with primary key vintPK through the data layer and returns its result.
        /// </summary>
        public bool DeleteCompanyTwoWeekRow(int vintPK)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.DeleteRow(vintPK);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Calls DeleteRows with no argument; how many rows it removes is decided by that
        /// data-layer call.
        /// </summary>
        public bool DeleteCompanyTwoWeekRows()
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.DeleteRows();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Validation runs before any database work. If ValidateCompanyTwoWeek fails, false is
        /// returned, its messages are left in rlsBLLMessage for the caller and the data layer is
        /// never called. On success the new key comes back in rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstCompanyTwoWeek.tblCompanyTwoWeekRow vdrCompanyTwoWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();
            clsCompanyTwoWeekValidate objCompanyTwoWeekValidate = new clsCompanyTwoWeekValidate();

            try
            {
                if (objCompanyTwoWeekValidate.ValidateCompanyTwoWeek(vdrCompanyTwoWeek, ref rlsBLLMessage))
                {
                    blnSuccess = objDALCompanyTwoWeek.InsertRow(vdrCompanyTwoWeek, ref rintPKRowJustInserted);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Same validate-then-insert flow for a CompanyTwoWeek object.
        /// </summary>
        public bool InsertRow(CompanyTwoWeek vobjCompanyTwoWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();
            clsCompanyTwoWeekValidate objCompanyTwoWeekValidate = new clsCompanyTwoWeekValidate();

            try
            {
                if (objCompanyTwoWeekValidate.ValidateCompanyTwoWeek(vobjCompanyTwoWeek, ref rlsBLLMessage))
                {
                    blnSuccess = objDALCompanyTwoWeek.InsertRow(vobjCompanyTwoWeek, ref rintPKRowJustInserted);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Same validate-then-insert flow, but rcnn and rtrn are passed on so that the insert runs
        /// on the caller's connection and inside the caller's transaction. Nothing here commits or
        /// rolls back; that stays with whoever opened the transaction.
        /// </summary>
        public bool InsertRow(dstCompanyTwoWeek.tblCompanyTwoWeekRow vdrCompanyTwoWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();
            clsCompanyTwoWeekValidate objCompanyTwoWeekValidate = new clsCompanyTwoWeekValidate();

            try
            {
                if (objCompanyTwoWeekValidate.ValidateCompanyTwoWeek(vdrCompanyTwoWeek, ref rlsBLLMessage))
                {
                    blnSuccess = objDALCompanyTwoWeek.InsertRow(vdrCompanyTwoWeek, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Object form of the transactional insert; a validation failure returns false before rcnn
        /// or rtrn are used.
        /// </summary>
        public bool InsertRow(CompanyTwoWeek vobjCompanyTwoWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();
            clsCompanyTwoWeekValidate objCompanyTwoWeekValidate = new clsCompanyTwoWeekValidate();

            try
            {
                if (objCompanyTwoWeekValidate.ValidateCompanyTwoWeek(vobjCompanyTwoWeek, ref rlsBLLMessage))
                {
                    blnSuccess = objDALCompanyTwoWeek.InsertRow(vobjCompanyTwoWeek, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// The row's own primary key picks the record to change. Validation must pass first;
        /// otherwise false is returned with the reasons in rlsBLLMessage and no update is sent.
        /// </summary>
        public bool UpdateRow(dstCompanyTwoWeek.tblCompanyTwoWeekRow vdrCompanyTwoWeek, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();
            clsCompanyTwoWeekValidate objCompanyTwoWeekValidate = new clsCompanyTwoWeekValidate();

            try
            {
                if (objCompanyTwoWeekValidate.ValidateCompanyTwoWeek(vdrCompanyTwoWeek, ref rlsBLLMessage))
                {
                    blnSuccess = objDALCompanyTwoWeek.UpdateRow(vdrCompanyTwoWeek);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Object form of the validated update.
        /// </summary>
        public bool UpdateRow(CompanyTwoWeek vobjCompanyTwoWeek, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();
            clsCompanyTwoWeekValidate objCompanyTwoWeekValidate = new clsCompanyTwoWeekValidate();

            try
            {
                if (objCompanyTwoWeekValidate.ValidateCompanyTwoWeek(vobjCompanyTwoWeek, ref rlsBLLMessage))
                {
                    blnSuccess = objDALCompanyTwoWeek.UpdateRow(vobjCompanyTwoWeek);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Validated update that runs on the caller's connection and transaction passed through as
        /// rcnn and rtrn.
        /// </summary>
        public bool UpdateRow(dstCompanyTwoWeek.tblCompanyTwoWeekRow vdrCompanyTwoWeek, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();
            clsCompanyTwoWeekValidate objCompanyTwoWeekValidate = new clsCompanyTwoWeekValidate();

            try
            {
                if (objCompanyTwoWeekValidate.ValidateCompanyTwoWeek(vdrCompanyTwoWeek, ref rlsBLLMessage))
                {
                    blnSuccess = objDALCompanyTwoWeek.UpdateRow(vdrCompanyTwoWeek, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Object form of the transactional validated update.
        /// </summary>
        public bool UpdateRow(CompanyTwoWeek vobjCompanyTwoWeek, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();
            clsCompanyTwoWeekValidate objCompanyTwoWeekValidate = new clsCompanyTwoWeekValidate();

            try
            {
                if (objCompanyTwoWeekValidate.ValidateCompanyTwoWeek(vobjCompanyTwoWeek, ref rlsBLLMessage))
                {
                    blnSuccess = objDALCompanyTwoWeek.UpdateRow(vobjCompanyTwoWeek, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Picks the write by primary key. A key above 0 is treated as an existing row and goes to
        /// UpdateRow; a key of 0 or below goes to InsertRow. rintPKRowJustInserted is passed only
        /// on the insert path, so after an update it keeps the caller's value.
        /// </summary>
        public bool SaveRow(dstCompanyTwoWeek.tblCompanyTwoWeekRow vdrCompanyTwoWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;

            try
            {
                if (vdrCompanyTwoWeek.lngPKCompanyTwoWeek > 0)
                {
                    blnSuccess = this.UpdateRow(vdrCompanyTwoWeek, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccess = this.InsertRow(vdrCompanyTwoWeek, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Same key test as the row overload: a key above 0 updates, any other key inserts.
        /// </summary>
        public bool SaveRow(CompanyTwoWeek vobjCompanyTwoWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;

            try
            {
                if (vobjCompanyTwoWeek.lngPKCompanyTwoWeek > 0)
                {
                    blnSuccess = this.UpdateRow(vobjCompanyTwoWeek, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccess = this.InsertRow(vobjCompanyTwoWeek, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Transactional save. Both branches pass rcnn and rtrn on, so either write joins the
        /// caller's transaction.
        /// </summary>
        public bool SaveRow(dstCompanyTwoWeek.tblCompanyTwoWeekRow vdrCompanyTwoWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;

            try
            {
                if (vdrCompanyTwoWeek.lngPKCompanyTwoWeek > 0)
                {
                    blnSuccess = this.UpdateRow(vdrCompanyTwoWeek, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = this.InsertRow(vdrCompanyTwoWeek, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Object form of the transactional save, with the same rule that a key above 0 means
        /// update.
        /// </summary>
        public bool SaveRow(CompanyTwoWeek vobjCompanyTwoWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;

            try
            {
                if (vobjCompanyTwoWeek.lngPKCompanyTwoWeek > 0)
                {
                    blnSuccess = this.UpdateRow(vobjCompanyTwoWeek, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = this.InsertRow(vobjCompanyTwoWeek, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Fills the table through SelectByFKCompany with vintFK. GetPeriodFromDate and
        /// GetPayPeriodEndDateFromDateWithinPeriod scan this result in the order the data layer
        /// returns it, so that order decides which row they match first.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref dstCompanyTwoWeek.tblCompanyTwoWeekDataTable rdtCompanyTwoWeek)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.SelectByFKCompany(vintFK, ref rdtCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Fills the table through SelectByFKCompanyTwoWeekPreviousYear, using vintFK as the
        /// previous-year key.
        /// </summary>
        public bool GetRowsByFKCompanyTwoWeekPreviousYear(int vintFK, ref dstCompanyTwoWeek.tblCompanyTwoWeekDataTable rdtCompanyTwoWeek)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.SelectByFKCompanyTwoWeekPreviousYear(vintFK, ref rdtCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Deletes through DeleteByFKCompany with vintFK as the company key.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.DeleteByFKCompany(vintFK);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Deletes through DeleteByFKCompanyTwoWeekPreviousYear with vintFK as the previous-year
        /// key.
        /// </summary>
        public bool DeleteRowsByFKCompanyTwoWeekPreviousYear(int vintFK)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.DeleteByFKCompanyTwoWeekPreviousYear(vintFK);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Builds a year of period rows in rdtCompanyTwoWeek from the pay date and period end date
        /// of week 2, and writes nothing to the database. Each later row sits exactly 14 days after
        /// the one before. Only the final row's pay date can be capped.
        /// </summary>
        public bool GenerateTaxTwoWeeks(DateTime vdtmPayslipDateForWeek2, DateTime vdtmPayPeriodEndDateForWeek2, ref dstCompanyTwoWeek.tblCompanyTwoWeekDataTable rdtCompanyTwoWeek, int vintFKCompany)
        {
            bool blnSuccess = true;

            try
            {
                // Clearing first means repeated calls replace the rows rather than append to them.
                rdtCompanyTwoWeek.Clear();

                dstCompanyTwoWeek.tblCompanyTwoWeekRow drCompanyTwoWeek = (dstCompanyTwoWeek.tblCompanyTwoWeekRow)rdtCompanyTwoWeek.NewRow();
                drCompanyTwoWeek.lngFKCompany = vintFKCompany;
                // Week 2 uses the given dates as they are; only its start is derived.
                drCompanyTwoWeek.lngWeekNumber = 2;
                drCompanyTwoWeek.dtmPayDate = vdtmPayslipDateForWeek2;
                drCompanyTwoWeek.dtmWeekEndDate = vdtmPayPeriodEndDateForWeek2;
                // A period covers 14 days counting both ends. For example, an end date on day 13
                // gives a start date on day 0.
                drCompanyTwoWeek.dtmWeekStartDate = drCompanyTwoWeek.dtmWeekEndDate.AddDays(-13);
                rdtCompanyTwoWeek.Rows.Add(drCompanyTwoWeek);

                // intCount runs from 2 to 27 and the week number is intCount * 2, so weeks 4 to 54
                // are added. With week 2, the table ends with 27 rows in week order.
                for (int intCount = 2; intCount <= 27; intCount++)
                {
                    drCompanyTwoWeek = (dstCompanyTwoWeek.tblCompanyTwoWeekRow)rdtCompanyTwoWeek.NewRow();
                    drCompanyTwoWeek.lngFKCompany = vintFKCompany;
                    drCompanyTwoWeek.lngWeekNumber = intCount * 2;

                    DateTime dtmPayDate;
                    dtmPayDate = vdtmPayslipDateForWeek2;
                    // Offsets are counted from the week 2 dates, not from the previous row.
                    // intCount 3 (week 6) gives week 2's pay date plus 28 days, and intCount 27
                    // (week 54) gives plus 364 days. The end date below follows the same steps.
                    dtmPayDate = dtmPayDate.AddDays((intCount - 1) * 14);
                    drCompanyTwoWeek.dtmPayDate = dtmPayDate;                    

                    DateTime dtmWeekEndDate;
                    dtmWeekEndDate = vdtmPayPeriodEndDateForWeek2;
                    dtmWeekEndDate = dtmWeekEndDate.AddDays((intCount - 1) * 14);
                    drCompanyTwoWeek.dtmWeekEndDate = dtmWeekEndDate;

                    DateTime dtmWeekStartDate;
                    dtmWeekStartDate = drCompanyTwoWeek.dtmWeekEndDate;
                    dtmWeekStartDate = dtmWeekStartDate.AddDays(-13);
                    drCompanyTwoWeek.dtmWeekStartDate = dtmWeekStartDate;

                    // Only the last row, week 54, goes through the cap below.
                    if (intCount == 27)
                    {
                        String strCutOffDate;
                        DateTime dtmCutOffDate;
                        // The last four characters of the formatted pay date are its year. That
                        // year is joined after day 05 and month 04 and parsed with the same
                        // pattern, giving 5 April of the pay date's own year.
                        String strCutOffDateFull = drCompanyTwoWeek.dtmPayDate.ToString("dd/MM/yyyy");
                        strCutOffDate = strCutOffDateFull.Substring(strCutOffDateFull.Length - 4);
                        strCutOffDate = "05/04/" + strCutOffDate;
                        dtmCutOffDate = DateTime.ParseExact(strCutOffDate, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture);

                        // A week 54 pay date later than that 5 April is pulled back to it; an
                        // earlier or equal one is kept. Start and end dates are never capped.
                        if (drCompanyTwoWeek.dtmPayDate > dtmCutOffDate)
                        {
                            drCompanyTwoWeek.dtmPayDate = dtmCutOffDate;
                        }
                    }

                    rdtCompanyTwoWeek.Rows.Add(drCompanyTwoWeek);
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }
            finally
            {
            }

            return blnSuccess;
        }

        /// <summary>
        /// Maps a date to the pay date of the period it falls in for company vintPKCompany. A date
        /// from one year after the tax-year start constant onward gets the date plus 14 days with
        /// no lookup. An earlier date becomes a tax week number, is rounded up to even and is
        /// matched in the cached rows.
        /// </summary>
        public bool GetPayslipDateFromDateWithinPeriod(DateTime dtmDateInPeriod, ref DateTime dtmPayslipDate, int vintPKLUTaxYear, int vintPKCompany)
        {
            bool blnSuccess = true;
            // A separate instance does the loading, but the rows land in this instance's cache
            // because the field is passed by ref.
            clsCompanyTwoWeek objCompanyTwoWeek = new clsCompanyTwoWeek();
            clsDate objDate = new clsDate();
            int intTaxWeek = 0;
            
            try
            {
                // The cache is filled only on the first call and then reused. Its rows are not
                // filtered by company, so the lookup below also tests lngFKCompany.
                if (this.dtCompanyTwoWeek == null)
                {
                    this.dtCompanyTwoWeek = new dstCompanyTwoWeek.tblCompanyTwoWeekDataTable();
                    blnSuccess = objCompanyTwoWeek.GetCompanyTwoWeekRows(ref this.dtCompanyTwoWeek);
                }

                // For example, a date three days past that boundary returns a date 14 days later,
                // with its time of day kept, and true.
                if (dtmDateInPeriod >= Convert.ToDateTime(clsConstTaxYear.clsDates.dtmTaxYearStart.AddYears(1)))
                {
                    dtmPayslipDate = dtmDateInPeriod.AddDays(14);
                }
                else
                {
                    // If loading the cache reported false, the lookup is skipped and false is
                    // returned with dtmPayslipDate unchanged.
                    if (blnSuccess == true)
                    {
                        intTaxWeek = objDate.GetTaxWeekNumberFromDate(dtmDateInPeriod);

                        // Periods are keyed by even week numbers, so an odd tax week joins the
                        // period that ends in the following week. Week 3 becomes 4, week 4 stays
                        // 4, and week 53 becomes 54.
                        if ((intTaxWeek % 2) > 0)
                        {
                            intTaxWeek += 1;
                        }

                        // With no row for this week and company, false is returned.
                        var drCompanyTwoWeek = this.dtCompanyTwoWeek.Where(d => d.lngWeekNumber == intTaxWeek && d.lngFKCompany == vintPKCompany).FirstOrDefault();
                        blnSuccess = drCompanyTwoWeek != null;
                        if (blnSuccess)
                        {
                            dtmPayslipDate = drCompanyTwoWeek.dtmPayDate;
                            // The pay date takes on the hour and minute of dtmDateInPeriod but not
                            // its seconds. An input at 14:30:45 gives the row's pay date plus 14
                            // hours and 30 minutes.
                            dtmPayslipDate = dtmPayslipDate.AddHours(dtmDateInPeriod.Hour);
                            dtmPayslipDate = dtmPayslipDate.AddMinutes(dtmDateInPeriod.Minute);
                        }
                    }
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }
            finally
            {
            }

            return blnSuccess;
        }

        /// <summary>
        /// Fetches the rows for one company and one week number. The callers below read Rows[0]
        /// after a true result, so a true result here has to come with at least one row.
        /// </summary>
        public bool GetCompanyTwoWeekByCompanyWeekNumber(ref dstCompanyTwoWeek.tblCompanyTwoWeekDataTable rdtCompanyTwoWeek, int vlngFKCompany, int vlngWeekNumber)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.SelectCompanyTwoWeekByCompanyWeekNumber(vlngFKCompany, vlngWeekNumber, ref rdtCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Finds the pay date of the period before vintPayPeriod for a company. Period numbers step
        /// by 2, so period 8 reads the week 6 row. Period 2 has no earlier row, so its own pay date
        /// is moved back by the frequency's increment in months instead.
        /// </summary>
        public bool GetPayslipDateForPreviousTwoWeekFromPayPeriod(int vlngPKCompany,
                                                                  int vintPayPeriod,
                                                                  PayFrequency venmPayFrequency,
                                                                  ref DateTime rdtmPayslipDate)
        {
            bool blnSuccess = true;

            try
            {
                int intWeekNo;
                clsCompanyTwoWeek objCompanyTwoWeek = new clsCompanyTwoWeek();
                // A new local table is used, so the lookups here never read or change the cache
                // field.
                dstCompanyTwoWeek.tblCompanyTwoWeekDataTable dtCompanyTwoWeek = new dstCompanyTwoWeek.tblCompanyTwoWeekDataTable();
                dstCompanyTwoWeek.tblCompanyTwoWeekRow drCompanyTwoWeek;
                clsEnumConversion objEnumConversion = new clsEnumConversion();
                int intMonthlyUpliftForwards = 0;

                intWeekNo = vintPayPeriod - 2;

                // Any frequency other than monthly sets the result to false, and nothing later
                // sets it back to true. The lookups below still run and may still write
                // rdtmPayslipDate.
                if (venmPayFrequency != PayFrequency.PayFrequencyMonthly)
                {
                    blnSuccess = false;
                }

                if (vintPayPeriod == 2)
                {
                    // GetIncrementFromPayFrequencyEnum supplies a month count n. Negating it makes
                    // AddMonths step back, so with n = 1 the week 2 pay date becomes the same day
                    // one month earlier. AddMonths moves a day that does not exist in the target
                    // month to that month's last day.
                    if (objEnumConversion.GetIncrementFromPayFrequencyEnum(venmPayFrequency, ref intMonthlyUpliftForwards))
                    {
                        if (objCompanyTwoWeek.GetCompanyTwoWeekByCompanyWeekNumber(ref dtCompanyTwoWeek,
                                                                                    vlngPKCompany,
                                                                                    vintPayPeriod))
                        {
                            // On a true lookup the first returned row is taken as the period's
                            // row.
                            drCompanyTwoWeek = (dstCompanyTwoWeek.tblCompanyTwoWeekRow)dtCompanyTwoWeek.Rows[0];
                            rdtmPayslipDate = drCompanyTwoWeek.dtmPayDate;

                            intMonthlyUpliftForwards *= -1;
                            rdtmPayslipDate = rdtmPayslipDate.AddMonths(intMonthlyUpliftForwards);
                        }
                        else
                        {
                            blnSuccess = false;
                        }
                    }
                    else
                    {
                        blnSuccess = false;
                    }
                }
                else
                {
                    // For any other period the row for week vintPayPeriod - 2 is read directly. A
                    // period with no such row gives false and leaves rdtmPayslipDate as the caller
                    // passed it.
                    if (objCompanyTwoWeek.GetCompanyTwoWeekByCompanyWeekNumber(ref dtCompanyTwoWeek,
                                                                                vlngPKCompany,
                                                                                intWeekNo))
                    {
                        drCompanyTwoWeek = (dstCompanyTwoWeek.tblCompanyTwoWeekRow)dtCompanyTwoWeek.Rows[0];
                        rdtmPayslipDate = drCompanyTwoWeek.dtmPayDate;
                    }
                    else
                    {
                        blnSuccess = false;
                    }
                }
            }
            catch (Exception errGen)
            {
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Passes the company and the date to SelectNextByFKCompanyAndDate; which row counts as
        /// next is decided by that query.
        /// </summary>
        public bool GetNextCompanyTwoWeekRowByDate(int vintFKCompany, DateTime vdtmDate, ref dstCompanyTwoWeek.tblCompanyTwoWeekDataTable rdtCompanyTwoWeek)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.SelectNextByFKCompanyAndDate(vintFKCompany, vdtmDate, ref rdtCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Passes the company and the date to SelectLastByFKCompanyAndDate; which row counts as
        /// last is decided by that query.
        /// </summary>
        public bool GetLastCompanyTwoWeekRowByDate(int vintFKCompany, DateTime vdtmDate, ref dstCompanyTwoWeek.tblCompanyTwoWeekDataTable rdtCompanyTwoWeek)
        {
            bool blnSuccess = true;
            clsDALCompanyTwoWeek objDALCompanyTwoWeek = new clsDALCompanyTwoWeek();

            try
            {
                blnSuccess = objDALCompanyTwoWeek.SelectLastByFKCompanyAndDate(vintFKCompany, vdtmDate, ref rdtCompanyTwoWeek);
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Puts into rintPeriod the week number of the company's period that holds vdtmDate, using
        /// a matching rule chosen by vlngenmPayPeriodPRPType. Rows are scanned in the order
        /// GetRowsByFKCompany returns them and the first match wins. For AE and CIS, no match or no
        /// rows leaves the result false and rintPeriod unchanged.
        /// </summary>
        public bool GetPeriodFromDate(int vlngPKCompany, PayPeriodPRPType vlngenmPayPeriodPRPType, DateTime vdtmDate, ref int rintPeriod)
        {
            // Starts as false, unlike the other methods, so only a matching row or the monthly
            // call below can make it true.
            bool blnSuccess = false;

            try
            {
                clsPay objPay = new clsPay();
                clsCompanyTwoWeek objCompanyTwoWeek = new clsCompanyTwoWeek();
                dstCompanyTwoWeek.tblCompanyTwoWeekDataTable dtCompanyTwoWeek = new dstCompanyTwoWeek.tblCompanyTwoWeekDataTable();
                clsEnumConversion objEnumConversion = new clsEnumConversion();

                if (objCompanyTwoWeek.GetRowsByFKCompany(vlngPKCompany, ref dtCompanyTwoWeek))
                {
                    foreach (dstCompanyTwoWeek.tblCompanyTwoWeekRow drCompanyTwoWeek in dtCompanyTwoWeek.Rows)
                    {
                        if (vlngenmPayPeriodPRPType == PayPeriodPRPType.AE)
                        {
                            // AE uses the period window with both ends included: a date equal to
                            // dtmWeekStartDate or dtmWeekEndDate belongs to that row.
                            if (vdtmDate >= drCompanyTwoWeek.dtmWeekStartDate && vdtmDate <= drCompanyTwoWeek.dtmWeekEndDate)
                            {
                                rintPeriod = drCompanyTwoWeek.lngWeekNumber;
                                blnSuccess = true;
                                break;
                            }
                        }
                        else if (vlngenmPayPeriodPRPType == PayPeriodPRPType.CIS)
                        {
                            // CIS ignores the start and end dates and uses the seven days up to
                            // the pay date. With pay date P, dates after P minus 7 days up to P
                            // match; P minus 7 days itself does not.
                            if (vdtmDate > drCompanyTwoWeek.dtmPayDate.AddDays(-7) && vdtmDate <= drCompanyTwoWeek.dtmPayDate)
                            {
                                rintPeriod = drCompanyTwoWeek.lngWeekNumber;
                                blnSuccess = true;
                                break;
                            }
                        }
                        else
                        {
                            // Any other type ignores the rows and asks clsPay for a monthly period
                            // from the date. The break stops the loop after the first row, so this
                            // call happens only when the company has at least one row.
                            blnSuccess = objPay.GetTaxWMFromPayslipDate(vdtmDate, PayFrequency.PayFrequencyMonthly, ref rintPeriod);
                            break;
                        }
                    }
                }


            }
            catch (Exception errGen)
            {
                throw errGen;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Finds the end date of the period holding dtmDateInPeriod from the company's rows in
        /// table order, where LastOrDefault is the last row returned. It returns true unless an
        /// exception is thrown, even when no branch writes rdtmPayPeriodEndDate. The last row's
        /// dates are read directly, so the company needs at least one row.
        /// </summary>
        public bool GetPayPeriodEndDateFromDateWithinPeriod(int vintPKCompany, DateTime dtmDateInPeriod, ref DateTime rdtmPayPeriodEndDate)
        {
            bool blnSuccess = true;
            clsCompanyTwoWeek objCompanyTwoWeek = new clsCompanyTwoWeek();
            dstCompanyTwoWeek.tblCompanyTwoWeekDataTable dtCompanyTwoWeek = new dstCompanyTwoWeek.tblCompanyTwoWeekDataTable();

            try
            {
                // If the company lookup reports false, none of the steps below run and true is
                // still returned with the output unchanged.
                if (objCompanyTwoWeek.GetRowsByFKCompany(vintPKCompany, ref dtCompanyTwoWeek))
                {
                    // A date from the tax-year end constant onward gets the last row's end date
                    // plus 7 days. For example, a last end on day 364 gives day 371.
                    if (dtmDateInPeriod >= Convert.ToDateTime(clsConstTaxYear.clsDates.dtmTaxYearEnd))
                    {
                        rdtmPayPeriodEndDate = dtCompanyTwoWeek.LastOrDefault().dtmWeekEndDate.AddDays(7);
                    }
                    else if (dtmDateInPeriod >= Convert.ToDateTime(dtCompanyTwoWeek.LastOrDefault().dtmWeekEndDate))
                    {
                        rdtmPayPeriodEndDate = dtCompanyTwoWeek.LastOrDefault().dtmWeekEndDate;
                    }
                    else
                    {
                        // IndexOf gives -1 when no row is found, so only an unmatched date falls
                        // through to the next test.
                        if (dtCompanyTwoWeek.Rows.IndexOf(dtCompanyTwoWeek.Where(c => c.dtmPayDate == dtmDateInPeriod).FirstOrDefault()) >= 0)
                        {
                            // The matched row's pay date equals the date, so this >= test holds
                            // and that row's end date is used.
                            if (dtmDateInPeriod >= Convert.ToDateTime(dtCompanyTwoWeek.Where(c => c.dtmPayDate == dtmDateInPeriod).FirstOrDefault().dtmPayDate))
                            {
                                rdtmPayPeriodEndDate = dtCompanyTwoWeek.Where(c => c.dtmPayDate == dtmDateInPeriod).FirstOrDefault().dtmWeekEndDate;
                            }
                            else
                            {
                                rdtmPayPeriodEndDate = dtCompanyTwoWeek.Where(c => c.dtmWeekStartDate < dtmDateInPeriod && c.dtmWeekEndDate >= dtmDateInPeriod).FirstOrDefault().dtmWeekEndDate;
                            }
                        }
                        else if (dtCompanyTwoWeek.Rows.IndexOf(dtCompanyTwoWeek.Where(c => c.dtmPayDate > dtmDateInPeriod).FirstOrDefault()) >= 0)
                        {
                            // This compares the date with a pay date later than it, so the test
                            // does not hold and the end date comes from the window test in the
                            // other branch.
                            if (dtmDateInPeriod >= Convert.ToDateTime(dtCompanyTwoWeek.Where(c => c.dtmPayDate > dtmDateInPeriod).FirstOrDefault().dtmPayDate))
                            {
                                rdtmPayPeriodEndDate = dtCompanyTwoWeek.Where(c => c.dtmPayDate > dtmDateInPeriod).FirstOrDefault().dtmWeekEndDate;
                            }
                            else
                            {
                                // The end date comes from the row whose start and end both include
                                // the date. If no row's window holds it, FirstOrDefault returns
                                // null and reading dtmWeekEndDate throws, which the catch
                                // rethrows.
                                rdtmPayPeriodEndDate = dtCompanyTwoWeek.Where(c => c.dtmWeekStartDate <= dtmDateInPeriod && c.dtmWeekEndDate >= dtmDateInPeriod).FirstOrDefault().dtmWeekEndDate;
                            }
                        }
                    }
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception errGen)
            {
                blnSuccess = false;
                throw errGen;
            }
            finally
            {
            }

            return blnSuccess;
        }
    }
}
