using System;
using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 configuration table.
    /// </summary>
    public class clsConfiguration
    {
        public bool GetConfigurationRows(ref dstConfiguration.tblConfigurationDataTable rdtConfiguration)
        {
            return new clsDALConfiguration().SelectRows(ref rdtConfiguration);
        }

        /// <summary>
        /// The PDF file name format configured for a report: the payslip, P45, P60 and remittance
        /// advice formats by their report names, the general format for any other report, and ""
        /// when no configuration row is read.
        /// </summary>
        public static string GetPDFFileNameFormatByReportName(string strReportName)
        {
            dstConfiguration.tblConfigurationDataTable dtConfiguration = new dstConfiguration.tblConfigurationDataTable();

            if (!new clsConfiguration().GetConfigurationRows(ref dtConfiguration))
            {
                return "";
            }

            dstConfiguration.tblConfigurationRow drConfiguration = dtConfiguration[0];
            switch (strReportName)
            {
                case "Payslip":
                    return drConfiguration.strEPayslipPDFFilenameFormat;
                case "P45 Plain Paper":
                    return drConfiguration.strEP45PDFFilenameFormat;
                case "Electronic P60":
                    return drConfiguration.strEP60PDFFilenameFormat;
                case "HMRC Remittance Advice":
                    return drConfiguration.strEP32PDFFilenameFormat;
                default:
                    return drConfiguration.strOtherReportsPDFFilenameFormat;
            }
        }
    }
}
