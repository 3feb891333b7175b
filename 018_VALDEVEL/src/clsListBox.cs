using System.Data;
using System.Windows.Forms;
using IXVENOR.Datasets.Extended;

namespace VALDEVEL
{
    /// <summary>
    /// Fills the forms' lists; the caller sets lstControl to the list to fill.
    /// </summary>
    public class clsListBox
    {
        public ListBox lstControl { get; set; }

        /// <summary>
        /// The batches waiting to be processed, of every company or of the one given. Each item's
        /// row holds the batch processing key first and the batch number second, which it shows.
        /// </summary>
        public void PopulateBatchList(clsListBox vobjListBox, bool vblnSearchAllCompanies, int vintPKCompany)
        {
            DataTable dtBatches;
            if (vblnSearchAllCompanies)
            {
                var dtAllBatches = new dstxDistinctTempBatchInputByBatchCode.vwDistinctTempBatchInputByBatchCodeDataTable();
                new VALRAVAN.clsTempBatchInput().GetDistinctTempBatchInputByBatchCode(ref dtAllBatches);
                dtBatches = dtAllBatches;
            }
            else
            {
                var dtCompanyBatches = new dstxDistinctTempBatchInputByBatchCodeAndFKCompany.vwDistinctTempBatchInputByBatchCodeAndFKCompanyDataTable();
                new VALRAVAN.clsTempBatchInput().GetDistinctTempBatchInputByBatchCodeAndFKCompany(ref dtCompanyBatches);
                dtCompanyBatches.DefaultView.RowFilter = "lngFKCompany = " + vintPKCompany;
                dtBatches = dtCompanyBatches.DefaultView.ToTable();
            }
            vobjListBox.lstControl.DisplayMember = dtBatches.Columns.Count > 1 ? dtBatches.Columns[1].ColumnName : "";
            vobjListBox.lstControl.DataSource = dtBatches;
        }

        /// <summary>
        /// The companies of the section that the user may see, by name, each valued by its key.
        /// </summary>
        public void PopulateCompaniesByUserAndSection(clsListBox vobjListBox, int vintFKSection, int vintFKUser)
        {
            IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable dtCompany = new IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable();
            new VALRAVAN.clsCompany().GetCompaniesByUserAndSection(vintFKSection, vintFKUser, ref dtCompany);
            vobjListBox.lstControl.DisplayMember = dtCompany.strCompanyNameColumn.ColumnName;
            vobjListBox.lstControl.ValueMember = dtCompany.lngPKCompanyColumn.ColumnName;
            vobjListBox.lstControl.DataSource = dtCompany;
        }

        /// <summary>
        /// Selects every item of the list, or none.
        /// </summary>
        public void SetSelection(clsListBox vobjListBox, bool vblnSelected)
        {
            for (int intItem = 0; intItem < vobjListBox.lstControl.Items.Count; intItem++)
                vobjListBox.lstControl.SetSelected(intItem, vblnSelected);
        }
    }
}
