using System;
using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 report table.
    /// </summary>
    public class clsReport
    {
        public bool GetReportRow(int vintPK, ref dstReport.tblReportDataTable rdtReport)
        {
            return new clsDALReport().SelectRow(vintPK, ref rdtReport);
        }

        /// <summary>
        /// The report number of the report whose key is vlngPKReport; false when there is no such
        /// report.
        /// </summary>
        public bool GetReportNumberFromReportPK(int vlngPKReport, ref int rlngReportNumber)
        {
            dstReport.tblReportDataTable dtReport = new dstReport.tblReportDataTable();

            if (GetReportRow(vlngPKReport, ref dtReport) && dtReport.Rows.Count > 0)
            {
                rlngReportNumber = dtReport[0].lngReportNumber;
                return true;
            }
            return false;
        }

        public bool GetReportByReportNumber(int vlngReportNumber, ref dstReport.tblReportDataTable rdtReport)
        {
            return new clsDALReport().SelectReportWherelngReportNumberEquals(vlngReportNumber, ref rdtReport);
        }
    }
}
