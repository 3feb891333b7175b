// Stand-in for the Crystal Reports runtime (CrystalDecisions.*). A renderer is not rebuilt here:
// these are the types that the parts import and that a cached report on a form is made of, and
// the members the report runner calls. No report is drawn or printed, and an export is an empty
// page: the document keeps its layout file and data, and the viewer lists the data it is handed.
namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : System.ComponentModel.Component
    {
        public string FileName { get; private set; }
        public object DataSource { get; private set; }

        public void Load(string filename)
        {
            FileName = filename;
        }

        public void SetDataSource(object val)
        {
            DataSource = val;
        }

        // The renderer is not installed: the export is a PDF of one empty page, so that the
        // file the caller goes on with (attaches, protects) is there; nothing is printed.
        public void ExportToDisk(CrystalDecisions.Shared.ExportFormatType formatType, string fileName)
        {
            var objPDF = new PdfSharp.Pdf.PdfDocument();
            objPDF.AddPage();
            objPDF.Save(fileName);
        }

        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
        }
    }
}

namespace CrystalDecisions.ReportSource
{
    public interface ICachedReport
    {
        CrystalDecisions.CrystalReports.Engine.ReportDocument CreateReport();
    }
}

namespace CrystalDecisions.Shared
{
    public class ParameterDiscreteValue
    {
        public object Value { get; set; }
    }

    public enum ExportFormatType
    {
        PortableDocFormat = 5
    }
}

namespace CrystalDecisions.Windows.Forms
{
    public class CrystalReportViewer : System.Windows.Forms.Control
    {
        private readonly System.Windows.Forms.DataGridView mdgvData = new System.Windows.Forms.DataGridView
        {
            Dock = System.Windows.Forms.DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false
        };
        private object mobjReportSource;

        public CrystalReportViewer()
        {
            Controls.Add(mdgvData);
        }

        // The rows of the report's first table are listed in place of the drawn report.
        public object ReportSource
        {
            get { return mobjReportSource; }
            set
            {
                mobjReportSource = value;
                var objData = (value as CrystalDecisions.CrystalReports.Engine.ReportDocument)?.DataSource as System.Data.DataSet;
                mdgvData.DataSource = objData != null && objData.Tables.Count > 0 ? objData.Tables[0] : null;
            }
        }
    }
}
