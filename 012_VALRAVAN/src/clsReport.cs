/*
 * Business-layer access to the report table: each method creates its own clsDALReport and forwards
 * to it, returning the data layer's bool. Write methods also create a clsReportValidate, and only
 * call the data layer once validation passes. Most operations come in two shapes, one for typed
 * dstReport rows and tables and one for IXVENOR.Lists.Table.Report objects, and writes also come
 * with or without a caller-supplied SqlConnection and SqlTransaction. SaveRow picks insert or
 * update from the primary key. Lookup helpers chain these calls to turn a name, key or report
 * number into a key, number, payslip type or report-type check.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen.Reports;

namespace VALRAVAN
{
    /// <summary>
    /// Has no fields, so an instance carries no state between calls, and every method builds a
    /// fresh data-layer object per call. Overloads that take a connection and transaction are the
    /// only way to make a write here part of a wider unit of work.
    /// </summary>
    public class clsReport
    {
        /// <summary>
        /// Overwrites every listed column of an existing row with 0, false or an empty string so
        /// the row holds no DBNull values before it is filled in and saved. lngPKReport is not
        /// assigned here, so whether SaveRow later inserts or updates depends on the key the row
        /// already carries. Returns true whenever no assignment throws; if an assignment throws,
        /// the exception propagates.
        /// </summary>
        public bool SetRowDefaults(ref dstReport.tblReportRow rdrReport)
        {
            bool blnReturn = true;
            try
            {
                rdrReport.lngReportNumber = 0;
                // Text columns get an empty string rather than null, and numeric keys and enum
                // columns get 0, so lngFKReportMessage and lngFKReportPreviousYear read as 0 until
                // set.
                rdrReport.strReportName = "";
                rdrReport.blnUserDefinableOffsets = false;
                rdrReport.blnPayslipReport = false;
                rdrReport.strPrinterName = "";
                rdrReport.lngPaperSize = 0;
                rdrReport.lngPaperBin = 0;
                rdrReport.lngDuplex = 0;
                rdrReport.lngFKReportMessage = 0;
                rdrReport.lngEnumReportEngine = 0;
                rdrReport.lngEnumReportType = 0;
                rdrReport.blnAutomatedReport = false;
                rdrReport.lngenmReportCategory = 0;
                rdrReport.strReportFileName = "";
                rdrReport.strQueryName = "";
                rdrReport.strReportDescription = "";
                // The size and position columns are strings, so their default is an empty string,
                // not zero.
                rdrReport.strWidth = "";
                rdrReport.strHeight = "";
                rdrReport.strLeft = "";
                rdrReport.strTop = "";
                rdrReport.lngFKReportPreviousYear = 0;
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        
        /// <summary>
        /// Fills the caller's typed table with the row whose key is vintPK and returns the data
        /// layer's result. GetReportNumberFromReportPK reads Rows[0] straight after a true result,
        /// so it relies on true meaning the row was found.
        /// </summary>
        public bool GetReportRow(int vintPK, ref dstReport.tblReportDataTable rdtReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectRow(vintPK, ref rdtReport);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same lookup by key as the typed-table overload, but the data layer fills a list of
        /// Report objects instead.
        /// </summary>
        public bool GetReportRow(int vintPK, ref List<IXVENOR.Lists.Table.Report> rlsReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectRow(vintPK, ref rlsReport);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Loads all report rows into the caller's typed table; the method passes no filter to the
        /// data layer.
        /// </summary>
        public bool GetReportRows(ref dstReport.tblReportDataTable rdtReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectRows(ref rdtReport);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object counterpart of the all-rows load, filling rlsReport through the data layer.
        /// </summary>
        public bool GetReportRows(ref List<IXVENOR.Lists.Table.Report> rlsReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectRows(ref rlsReport);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes the single row with key vintPK. No validation runs before a delete, and no
        /// dependent rows are checked here.
        /// </summary>
        public bool DeleteReportRow(int vintPK)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.DeleteRow(vintPK);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        
        /// <summary>
        /// Calls the data layer's DeleteRows with no key or filter, so the scope of the delete is
        /// whatever that method removes.
        /// </summary>
        public bool DeleteReportRows()
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.DeleteRows();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        
        /// <summary>
        /// Validation gates the insert. ValidateReport adds its messages to rlsBLLMessage. If it
        /// fails, the method returns false and never reaches the data layer, so
        /// rintPKRowJustInserted keeps the value the caller passed in. If it passes, the data
        /// layer's result is returned and it sets the new key.
        /// </summary>
        public bool InsertRow(dstReport.tblReportRow vdrReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            clsReportValidate objReportValidate = new clsReportValidate();
            try
            {
                // rlsBLLMessage is passed by ref and not cleared here, so messages from earlier
                // calls stay in the list alongside any added now.
                if (objReportValidate.ValidateReport(vdrReport, ref rlsBLLMessage))
                {
                    blnReturn = objDALReport.InsertRow(vdrReport, ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object insert with the same order: validate, then insert only if validation passed,
        /// with the new key reported through rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.Report vobjReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            clsReportValidate objReportValidate = new clsReportValidate();
            try
            {
                if (objReportValidate.ValidateReport(vobjReport, ref rlsBLLMessage))
                {
                    blnReturn = objDALReport.InsertRow(vobjReport, ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional insert. The connection and transaction go unchanged to the data layer.
        /// This class never opens, commits or rolls back either one, so the caller owns them and
        /// decides the outcome. A validation failure returns false without touching the
        /// transaction.
        /// </summary>
        public bool InsertRow(dstReport.tblReportRow vdrReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            clsReportValidate objReportValidate = new clsReportValidate();
            try
            {
                if (objReportValidate.ValidateReport(vdrReport, ref rlsBLLMessage))
                {
                    blnReturn = objDALReport.InsertRow(vdrReport, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object form of the transactional insert. Validation runs first, and the caller's
        /// connection and transaction reach the data layer only if it passes.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.Report vobjReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            clsReportValidate objReportValidate = new clsReportValidate();
            try
            {
                if (objReportValidate.ValidateReport(vobjReport, ref rlsBLLMessage))
                {
                    blnReturn = objDALReport.InsertRow(vobjReport, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Validates the row, then updates it through the data layer. On a validation failure it
        /// returns false and nothing is written. The update itself takes no key parameter, so the
        /// data layer takes the target row from the row object.
        /// </summary>
        public bool UpdateRow(dstReport.tblReportRow vdrReport, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            clsReportValidate objReportValidate = new clsReportValidate();
            try
            {
                if (objReportValidate.ValidateReport(vdrReport, ref rlsBLLMessage))
                {
                    blnReturn = objDALReport.UpdateRow(vdrReport);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object update with the same validate-then-write order; the messages from a failed
        /// validation come back in rlsBLLMessage.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.Report vobjReport, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            clsReportValidate objReportValidate = new clsReportValidate();
            try
            {
                if (objReportValidate.ValidateReport(vobjReport, ref rlsBLLMessage))
                {
                    blnReturn = objDALReport.UpdateRow(vobjReport);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional update. It validates first, then passes the caller's connection and
        /// transaction by ref to the data layer, which leaves commit or rollback to the caller.
        /// </summary>
        public bool UpdateRow(dstReport.tblReportRow vdrReport, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            clsReportValidate objReportValidate = new clsReportValidate();
            try
            {
                if (objReportValidate.ValidateReport(vdrReport, ref rlsBLLMessage))
                {
                    blnReturn = objDALReport.UpdateRow(vdrReport, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object form of the transactional update, with the same validation gate and the same
        /// ownership of connection and transaction.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.Report vobjReport, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            clsReportValidate objReportValidate = new clsReportValidate();
            try
            {
                if (objReportValidate.ValidateReport(vobjReport, ref rlsBLLMessage))
                {
                    blnReturn = objDALReport.UpdateRow(vobjReport, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Picks the operation from the key. A row with lngPKReport 17 goes to UpdateRow, and
        /// rintPKRowJustInserted is left untouched. A row with 0 or any negative key goes to
        /// InsertRow, which sets rintPKRowJustInserted to the new key if validation passes. Both
        /// paths validate, so a false return may mean failed validation, with messages in
        /// rlsBLLMessage, or a false result from the data layer.
        /// </summary>
        public bool SaveRow(dstReport.tblReportRow vdrReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                if (vdrReport.lngPKReport > 0)
                {
                    blnReturn = this.UpdateRow(vdrReport, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = this.InsertRow(vdrReport, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same key test as the typed-row SaveRow, applied to lngPKReport of the list object. A key
        /// of 0 inserts and a positive key updates.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.Report vobjReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                if (vobjReport.lngPKReport > 0)
                {
                    blnReturn = this.UpdateRow(vobjReport, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = this.InsertRow(vobjReport, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional save. The branch on lngPKReport &gt; 0 is the same as in the other SaveRow
        /// overloads, and the connection and transaction pass through to whichever write runs, so
        /// an insert and later updates can share one caller-managed transaction.
        /// </summary>
        public bool SaveRow(dstReport.tblReportRow vdrReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            try
            {
                if (vdrReport.lngPKReport > 0)
                {
                    blnReturn = this.UpdateRow(vdrReport, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = this.InsertRow(vdrReport, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object transactional save, choosing update for a positive key and insert otherwise,
        /// and passing the caller's connection and transaction to that write.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.Report vobjReport, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            try
            {
                if (vobjReport.lngPKReport > 0)
                {
                    blnReturn = this.UpdateRow(vobjReport, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = this.InsertRow(vobjReport, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Loads the rows whose lngFKReportMessage equals vintFK into the caller's table. Because
        /// SetRowDefaults sets that column to 0, passing 0 matches rows whose message link was left
        /// at its default, if the data layer compares values directly.
        /// </summary>
        public bool GetRowsByFKReportMessage(int vintFK, ref dstReport.tblReportDataTable rdtReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectByFKReportMessage(vintFK, ref rdtReport);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Loads the rows that point at another report through lngFKReportPreviousYear = vintFK.
        /// </summary>
        public bool GetRowsByFKReportPreviousYear(int vintFK, ref dstReport.tblReportDataTable rdtReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectByFKReportPreviousYear(vintFK, ref rdtReport);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Filters by the category column. venm is a plain int, so the caller converts whatever
        /// enum it holds before calling.
        /// </summary>
        public bool GetRowsByEnumReportCategory(int venm, ref dstReport.tblReportDataTable rdtReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectByEnumReportCategory(venm, ref rdtReport);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes every row linked to report message vintFK, not just one row, and runs no
        /// validation first.
        /// </summary>
        public bool DeleteRowsByFKReportMessage(int vintFK)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.DeleteByFKReportMessage(vintFK);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes every row whose previous-year link equals vintFK.
        /// </summary>
        public bool DeleteRowsByFKReportPreviousYear(int vintFK)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.DeleteByFKReportPreviousYear(vintFK);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Looks a report up by name and returns its key through rlngPKReport. The table is filled
        /// as a side effect as well. On a false result rlngPKReport keeps its incoming value.
        /// </summary>
        public bool GetPKFromReportName(ref dstReport.tblReportDataTable rdtReport, string vstrReportName, ref int rlngPKReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectPKFromReportName(ref rdtReport, vstrReportName);
                if (blnReturn)
                {
                    // Reads the first row only, so a true result is taken to mean at least one row
                    // came back. If several reports share the name, the first row's key is
                    // returned.
                    dstReport.tblReportRow drReport = (dstReport.tblReportRow)rdtReport.Rows[0];
                    rlngPKReport = drReport.lngPKReport;
                }
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        // get report number
        public bool GetReportNumberFromReportPK(int vlngPKReport, ref int rlngReportNumber)
        {
            // A separate clsReport instance is created to run the lookup, though this one is
            // stateless and would give the same result.
            bool blnReturn = true;
            var objReport = new clsReport();
            var dtReport = new dstReport.tblReportDataTable();

            try
            {
                // The lookup goes through GetReportRow, so the primary key selects the row and its
                // lngReportNumber is copied out. If the lookup returns false, the method returns
                // false and rlngReportNumber keeps its incoming value.
                if (objReport.GetReportRow(vlngPKReport, ref dtReport))
                {
                    dstReport.tblReportRow drReport = (dstReport.tblReportRow)dtReport.Rows[0];
                    rlngReportNumber = drReport.lngReportNumber;
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Takes the report number as a ReportID enum value, so callers pass a named report
        /// identity instead of a raw int; the data layer performs the match.
        /// </summary>
        public bool GetReportWherelngReportNumberEqualsRows(GalneRen.Reports.Enums.ReportID vlngReportNumber, ref dstReport.tblReportDataTable rdtReport)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            try
            {
                blnReturn = objDALReport.SelectReportWherelngReportNumberEquals(vlngReportNumber, ref rdtReport);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Maps a report key to a payslip layout type. The row is read straight from the data layer
        /// by key, and its lngReportNumber is matched against payslip ReportID values. The local
        /// starts as normal, so a missing row and an unmatched number both yield normal. blnReturn
        /// is never set to false, so the method returns true whenever it does not throw.
        /// </summary>
        public bool GetReportEnumByReportKey(int vlngFKPayslipReport, ref GalneRen.Reports.Enums.ReportPayslipType rlngenmReportPayslipType)
        {
            bool blnReturn = true;
            clsDALReport objDALReport = new clsDALReport();
            dstReport.tblReportDataTable dtReport = new dstReport.tblReportDataTable();
            // The default set here is what the caller receives whenever the row is not found or
            // its number is not a payslip report.
            GalneRen.Reports.Enums.ReportPayslipType lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.normal;
            
            try
            {
                if (objDALReport.SelectRow(vlngFKPayslipReport, ref dtReport))
                {
                    // The case labels cast each ReportID to short so they can be compared with the
                    // numeric lngReportNumber column. A row with the number of PaySlipVertical,
                    // for example, yields ReportPayslipType.vertical.
                    switch (dtReport[0].lngReportNumber)
                    {
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipNormal:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.normal;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipVertical:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.vertical;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipclassic2:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.classic2;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipclassic7Up:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.classic7Up;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipclassicVA:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.classicVA;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipNormalVerticalSlots:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.normalVerticalSlots;
                            break;
                        // Two report IDs give the same result: PaySlipNormalVerticalSlotsA4 maps
                        // to normalVerticalSlots, just like PaySlipNormalVerticalSlots, so the
                        // result cannot tell the two apart.
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipNormalVerticalSlotsA4:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.normalVerticalSlots;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipNormalGraph:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.normalGraphs;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipVerticalGraph:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.verticalGraphs;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipVerticalDualBill:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.verticalDualBill;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipA4Landscape:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.A4Landscape;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipClassicHorizontalA4Portrait:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.ClassicHorizontalA4Portrait;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipClassicHorizontalA5extended:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.ClassicHorizontalA5extended;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipClassicHorizontal3x3inch:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.ClassicHorizontal3x3inch;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipCompact:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.compact;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipCompactGraph:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.compactGraphs;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipSealedA4:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.sealedA4;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipSealedA5:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.sealedA5;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipPressureSealed:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.pressureSealed;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipPressureSealedGraph:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.pressureSealedGraphs;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipClassicVAStandard:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.classicVAStandard;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipTripleSlot:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.tripleSlot;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipEnvelopeWindow:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.envelopeWindow;
                            break;
                        case (short)GalneRen.Reports.Enums.ReportID.PaySlipDualPeriod:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.dualPeriod;
                            break;
                        // Any other report number, including reports that are not payslips, falls
                        // back to normal, not to an error.
                        default:
                            lngenmReportPayslipType = GalneRen.Reports.Enums.ReportPayslipType.normal;
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                // Assigning the ref output in finally means the caller's variable is set even when
                // an exception is rethrown, to the mapped value or the initial normal.
                rlngenmReportPayslipType = lngenmReportPayslipType;
            }
            return blnReturn;
        }

        // get report details
        public bool GetReportByReportNumber(int vlngReportNumber, ref dstReport.tblReportDataTable rdtReport)
        {
            // Takes the report number as a plain int, unlike
            // GetReportWherelngReportNumberEqualsRows, which takes the ReportID enum, and passes
            // it to the data layer's report-number select.
            bool blnReturn = true;
            var objReportRDB = new clsDALReport();

            try
            {
                blnReturn = objReportRDB.SelectReportWherelngReportNumberEquals(vlngReportNumber, ref rdtReport);
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }
        /// <summary>
        /// Returns true when the report with this number has lngEnumReportType equal to 2. Any
        /// other type gives false. blnSuccess starts as true and is only changed inside the
        /// successful-lookup branch, so if GetReportByReportNumber returns false the method returns
        /// true.
        /// </summary>
        public bool IsCompanyOnlyReport(int vlngReportNumber)
        {
            bool blnSuccess = true;

            dstReport.tblReportDataTable dtReport = new dstReport.tblReportDataTable();
            dstReport.tblReportRow drReport;
            
            var objReport = new clsReport();

            try
            {
                //get the report row details
                if (objReport.GetReportByReportNumber(vlngReportNumber, ref dtReport))
                {
                    // Only the first row is checked, so if more than one row shares the report
                    // number, the first row's type decides the result.
                    drReport = (dstReport.tblReportRow)dtReport.Rows[0];
                    if (drReport.lngEnumReportType == 2)
                    {
                        blnSuccess = true;
                    }
                    else
                    {
                        blnSuccess = false;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnSuccess;
        }
    }
}
