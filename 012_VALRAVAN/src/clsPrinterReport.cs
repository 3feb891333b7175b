/*
 * Business-layer rules for printer-report rows, each offered in two shapes: the typed
 * tblPrinterReportRow and the IXVENOR.Lists.Table.PrinterReport object. Reads, deletes and
 * foreign-key lookups pass straight through to a new clsDALPrinterReport created in each call.
 * Inserts and updates first run clsPrinterReportValidate and reach the DAL only when it passes.
 * SaveRow picks update or insert from the primary key. The overloads that take a SqlConnection and
 * SqlTransaction pass the caller's transaction down to the DAL and never commit or roll back, so
 * the caller decides the outcome.
 */
using System;
using System.Collections.Generic;
using IXVENOR;

namespace VALRAVAN
{
    public class clsPrinterReport
    {
        /// <summary>
        /// Puts a row into a known starting state: both foreign keys, both margin offsets and the
        /// previous-year link become 0, and every other column keeps its current value. The row is
        /// a reference, so the caller sees the changes; the result is true unless a setter throws.
        /// </summary>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportRow rdrPrinterReport)
        {
            bool blnRtn = true;
            try
            {
                rdrPrinterReport.lngFKPrinter = 0;
                rdrPrinterReport.lngFKReport = 0;
                rdrPrinterReport.dblMarginOffsetTop = 0;
                rdrPrinterReport.dblMarginOffsetLeft = 0;
                rdrPrinterReport.lngFKPrinterReportPreviousYear = 0;

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Every catch in this class rethrows, so an exception never becomes a false
                // return; a false result therefore means a validation or DAL failure that did not
                // throw.
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Fills the caller's typed table with the row keyed by vintPK through the DAL's SelectRow
        /// and returns the DAL's flag.
        /// </summary>
        public bool GetPrinterReportRow(int vintPK, ref IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportDataTable rdtPrinterReport)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.SelectRow(vintPK, ref rdtPrinterReport);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// List form of the key lookup: the DAL fills rlsPrinterReport with PrinterReport objects
        /// for vintPK instead of filling a DataTable.
        /// </summary>
        public bool GetPrinterReportRow(int vintPK, ref List<IXVENOR.Lists.Table.PrinterReport>  rlsPrinterReport)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.SelectRow(vintPK, ref rlsPrinterReport);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Fills rdtPrinterReport through the DAL's SelectRows, which is given no key or filter.
        /// </summary>
        public bool GetPrinterReportRows(ref IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportDataTable rdtPrinterReport)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.SelectRows(ref rdtPrinterReport);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// List form of GetPrinterReportRows, which fills rlsPrinterReport through the DAL's
        /// SelectRows overload for lists.
        /// </summary>
        public bool GetPrinterReportRows(ref List<IXVENOR.Lists.Table.PrinterReport> rlsPrinterReport)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.SelectRows(ref rlsPrinterReport);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Deletes by primary key through the DAL; no validation runs, and no caller connection or
        /// transaction is passed, so this delete cannot join a caller's transaction from here.
        /// </summary>
        public bool DeletePrinterReportRow(int vintPK)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.DeleteRow(vintPK);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Calls the DAL's DeleteRows with no key or filter, so the DAL alone sets the scope of the
        /// delete; nothing at this layer checks or limits it.
        /// </summary>
        public bool DeletePrinterReportRows()
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.DeleteRows();
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Validates the row first; clsPrinterReportValidate adds its messages to rlsBLLMessage,
        /// and a failed check returns false without calling the DAL. On success the DAL receives
        /// rintPKRowJustInserted by ref for the inserted key, which the caller should read only
        /// after a true result.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportRow vdrPrinterReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            clsPrinterReportValidate objValidate = new clsPrinterReportValidate();

            try
            {
                // Validation gates the insert: for a row that fails a check, the DAL is never
                // reached and rintPKRowJustInserted keeps the value the caller passed in.
                if (objValidate.ValidatePrinterReport(vdrPrinterReport, ref rlsBLLMessage) == true)
                {
                    blnRtn = objDALPrinterReport.InsertRow(vdrPrinterReport, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRtn = false;
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Object form of InsertRow, with the same order of validation then insert, using the
        /// validator and DAL overloads that take a PrinterReport.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.PrinterReport vobjPrinterReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            clsPrinterReportValidate objValidate = new clsPrinterReportValidate();

            try
            {
                if (objValidate.ValidatePrinterReport(vobjPrinterReport, ref rlsBLLMessage) == true)
                {
                    blnRtn = objDALPrinterReport.InsertRow(vobjPrinterReport, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRtn = false;
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Transactional insert: validation runs as in the plain overload, then the DAL inserts
        /// using rcnn and rtrn. This method never commits or rolls back, so a caller that gets
        /// false must roll back rtrn itself if earlier work in the transaction is to be undone.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportRow vdrPrinterReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            clsPrinterReportValidate objValidate = new clsPrinterReportValidate();

            try
            {
                if (objValidate.ValidatePrinterReport(vdrPrinterReport, ref rlsBLLMessage) == true)
                {
                    blnRtn = objDALPrinterReport.InsertRow(vdrPrinterReport, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // A failed validation returns false but leaves rtrn open and uncommitted for
                    // the caller to resolve.
                    blnRtn = false;
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Object form of the transactional insert, which passes the caller's connection and
        /// transaction straight to the DAL.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.PrinterReport vobjPrinterReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            clsPrinterReportValidate objValidate = new clsPrinterReportValidate();

            try
            {
                if (objValidate.ValidatePrinterReport(vobjPrinterReport, ref rlsBLLMessage) == true)
                {
                    blnRtn = objDALPrinterReport.InsertRow(vobjPrinterReport, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRtn = false;
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Runs the same validation that inserts use, then calls the DAL's UpdateRow; a failed
        /// check returns false, and this method then makes no change to the stored data.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportRow vdrPrinterReport, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            clsPrinterReportValidate objValidate = new clsPrinterReportValidate();

            try
            {
                if (objValidate.ValidatePrinterReport(vdrPrinterReport, ref rlsBLLMessage) == true)
                {
                    blnRtn = objDALPrinterReport.UpdateRow(vdrPrinterReport);
                }
                else
                {
                    blnRtn = false;
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Object form of UpdateRow, with the same order of validation then write.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.PrinterReport vobjPrinterReport, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            clsPrinterReportValidate objValidate = new clsPrinterReportValidate();

            try
            {
                if (objValidate.ValidatePrinterReport(vobjPrinterReport, ref rlsBLLMessage) == true)
                {
                    blnRtn = objDALPrinterReport.UpdateRow(vobjPrinterReport);
                }
                else
                {
                    blnRtn = false;
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Transactional update on the caller's rcnn and rtrn; as with the transactional insert,
        /// commit or rollback is left to the caller, including after a validation failure.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportRow vdrPrinterReport, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            clsPrinterReportValidate objValidate = new clsPrinterReportValidate();

            try
            {
                if (objValidate.ValidatePrinterReport(vdrPrinterReport, ref rlsBLLMessage) == true)
                {
                    blnRtn = objDALPrinterReport.UpdateRow(vdrPrinterReport, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRtn = false;
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Object form of the transactional update, which passes rcnn and rtrn through to the DAL
        /// unchanged.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.PrinterReport vobjPrinterReport, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            clsPrinterReportValidate objValidate = new clsPrinterReportValidate();

            try
            {
                if (objValidate.ValidatePrinterReport(vobjPrinterReport, ref rlsBLLMessage) == true)
                {
                    blnRtn = objDALPrinterReport.UpdateRow(vobjPrinterReport, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRtn = false;
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Chooses the write from the key: lngPKPrinterReport above 0 updates, and anything else
        /// inserts. For example, a row with key 14 goes to UpdateRow and leaves
        /// rintPKRowJustInserted as passed, while a row with key 0 or a negative key goes to
        /// InsertRow.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportRow vdrPrinterReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;
            try
            {
                if (vdrPrinterReport.lngPKPrinterReport > 0)
                {
                    blnRtn = this.UpdateRow(vdrPrinterReport, ref rlsBLLMessage);
                }
                else
                {
                    blnRtn = this.InsertRow(vdrPrinterReport, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Object form of SaveRow with the same key rule: a positive lngPKPrinterReport updates,
        /// and zero or below inserts.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.PrinterReport vobjPrinterReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;
            try
            {
                if (vobjPrinterReport.lngPKPrinterReport > 0)
                {
                    blnRtn = this.UpdateRow(vobjPrinterReport, ref rlsBLLMessage);
                }
                else
                {
                    blnRtn = this.InsertRow(vobjPrinterReport, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Transactional SaveRow: the same key rule picks UpdateRow or InsertRow, and the caller's
        /// connection and transaction are passed through so that the write joins the caller's unit
        /// of work.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportRow vdrPrinterReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRtn = true;
            try
            {
                if (vdrPrinterReport.lngPKPrinterReport > 0)
                {
                    blnRtn = this.UpdateRow(vdrPrinterReport, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRtn = this.InsertRow(vdrPrinterReport, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Object form of the transactional SaveRow; validation runs in whichever of UpdateRow or
        /// InsertRow is chosen.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.PrinterReport vobjPrinterReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRtn = true;
            try
            {
                if (vobjPrinterReport.lngPKPrinterReport > 0)
                {
                    blnRtn = this.UpdateRow(vobjPrinterReport, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRtn = this.InsertRow(vobjPrinterReport, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Passes vintFK to the DAL's SelectByFKPrinter to fill rdtPrinterReport; the result flag
        /// comes straight from the DAL.
        /// </summary>
        public bool GetRowsByFKPrinter(int vintFK, ref IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportDataTable rdtPrinterReport)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.SelectByFKPrinter(vintFK, ref rdtPrinterReport);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Passes vintFK to the DAL's SelectByFKReport to fill rdtPrinterReport; there is no list
        /// overload for this lookup.
        /// </summary>
        public bool GetRowsByFKReport(int vintFK, ref IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportDataTable rdtPrinterReport)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.SelectByFKReport(vintFK, ref rdtPrinterReport);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Passes vintFK to the DAL's SelectByFKPrinterReportPreviousYear, the column that
        /// SetRowDefaults resets to 0.
        /// </summary>
        public bool GetRowsByFKPrinterReportPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPrinterReport.tblPrinterReportDataTable rdtPrinterReport)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.SelectByFKPrinterReportPreviousYear(vintFK, ref rdtPrinterReport);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Deletes through the DAL's DeleteByFKPrinter using vintFK; no validation runs, and no
        /// connection or transaction parameter lets a caller include it in a larger unit of work.
        /// </summary>
        public bool DeleteRowsByFKPrinter(int vintFK)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.DeleteByFKPrinter(vintFK);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Deletes through the DAL's DeleteByFKReport using vintFK, with the same lack of
        /// validation and transaction parameters as the other foreign-key deletes.
        /// </summary>
        public bool DeleteRowsByFKReport(int vintFK)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.DeleteByFKReport(vintFK);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Deletes through the DAL's DeleteByFKPrinterReportPreviousYear using vintFK; the result
        /// flag comes straight from the DAL.
        /// </summary>
        public bool DeleteRowsByFKPrinterReportPreviousYear(int vintFK)
        {
            bool blnRtn = true;
            clsDALPrinterReport objDALPrinterReport = new clsDALPrinterReport();
            try
            {
                blnRtn = objDALPrinterReport.DeleteByFKPrinterReportPreviousYear(vintFK);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }
    }
}
