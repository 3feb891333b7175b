/*
 * Wraps calls to clsDALEOYTotal and clsCompany for EOY total rows, which are handled either as
 * typed dstEOYTotal.tblEOYTotalRow rows or as EOYTotal objects. Inserts and updates pass through
 * clsEOYTotalValidate first, and inserts get a GUID string in strID before the DAL call. SaveRow
 * picks insert or update from the primary key, and CreateDefaultEOYTotalRowsForCompany inserts a
 * full set of month rows inside a caller's transaction. The class has no fields; each method
 * builds its own helpers. Exceptions are always rethrown, so a false return reports a failed
 * validation or a false result from the called layer.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;
using System.Collections.Generic;
using IXVENOR.Lists.Table;
using System.Data.Common;

namespace VALRAVAN
{
    /// <summary>
    /// Holds no state: every method creates its own DAL, validator or clsCompany instance. Any
    /// instance can therefore be used for any call, and calls need no particular order.
    /// </summary>
    public class clsEOYTotal
    {
        /// <summary>
        /// Inserts 13 rows for one company, with month numbers 0 to 12, through the transactional
        /// InsertRow overload. This method neither commits nor rolls back rcnn or rtrnCompany; that
        /// stays with the caller that owns them, including after an exception.
        /// </summary>
        public bool CreateDefaultEOYTotalRowsForCompany(int vintPKCompany, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrnCompany)
        {
            bool blnReturn = true;
            // InsertRow runs on a separate instance. Because the class holds no state, this gives
            // the same result as calling it on this instance.
            clsEOYTotal objEOYTotalBLL = new clsEOYTotal();
            // The table serves only to create correctly typed rows. Rows from NewRow are never
            // added to it, so it stays empty, and columns that are not set keep their DataColumn
            // defaults.
            dstEOYTotal.tblEOYTotalDataTable dtEOYTotal = new dstEOYTotal.tblEOYTotalDataTable();
            dstEOYTotal.tblEOYTotalRow drEOYTotal;

            // Each insert writes its new key here, and the next month overwrites it. Only the last
            // month's key remains, and it is not returned to the caller.
            int intRowJustInserted = 0;

            try
            {
                // The loop runs from 0 up to and including 12, so it makes 13 passes: month 0 plus
                // months 1 to 12.
                for (int i = 0; i <= 12; i++)
                {

                    drEOYTotal = (dstEOYTotal.tblEOYTotalRow)dtEOYTotal.NewRow();
                    drEOYTotal.lngFKCompany = vintPKCompany;
                    drEOYTotal.lngMonthNumber = i;
                    // The non-short-circuit &= still calls InsertRow after an earlier month has
                    // failed. For example, if month 3 fails validation, months 4 to 12 are still
                    // inserted and the result ends up false. Messages from all 13 validations
                    // collect in the same rlsBLLMessage list.
                    blnReturn &= objEOYTotalBLL.InsertRow(drEOYTotal, ref intRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrnCompany);
                }
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                // The caller's transaction may already hold some of the month rows when this
                // rethrows.
                throw (objException);
            }
            catch (Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            finally
            {

            }
            // The result is true only when all 13 InsertRow calls returned true.
            return blnReturn;
        }


        //Get SPX Data
        public bool GetRowsByFKCompanyAndMonthNumber(int vintFK, int vintMonthPeriod, ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectByFKCompanyAndMonthNumber(vintFK, vintMonthPeriod, ref rdtEOYTotal);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Reads one company's dblApprenticeLevyCreditYTD value for one month period and returns it
        /// through the ref parameter.
        /// </summary>
        public bool GetApprenticeLevyCreditYTDByFKCompanyAndMonthNumber(int vintFKCompany, int vintMonthPeriod, ref double rdblApprenticeLevyCreditYTD)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            // A new empty table is used, so the only rows read are the ones this select returns.
            dstEOYTotal.tblEOYTotalDataTable dtEOYTotal = new dstEOYTotal.tblEOYTotalDataTable();

            try
            {
                // If the select returns false, rdblApprenticeLevyCreditYTD keeps the value the
                // caller passed in, and blnReturn stays true.
                if (objEOYTotalDAL.SelectByFKCompanyAndMonthNumber(vintFKCompany, vintMonthPeriod, ref dtEOYTotal))
                {
                    // The value comes from the first row only. Any further rows the select
                    // returned are ignored.
                    rdblApprenticeLevyCreditYTD = dtEOYTotal[0].dblApprenticeLevyCreditYTD;
                }
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Works the same way as the credit lookup above but reads dblApprenticeLevyAllowanceYTD.
        /// When the select returns false, the caller's value is left unchanged and the method still
        /// returns true.
        /// </summary>
        public bool GetApprenticeLevyAllowanceYTDByFKCompanyAndMonthNumber(int vintFKCompany, int vintMonthPeriod, ref double rdblApprenticeLevyAllowanceYTD)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            dstEOYTotal.tblEOYTotalDataTable dtEOYTotal = new dstEOYTotal.tblEOYTotalDataTable();

            try
            {
                if (objEOYTotalDAL.SelectByFKCompanyAndMonthNumber(vintFKCompany, vintMonthPeriod, ref dtEOYTotal))
                {
                    rdblApprenticeLevyAllowanceYTD = dtEOYTotal[0].dblApprenticeLevyAllowanceYTD;
                }
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Returns the DAL's summed apprentice levy paid for a company up to the given month
        /// period. Periods of 1 or below never reach the database.
        /// </summary>
        public bool GetEOYTotalsCumulativeApprenticeLevyPaidByFKCompanyAndMonthNumberSUM(int vintFKCompany, int vintMonthPeriod, ref double rdblSumOfApprenticeLevyPaid)
        {
            bool blnReturn = true;

            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                // Example: a period of 5 calls the DAL with 5. A period of 1, 0 or a negative
                // number takes the else branch instead.
                if (vintMonthPeriod > 1)
                {
                    blnReturn = objEOYTotalDAL.SelectEOYTotalsCumulativeApprenticeLevyPaidByFKCompanyAndMonthNumberSUM(vintFKCompany, vintMonthPeriod, ref rdblSumOfApprenticeLevyPaid);
                }
                else
                {
                    // For periods of 1 or below the sum is set to 0 and blnReturn stays true.
                    rdblSumOfApprenticeLevyPaid = 0;
                }
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }

            return blnReturn;
        }

        /// <summary>
        /// Same guard as the paid sum: for period 4 the DAL computes the credit sum, while for
        /// period 1 or lower the sum is 0 with no database call.
        /// </summary>
        public bool GetEOYTotalsCumulativeApprenticeLevyCreditByFKCompanyAndMonthNumberSUM(int vintFKCompany, int vintMonthPeriod, ref double rdblSumOfApprenticeLevyCredit)
        {
            bool blnReturn = true;

            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                if (vintMonthPeriod > 1)
                {
                    // Only in this branch can the result become false, and then only if the DAL
                    // returns false.
                    blnReturn = objEOYTotalDAL.SelectEOYTotalsCumulativeApprenticeLevyCreditByFKCompanyAndMonthNumberSUM(vintFKCompany, vintMonthPeriod, ref rdblSumOfApprenticeLevyCredit);
                }
                else
                {
                    rdblSumOfApprenticeLevyCredit = 0;
                }
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }

            return blnReturn;
        }

        //Update SPX
        public bool ExecuteUpdateEmploymentAllowanceToZeroWhereUnsettingSubmittedInEPS(int vintFKUser, ref int rintRecordsUpdated)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.UpdateEmploymentAllowanceToZeroWhereUnsettingSubmittedInEPS(vintFKUser, ref rintRecordsUpdated);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Same pattern as the employment allowance update, but with the DAL method that zeroes the
        /// calculated IR returns. The count is handed back through rintRecordsUpdated.
        /// </summary>
        public bool ExecuteUpdateCalculatedIRReturnsToZeroWhereUnsettingSubmittedInEPS(int vintFKUser, ref int rintRecordsUpdated)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.UpdateCalculatedIRReturnsToZeroWhereUnsettingSubmittedInEPS(vintFKUser, ref rintRecordsUpdated);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Passes the period and the company key, in that order, to the DAL clear method. The
        /// number of rows changed comes back through rintRecordsUpdated.
        /// </summary>
        public bool ExecuteUpdateClearEmploymentAllowanceForProceedingPeriods(int vlngPeriod, int vlngFKCompany, ref int rintRecordsUpdated)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.UpdateClearEmploymentAllowanceForProceedingPeriods(vlngPeriod, vlngFKCompany, ref rintRecordsUpdated);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }


        //NPX
        public bool GetIRPaymentsTotalsUsingtblSelectionKey(ref dstxSelectIRPaymentsTotalsUsingtblSelectionKey.spxSelectIRPaymentsTotalsUsingtblSelectionKeyDataTable rdtSelectSubContractorTotalsUsingtblSelectionKey, GalneRen.Payroll.clsSelectionIRRemittance vobjSelection)
        {
            bool blnReturn = true;
            clsCompany objClientBLL = new clsCompany();

            try
            {
                blnReturn = objClientBLL.GetIRPaymentsTotalsUsingtblSelectionKey(ref rdtSelectSubContractorTotalsUsingtblSelectionKey, vobjSelection);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Delegates to clsCompany with a start period, an end period and a user key. It returns
        /// that call's result and the table it filled.
        /// </summary>
        public bool GetSubContractorTotalsUsingtblSelectionKey(ref dstxSelectSubContractorTotalsUsingtblSelectionKey.spxSelectSubContractorTotalsUsingtblSelectionKeyDataTable rdtSelectSubContractorTotalsUsingtblSelectionKey, int vintStartPeriod, int vintEndPeriod, int vintFKUser)
        {
            bool blnReturn = true;
            clsCompany objClientBLL = new clsCompany();

            try
            {
                blnReturn = objClientBLL.GetSubContractorTotalsUsingtblSelectionKey(ref rdtSelectSubContractorTotalsUsingtblSelectionKey, vintStartPeriod, vintEndPeriod, vintFKUser);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }


        /// <summary>
        /// Another pass-through to clsCompany. It fills the employment allowance totals table for
        /// the period range and user.
        /// </summary>
        public bool GetEmploymentAllowanceTotals(ref dstxSelectEmploymentAllowanceTotals.spxSelectEmploymentAllowanceTotalsDataTable rdtEmploymentAllowanceTotals, int vintStartPeriod, int vintEndPeriod, int vintFKUser)
        {
            bool blnReturn = true;
            clsCompany objClientBLL = new clsCompany();

            try
            {
                blnReturn = objClientBLL.GetEmploymentAllowanceTotals(ref rdtEmploymentAllowanceTotals, vintStartPeriod, vintEndPeriod, vintFKUser);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        //NPX
        public bool GetEPSTotalsByFKCompanyAndMonthNumber(int intPKCompany, int intEndPeriod, ref double dblEPSTotal)
        {
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            bool blnReturn = true;

            try
            {
                blnReturn = objEOYTotalDAL.SelectEPSTotalsByFKCompanyAndMonthNumber(intPKCompany, intEndPeriod, ref dblEPSTotal);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Answers yes or no by calling GetEPSTotalsByFKCompanyAndMonthNumber on this instance and
        /// checking the total.
        /// </summary>
        public bool DoesCompanyHaveEPSTotalByFKCompanyAndMonthNumber(int intPKCompany, int intEndPeriod)
        {

            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            // Starts at false, so a lookup that returns false, or a total that is not positive,
            // both give false.
            bool blnReturn = false;
            double dblEPSTotal = 0;

            try
            {
                // dblEPSTotal starts at 0. If the DAL leaves it unset, the strict test below still
                // gives false.
                if (GetEPSTotalsByFKCompanyAndMonthNumber(intPKCompany, intEndPeriod, ref dblEPSTotal))
                {
                    // The comparison is strict: a total of 0 or a negative total such as -3.5
                    // gives false, while 12.5 gives true.
                    if (dblEPSTotal > 0)
                    {
                        blnReturn = true;
                    }
                }
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

      #region crud

        /// <summary>
        /// Fills the caller's table with the DAL's result for the given strID-style global id.
        /// </summary>
        public bool GetEOYTotalRowByGlobalId(string strGlobalId, ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectEOYTotalByGlobalId(strGlobalId, ref rdtEOYTotal);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Gives a typed row a new GUID string in strID unless it already has one. Calling it again
        /// on the same row leaves the existing ID alone.
        /// </summary>
        public void InsertEOYTotalGuid(ref dstEOYTotal.tblEOYTotalRow vdrEOYTotal)
        {
            try
            {
                // Both null and "" count as missing. Reading strID on a typed row whose column
                // holds DBNull throws instead, which the next catch handles.
                if (string.IsNullOrEmpty(vdrEOYTotal.strID))//If the row is empty
                {
                    vdrEOYTotal.strID = Guid.NewGuid().ToString();
                }
            }
            catch (System.Data.StrongTypingException)
            {
                vdrEOYTotal.strID = Guid.NewGuid().ToString();

            }
            catch (System.InvalidCastException)
            {
                vdrEOYTotal.strID = Guid.NewGuid().ToString();
            }
            catch (Exception)
            {
                // Any other exception is passed on unchanged, with its stack trace kept.
                throw;
            }
        }

        /// <summary>
        /// Applies the same ID rule to an EOYTotal object: strID is replaced only when reading it
        /// finds null or "", or when the read throws one of the two caught exception types.
        /// </summary>
        public void InsertEOYTotalGuid(ref EOYTotal vobjEOYTotal)
        {
            try
            {
                if (string.IsNullOrEmpty(vobjEOYTotal.strID))//If the row is empty
                {
                    vobjEOYTotal.strID = Guid.NewGuid().ToString();
                }
            }
            catch (System.Data.StrongTypingException)
            {
                vobjEOYTotal.strID = Guid.NewGuid().ToString();

            }
            catch (System.InvalidCastException)
            {
                vobjEOYTotal.strID = Guid.NewGuid().ToString();
            }
            catch (Exception)
            {
                throw;
            }
        }


        /// <summary>
        /// Sets every listed column of a typed row to 0, false or "". After this, reading those
        /// columns no longer hits DBNull. The method returns true unless a setter throws.
        /// </summary>
        public bool SetRowDefaults(ref dstEOYTotal.tblEOYTotalRow rdrEOYTotal)
        {
            bool blnReturn = true;

            try
            {
                // The company key and month number are also reset to 0. A caller that sets them
                // before calling this method will see them overwritten.
                rdrEOYTotal.lngFKCompany = 0;
                rdrEOYTotal.lngMonthNumber = 0;
                rdrEOYTotal.dblTaxFunding = 0;
                rdrEOYTotal.dblSAPSMPSPPSSPFunding = 0;
                rdrEOYTotal.dblTaxCreditFunding = 0;
                rdrEOYTotal.dblIncentive = 0;
                rdrEOYTotal.dblCISDeductions = 0;
                rdrEOYTotal.dblSubContractorPayments = 0;
                rdrEOYTotal.dblIRPayments = 0;
                rdrEOYTotal.dblSSPRecovery = 0;
                rdrEOYTotal.dblSMPRecovery = 0;
                rdrEOYTotal.dblSMPNIComp = 0;
                rdrEOYTotal.dblSPPRecovery = 0;
                rdrEOYTotal.dblSPPNIComp = 0;
                rdrEOYTotal.dblSAPRecovery = 0;
                rdrEOYTotal.dblSAPNIComp = 0;
                rdrEOYTotal.dblCalculatedIRReturns = 0;
                rdrEOYTotal.blnAlreadySentByBacs = false;
                rdrEOYTotal.strCISMRCorrelationID = "";
                rdrEOYTotal.strCISMRStatus = "";
                rdrEOYTotal.strCISMRError = "";
                rdrEOYTotal.dblOverpaymentWithheld = 0;
                rdrEOYTotal.dblASPPRecovery = 0;
                rdrEOYTotal.dblASPPCompensation = 0;
                rdrEOYTotal.dblOSPPRecovery = 0;
                rdrEOYTotal.dblOSPPCompensation = 0;
                rdrEOYTotal.lngFKRTILog = 0;
                rdrEOYTotal.strRTIError = "";
                rdrEOYTotal.dblNICHoliday = 0;
                rdrEOYTotal.strNotes = "";
                rdrEOYTotal.strNotes2 = "";
                rdrEOYTotal.blnP32ReportRun = false;
                rdrEOYTotal.dblEmploymentAllowance = 0;
                rdrEOYTotal.dblShPPRecovery = 0;
                rdrEOYTotal.dblShPPCompensation = 0;
                rdrEOYTotal.dblEmpAllowanceDue = 0;
                rdrEOYTotal.lngWPKEOYTotal = 0;
                rdrEOYTotal.lngenmPortalRowStatus = 0;
                rdrEOYTotal.dblApprenticeLevyPaid = 0;
                rdrEOYTotal.dblApprenticeLevyAllowanceYTD = 0;
                rdrEOYTotal.dblApprenticeLevyCreditYTD = 0;
                rdrEOYTotal.dblApprenticeLevyCredit = 0;
                rdrEOYTotal.dblApprenticeLevyDue = 0;
                rdrEOYTotal.lngFKEOYTotalPreviousYear = 0;
                // An empty strID means InsertRow will give the row a new GUID when it is inserted.
                rdrEOYTotal.strID = "";
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Fills the typed table with the row whose primary key is vintPK, as returned by the DAL
        /// SelectRow.
        /// </summary>
        public bool GetEOYTotalRow(int vintPK, ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectRow(vintPK, ref rdtEOYTotal);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// The list overload of the single-row lookup: the DAL fills rlsEOYTotal with EOYTotal
        /// objects for vintPK.
        /// </summary>
        public bool GetEOYTotalRow(int vintPK, ref List<EOYTotal> rlsEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectRow(vintPK, ref rlsEOYTotal);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Fills the caller's typed table with the rows the DAL SelectRows returns. No filter is
        /// passed.
        /// </summary>
        public bool GetEOYTotalRows(ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectRows(ref rdtEOYTotal);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// The list form of GetEOYTotalRows; no filter is passed here either.
        /// </summary>
        public bool GetEOYTotalRows(ref List<EOYTotal> rlsEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectRows(ref rlsEOYTotal);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes by primary key. The result is whatever the DAL DeleteRow reports.
        /// </summary>
        public bool DeleteEOYTotalRow(int vintPK)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.DeleteRow(vintPK);

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Calls the DAL DeleteRows with no argument, so no company or key filter is applied here.
        /// </summary>
        public bool DeleteEOYTotalRows()
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.DeleteRows();

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Validates the row, gives it an ID and inserts it through the DAL without an outside
        /// transaction.
        /// </summary>
        public bool InsertRow(dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            clsEOYTotalValidate objRequiredValidate = new clsEOYTotalValidate();

            try
            {
                // Validation runs before anything else. The validator receives the caller's
                // message list to report problems.
                if (objRequiredValidate.ValidateEOYTotal(vdrEOYTotal, ref rlsBLLMessage))
                {
                    // The ID is set only after validation passes, so a rejected row keeps its
                    // original strID.
                    InsertEOYTotalGuid(ref vdrEOYTotal);
                    // The DAL writes the new primary key into rintPKRowJustInserted.
                    blnReturn = objEOYTotalDAL.InsertRow(vdrEOYTotal, ref rintPKRowJustInserted);
                }
                else
                {
                    // A rejected row returns false without any DAL call, and rintPKRowJustInserted
                    // is left unchanged.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Same validate, ID and insert sequence as the typed-row overload, applied to an EOYTotal
        /// object.
        /// </summary>
        public bool InsertRow(EOYTotal vobjEOYTotal, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            clsEOYTotalValidate objRequiredValidate = new clsEOYTotalValidate();

            try
            {
                if (objRequiredValidate.ValidateEOYTotal(vobjEOYTotal, ref rlsBLLMessage))
                {
                    InsertEOYTotalGuid(ref vobjEOYTotal);
                    blnReturn = objEOYTotalDAL.InsertRow(vobjEOYTotal, ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional insert: the row is validated and given an ID here, then inserted on the
        /// caller's connection and transaction. It is used by CreateDefaultEOYTotalRowsForCompany
        /// and by the transactional SaveRow.
        /// </summary>
        public bool InsertRow(dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            clsEOYTotalValidate objRequiredValidate = new clsEOYTotalValidate();

            try
            {
                if (objRequiredValidate.ValidateEOYTotal(vdrEOYTotal, ref rlsBLLMessage))
                {
                    InsertEOYTotalGuid(ref vdrEOYTotal);
                    // This method does not open, commit or roll back rcnn or rtrn.
                    blnReturn = objEOYTotalDAL.InsertRow(vdrEOYTotal, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional insert for an EOYTotal object. It uses the same validation and ID step as
        /// the typed-row version.
        /// </summary>
        public bool InsertRow(EOYTotal vobjEOYTotal, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            clsEOYTotalValidate objRequiredValidate = new clsEOYTotalValidate();

            try
            {
                if (objRequiredValidate.ValidateEOYTotal(vobjEOYTotal, ref rlsBLLMessage))
                {
                    InsertEOYTotalGuid(ref vobjEOYTotal);
                    blnReturn = objEOYTotalDAL.InsertRow(vobjEOYTotal, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Validates and then updates through the DAL. Unlike the insert path, no ID is assigned,
        /// so strID goes to the DAL as it stands.
        /// </summary>
        public bool UpdateRow(dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            clsEOYTotalValidate objRequiredValidate = new clsEOYTotalValidate();

            try
            {
                if (objRequiredValidate.ValidateEOYTotal(vdrEOYTotal, ref rlsBLLMessage))
                {
                    blnReturn = objEOYTotalDAL.UpdateRow(vdrEOYTotal);
                }
                else
                {
                    // Invalid rows return false without reaching the DAL.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// EOYTotal object form of the update. It validates first and calls the DAL only when
        /// validation passes.
        /// </summary>
        public bool UpdateRow(EOYTotal vobjEOYTotal, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            clsEOYTotalValidate objRequiredValidate = new clsEOYTotalValidate();

            try
            {
                if (objRequiredValidate.ValidateEOYTotal(vobjEOYTotal, ref rlsBLLMessage))
                {
                    blnReturn = objEOYTotalDAL.UpdateRow(vobjEOYTotal);
                }
                else
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional update of a typed row, using the caller's connection and transaction. No
        /// commit happens here.
        /// </summary>
        public bool UpdateRow(dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            clsEOYTotalValidate objRequiredValidate = new clsEOYTotalValidate();

            try
            {
                if (objRequiredValidate.ValidateEOYTotal(vdrEOYTotal, ref rlsBLLMessage))
                {
                    blnReturn = objEOYTotalDAL.UpdateRow(vdrEOYTotal, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional update of an EOYTotal object. It returns false without any DAL call when
        /// validation fails.
        /// </summary>
        public bool UpdateRow(EOYTotal vobjEOYTotal, ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();
            clsEOYTotalValidate objRequiredValidate = new clsEOYTotalValidate();

            try
            {
                if (objRequiredValidate.ValidateEOYTotal(vobjEOYTotal, ref rlsBLLMessage))
                {
                    blnReturn = objEOYTotalDAL.UpdateRow(vobjEOYTotal, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Chooses between update and insert from lngPKEOYTotal. Both branches validate, so
        /// rlsBLLMessage collects messages in either case.
        /// </summary>
        public bool SaveRow(dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            try
            {
                // Only a key above zero means update. Example: key 57 updates that row and leaves
                // rintPKRowJustInserted untouched, while key 0 or -1 inserts a new row and
                // receives its key.
                if (vdrEOYTotal.lngPKEOYTotal > 0)
                {
                    blnReturn = UpdateRow(vdrEOYTotal, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = InsertRow(vdrEOYTotal, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Same key rule as the typed SaveRow, applied to an EOYTotal object.
        /// </summary>
        public bool SaveRow(EOYTotal vobjEOYTotal, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            try
            {
                if (vobjEOYTotal.lngPKEOYTotal > 0)
                {
                    blnReturn = UpdateRow(vobjEOYTotal, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = InsertRow(vobjEOYTotal, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional SaveRow: the chosen update or insert runs on rcnn and rtrn, so it is
        /// committed or rolled back together with the caller's other work.
        /// </summary>
        public bool SaveRow(dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;

            try
            {
                if (vdrEOYTotal.lngPKEOYTotal > 0)
                {
                    blnReturn = UpdateRow(vdrEOYTotal, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = InsertRow(vdrEOYTotal, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional SaveRow for EOYTotal objects. A positive lngPKEOYTotal sends the object to
        /// UpdateRow; anything else sends it to InsertRow.
        /// </summary>
        public bool SaveRow(EOYTotal vobjEOYTotal, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;

            try
            {
                if (vobjEOYTotal.lngPKEOYTotal > 0)
                {
                    blnReturn = UpdateRow(vobjEOYTotal, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = InsertRow(vobjEOYTotal, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);
            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        #endregion crud

        #region SelectByFK
        /// <summary>
        /// Fills the caller's table with all rows for one company key, however many month rows
        /// exist.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectByFKCompany(vintFK, ref rdtEOYTotal);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Fills the caller's table with the rows linked to one RTI log key.
        /// </summary>
        public bool GetRowsByFKRTILog(int vintFK, ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectByFKRTILog(vintFK, ref rdtEOYTotal);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Fills the caller's table with the rows whose lngFKEOYTotalPreviousYear matches vintFK.
        /// </summary>
        public bool GetRowsByFKEOYTotalPreviousYear(int vintFK, ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectByFKEOYTotalPreviousYear(vintFK, ref rdtEOYTotal);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// venm is passed as a plain int, matching the int column lngenmPortalRowStatus.
        /// </summary>
        public bool GetRowsByEnumPortalRowStatus(int venm, ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectByEnumPortalRowStatus(venm, ref rdtEOYTotal);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Selects rows by their lngWPKEOYTotal value, which is a separate column from the primary
        /// key lngPKEOYTotal.
        /// </summary>
        public bool GetRowsByWPKEOYTotal(int vlngWPK, ref dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.SelectByWPKEOYTotal(vlngWPK, ref rdtEOYTotal);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

     #endregion    

        #region DeleteByFK

        /// <summary>
        /// Deletes every row for one company through the DAL, including all the month rows that
        /// CreateDefaultEOYTotalRowsForCompany inserted.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.DeleteByFKCompany(vintFK);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes the rows linked to one RTI log key and returns the DAL result.
        /// </summary>
        public bool DeleteRowsByFKRTILog(int vintFK)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.DeleteByFKRTILog(vintFK);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes the rows whose previous-year link equals vintFK. Rows with other links are
        /// untouched.
        /// </summary>
        public bool DeleteRowsByFKEOYTotalPreviousYear(int vintFK)
        {
            bool blnReturn = true;
            clsDALEOYTotal objEOYTotalDAL = new clsDALEOYTotal();

            try
            {
                blnReturn = objEOYTotalDAL.DeleteByFKEOYTotalPreviousYear(vintFK);
            }
            catch (System.Data.SqlClient.SqlException objException)
            {
                blnReturn = false;
                throw (objException);

            }
            catch (System.Exception objException)
            {
                blnReturn = false;
                throw (objException);
            }
            return blnReturn;
        }
        #endregion
    }
}
