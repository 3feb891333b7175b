using IXVENOR;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using VALRAVAN;

namespace VALDEVEL
{
    /// <summary>
    /// The grid, its paging panel and state that the filtering, sorting and paging halves of this
    /// class work on, and the methods that fill each kind of grid.
    /// </summary>
    public partial class clsDataGridView
    {
        public DataGridView dgvControl { get; set; }
        public Panel pnlPaging { get; set; }
        public GalneRen.PL.DataGridView.Enums.DataGridViewType enmDataGridViewType { get; set; }
        public clsDALFilters objDALPagingFilters { get; set; } = new clsDALFilters();
        public int intTotalNumberOfPages { get; set; }
        // The last sorted field and whether it went ascending.
        private KeyValuePair<string, bool> kvpDataTableSorting;

        public clsDataGridView()
        {
        }

        public clsDataGridView(GalneRen.PL.DataGridView.Enums.DataGridViewType venmDataGridViewType, DataGridView vdgvControl, Panel vpnlPaging, int vintPageNumber)
        {
            enmDataGridViewType = venmDataGridViewType;
            dgvControl = vdgvControl;
            pnlPaging = vpnlPaging;
            objDALPagingFilters.intPageNumber = vintPageNumber;
        }

        #region Populate

        /// <summary>
        /// The pensions still to uplift. Rows are picked by highlighting them, or, while the grid is
        /// in multi-select mode, by ticking their colSelect box.
        /// </summary>
        public void PopulateEmployeesRequiringUpliftDataGrid(clsDataGridView vobjDataGridView, dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable vdtEmployeePensionFund)
        {
            AddSelectColumn(vobjDataGridView.dgvControl);
            vobjDataGridView.dgvControl.Columns["colSelect"].Visible = vobjDataGridView.dgvControl.MultiSelect;
            SetBoundColumns(vobjDataGridView.dgvControl, vdtEmployeePensionFund,
                vdtEmployeePensionFund.strForenamesColumn.ColumnName, "Forenames",
                vdtEmployeePensionFund.strSurnameColumn.ColumnName, "Surname",
                vdtEmployeePensionFund.dblEePercentColumn.ColumnName, "Employee %",
                vdtEmployeePensionFund.dblErPercentColumn.ColumnName, "Employer %",
                vdtEmployeePensionFund.dblMPEEColumn.ColumnName, "Employee Amount",
                vdtEmployeePensionFund.dblMPERColumn.ColumnName, "Employer Amount");
            vobjDataGridView.dgvControl.ClearSelection();
        }

        /// <summary>
        /// The updates made on the portal, each with a colSelect box to pick it for processing.
        /// </summary>
        public void PopulateTempUpdateDataGrid(clsDataGridView vobjDataGridView, dstTempUpdate.tblTempUpdateDataTable vdtTempUpdate)
        {
            AddSelectColumn(vobjDataGridView.dgvControl);
            SetBoundColumns(vobjDataGridView.dgvControl, vdtTempUpdate,
                vdtTempUpdate.strParentNameColumn.ColumnName, "Record",
                vdtTempUpdate.strTableNameColumn.ColumnName, "Table",
                vdtTempUpdate.strFieldNameColumn.ColumnName, "Field",
                vdtTempUpdate.strOldValueColumn.ColumnName, "Old Value",
                vdtTempUpdate.strNewValueColumn.ColumnName, "New Value",
                vdtTempUpdate.strCreatedByUserColumn.ColumnName, "Changed By",
                vdtTempUpdate.dtmCreatedColumn.ColumnName, "Changed On");
            vobjDataGridView.dgvControl.ClearSelection();
        }

        /// <summary>
        /// The companies that invoicing is enabled for, each with a colSelect box to build its
        /// invoices, its last invoice's date, the first pay date that its next invoice charges and
        /// how many pays wait for it.
        /// </summary>
        public void PopulateCompanyInvoiceStatusDataGrid(clsDataGridView vobjDataGridView, dstxCompanyInvoiceStatus.vwCompanyInvoiceStatusDataTable vdtCompanyInvoiceStatus)
        {
            DataGridView dgvGrid = vobjDataGridView.dgvControl;
            AddSelectColumn(dgvGrid);
            dgvGrid.DataSource = null;
            SetBoundColumns(dgvGrid, vdtCompanyInvoiceStatus,
                vdtCompanyInvoiceStatus.strCompanyNameColumn.ColumnName, "Company",
                vdtCompanyInvoiceStatus.strLastInvoiceDateColumn.ColumnName, "Last Invoice Date");
            foreach (string strColumn in new[] { "Predicted Next Invoice Due", "Next Invoice Status" })
            {
                if (dgvGrid.Columns[strColumn] != null)
                    dgvGrid.Columns.Remove(strColumn);
                dgvGrid.Columns.Add(strColumn, strColumn);
            }
            foreach (DataGridViewRow dgrRow in dgvGrid.Rows)
            {
                int intPays = Convert.ToInt32(dgrRow.Cells[vdtCompanyInvoiceStatus.lngPaysToInvoiceColumn.ColumnName].Value);
                dgrRow.Cells["Predicted Next Invoice Due"].Value = dgrRow.Cells[vdtCompanyInvoiceStatus.strPredictedNextInvoiceDueColumn.ColumnName].Value;
                dgrRow.Cells["Next Invoice Status"].Value = intPays > 0 ? intPays + " pay(s) to invoice" : "Up to date";
            }
            SetCompanyInvoiceStatusDataGridWidth(dgvGrid, vdtCompanyInvoiceStatus);
        }

        /// <summary>
        /// The invoices with their company and amounts; FilterInvoiceDashboard narrows them.
        /// </summary>
        public void PopulateInvoiceDashboardDataGrid(clsDataGridView vobjDataGridView, dstxInvoiceDashboard.vwInvoiceDashboardDataTable vdtInvoiceDashboard)
        {
            vobjDataGridView.dgvControl.DataSource = null;
            SetBoundColumns(vobjDataGridView.dgvControl, vdtInvoiceDashboard,
                vdtInvoiceDashboard.strClientNumberColumn.ColumnName, "Client",
                vdtInvoiceDashboard.strCompanyNameColumn.ColumnName, "Company",
                vdtInvoiceDashboard.strInvoiceNumberColumn.ColumnName, "Invoice Number",
                vdtInvoiceDashboard.strInvoiceDateColumn.ColumnName, "Invoice Date",
                vdtInvoiceDashboard.strTotalGrossColumn.ColumnName, "Gross",
                vdtInvoiceDashboard.strDiscountAmountColumn.ColumnName, "Discount",
                vdtInvoiceDashboard.strGrossLessDiscountColumn.ColumnName, "Gross less Discount",
                vdtInvoiceDashboard.strVATColumn.ColumnName, "VAT",
                vdtInvoiceDashboard.strTotalNetColumn.ColumnName, "Total");
            SetInvoiceDashboardDataGridWidth(vobjDataGridView.dgvControl, vdtInvoiceDashboard);
        }

        /// <summary>
        /// Business-layer messages, with their URL as a Link column.
        /// </summary>
        public void PopulateBLLErrorDataGrid(clsDataGridView vobjDataGridView, List<clsBLLMessage> vlsBLLMessages)
        {
            DataGridView dgvGrid = vobjDataGridView.dgvControl;
            dgvGrid.DataSource = vlsBLLMessages;
            if (dgvGrid.Columns["Link"] == null)
                dgvGrid.Columns.Add(new DataGridViewLinkColumn { Name = "Link", HeaderText = "Link" });
            dgvGrid.Columns["URL"].Visible = false;
            dgvGrid.Columns["MessageType"].HeaderText = "Type";
            dgvGrid.Columns["MessageTitle"].HeaderText = "Title";
            dgvGrid.Columns["MessageDescription"].HeaderText = "Message";
            dgvGrid.Columns["MessageLocation"].HeaderText = "Location";
            foreach (DataGridViewRow dgrRow in dgvGrid.Rows)
                dgrRow.Cells["Link"].Value = dgrRow.Cells["URL"].Value;
            SetBLLErrorDataGridWidth(dgvGrid);
        }

        /// <summary>
        /// The automated reports set up for the selected companies (strCompanyPKs) in the
        /// selection's pay frequency: the checking reports, the final ones or both as chosen, and
        /// only those of the payroll group when one is chosen. The status column is filled in as
        /// the reports run.
        /// </summary>
        public void PopulateCompanyAutomatedReport(clsDataGridView vobjDataGridView, GalneRen.Payroll.clsSelectionAutomatedReport vobjSelection)
        {
            dstxCompanyAutomatedReports.vwCompanyAutomatedReportsDataTable dtAutomatedReports = new dstxCompanyAutomatedReports.vwCompanyAutomatedReportsDataTable();
            dstxCompanyAutomatedReports.vwCompanyAutomatedReportsDataTable dtSelected = new dstxCompanyAutomatedReports.vwCompanyAutomatedReportsDataTable();
            List<int> lsCompanyPKs = (vobjSelection.strCompanyPKs ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(int.Parse).ToList();

            new clsDALCompanyAutomatedReports().SelectRows(ref dtAutomatedReports);
            foreach (dstxCompanyAutomatedReports.vwCompanyAutomatedReportsRow drReport in dtAutomatedReports)
            {
                if (lsCompanyPKs.Contains(drReport.lngFKCompany) && drReport.lngFKLUPayFrequency == (int)vobjSelection.enmPayFrequency
                    && ((vobjSelection.blnCheckingReport && drReport.blnCheckingReport) || (vobjSelection.blnFinalReport && drReport.blnFinalReport))
                    && (vobjSelection.lngFKPayrollGroup <= 0 || drReport.lngPKPayrollGroup == vobjSelection.lngFKPayrollGroup))
                    dtSelected.ImportRow(drReport);
            }
            vobjDataGridView.dgvControl.DataSource = null;
            SetBoundColumns(vobjDataGridView.dgvControl, dtSelected,
                dtSelected.strCompanyNameColumn.ColumnName, "Company",
                dtSelected.strReportNameColumn.ColumnName, "Report",
                dtSelected.strPayrollGroupNameColumn.ColumnName, "Payroll Group",
                dtSelected.strStatusColumn.ColumnName, "Status");
        }

        /// <summary>
        /// The documents chosen for upload to the portal, each with a colSelect box to take it off
        /// the list. The display name is the first column, the one the upload progress names.
        /// </summary>
        public void PopulateDocumentsForUploadToPortal(clsDataGridView vobjDataGridView, List<VALRAVAN.Classes.WebAPI.Standard.clsDocumentUpload> vlsDocumentUpload)
        {
            DataGridView dgvGrid = vobjDataGridView.dgvControl;
            DataTable dtDocuments = new DataTable();

            foreach (string strColumn in new[] { "strDisplayName", "strFileName", "strPayrollGroup", "strPayFrequency", "lngPayPeriod", "strFullPath", "lngFKPayrollGroup", "lngenmPayFrequency" })
                dtDocuments.Columns.Add(strColumn, strColumn.StartsWith("lng") ? typeof(int) : typeof(string));
            foreach (VALRAVAN.Classes.WebAPI.Standard.clsDocumentUpload objDocument in vlsDocumentUpload)
                dtDocuments.Rows.Add(objDocument.strDisplayName, System.IO.Path.GetFileName(objDocument.strFilePath), objDocument.strPayrollGroup, objDocument.strPayFrequency,
                    objDocument.lngStartTaxWM, objDocument.strFilePath, objDocument.lngFKPayrollGroup, objDocument.lngenmPayFrequency);

            if (dgvGrid.Columns["colSelect"] != null)
                dgvGrid.Columns.Remove("colSelect");
            dgvGrid.DataSource = null;
            SetBoundColumns(dgvGrid, dtDocuments, "strDisplayName", "Display Name", "strFileName", "File", "strPayrollGroup", "Payroll Group",
                "strPayFrequency", "Pay Frequency", "lngPayPeriod", "Pay Period");
            dgvGrid.Columns.Add(new DataGridViewCheckBoxColumn { Name = "colSelect", HeaderText = "All", Width = 40 });
            dgvGrid.Columns["colSelect"].DisplayIndex = 0;
            dgvGrid.ClearSelection();
        }

        #endregion

        #region Column headers

        private void SetCompanyAutoEnrolmentStatusColumnHeaders(DataGridView dgvGrid, dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable vdtAEPreStaging)
        {
            SetBoundColumns(dgvGrid, vdtAEPreStaging,
                vdtAEPreStaging.strCompanyNameColumn.ColumnName, "Company Name",
                vdtAEPreStaging.strBeneficiaryColumn.ColumnName, "Beneficiary Name",
                vdtAEPreStaging.dtmDutyStartColumn.ColumnName, "Staging Date",
                vdtAEPreStaging.intChecklistTasksCompletedColumn.ColumnName, "% Complete",
                vdtAEPreStaging.blnAllowTalmevikToAssessWorkersColumn.ColumnName, "Talmevik Assessing");
            AddViewColumn(dgvGrid);
        }

        /// <summary>
        /// The anniversary and re-enrolment dates show as text columns, empty where no date is set,
        /// so the row colouring can tell a missing date from one that is due.
        /// </summary>
        private void SetCompanyAutoEnrolmentSummaryPostStagingHeaders(DataGridView dgvGrid, dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable vdtAEPostStaging)
        {
            SetBoundColumns(dgvGrid, vdtAEPostStaging,
                vdtAEPostStaging.strCompanyNameColumn.ColumnName, "Company Name",
                vdtAEPostStaging.strPensionFundNameColumn.ColumnName, "Default Pension Fund",
                vdtAEPostStaging.lngSubmissionsCountColumn.ColumnName, "Submissions Pending",
                vdtAEPostStaging.lngCommsCountColumn.ColumnName, "Communications Due",
                vdtAEPostStaging.dtmLastSyncedWithPensionProviderColumn.ColumnName, "Last Synced");
            foreach (string strDateColumn in new[] { "3 Year Anniversary", "Re-enrolment Date" })
            {
                if (dgvGrid.Columns[strDateColumn] == null)
                    dgvGrid.Columns.Add(strDateColumn, strDateColumn);
            }
            AddViewColumn(dgvGrid);
            foreach (DataGridViewRow dgrRow in dgvGrid.Rows)
            {
                dgrRow.Cells["3 Year Anniversary"].Value = GetDateText(dgrRow.Cells[vdtAEPostStaging.dtmThreeYearAnniversaryColumn.ColumnName].Value);
                dgrRow.Cells["Re-enrolment Date"].Value = GetDateText(dgrRow.Cells[vdtAEPostStaging.dtmReEnrolmentDateColumn.ColumnName].Value);
            }
        }

        private static string GetDateText(object vobjDate)
        {
            if (vobjDate is DateTime && (DateTime)vobjDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                return ((DateTime)vobjDate).ToShortDateString();
            return "";
        }

        /// <summary>
        /// The view's columns show as the server names them; only its keys are hidden.
        /// </summary>
        private void SetPensionProviderAPISubmissionColumnHeaders(DataGridView dgvGrid, dstxPensionProviderAPISubmission.vwPensionProviderAPISubmissionDataTable vdtPensionProviderAPISubmission)
        {
            dgvGrid.Columns[vdtPensionProviderAPISubmission.lngPKSectionColumn.ColumnName].Visible = false;
            dgvGrid.Columns[vdtPensionProviderAPISubmission.lngPKCompanyColumn.ColumnName].Visible = false;
        }

        private void SetCompaniesWithoutPasswordsColumnHeaders(DataGridView dgvGrid, dstxCompaniesWithoutPassword.spxSelectCompaniesWithoutPasswordDataTable vdtCompaniesWithoutPassword)
        {
            SetBoundColumns(dgvGrid, vdtCompaniesWithoutPassword,
                vdtCompaniesWithoutPassword.strCompanyNameColumn.ColumnName, "Company Name",
                vdtCompaniesWithoutPassword.strSectionColumn.ColumnName, "Section");
        }

        private void SetEmployeesWithoutPasswordsColumnHeaders(DataGridView dgvGrid, dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable vdtEmployeesWithoutPassword)
        {
            SetBoundColumns(dgvGrid, vdtEmployeesWithoutPassword,
                vdtEmployeesWithoutPassword.strCompanyNameColumn.ColumnName, "Company Name",
                vdtEmployeesWithoutPassword.strSectionColumn.ColumnName, "Section");
        }

        /// <summary>
        /// Lays the grid out over columns of its own, one for each table column, named and bound as
        /// that column; those named in vstrHeaders ("column", "header", ...) show under that header
        /// in that order, the others are hidden. Paging and sorting rebind the grid and keep this
        /// layout. Columns of no table column (colSelect, colView) stay as they are.
        /// </summary>
        private static void SetBoundColumns(DataGridView dgvGrid, DataTable vdtTable, params string[] vstrHeaders)
        {
            object objDataSource = dgvGrid.DataSource ?? vdtTable;
            dgvGrid.DataSource = null;
            dgvGrid.AutoGenerateColumns = false;
            for (int intColumn = dgvGrid.Columns.Count - 1; intColumn >= 0; intColumn--)
            {
                if (dgvGrid.Columns[intColumn].DataPropertyName != "")
                    dgvGrid.Columns.RemoveAt(intColumn);
            }
            foreach (DataColumn dcColumn in vdtTable.Columns)
            {
                DataGridViewColumn dgcColumn = dcColumn.DataType == typeof(bool) ? (DataGridViewColumn)new DataGridViewCheckBoxColumn() : new DataGridViewTextBoxColumn();
                dgcColumn.Name = dcColumn.ColumnName;
                dgcColumn.DataPropertyName = dcColumn.ColumnName;
                int intHeader = Array.IndexOf(vstrHeaders, dcColumn.ColumnName);
                dgcColumn.Visible = intHeader >= 0 && intHeader % 2 == 0;
                dgcColumn.HeaderText = dgcColumn.Visible ? vstrHeaders[intHeader + 1] : dcColumn.ColumnName;
                dgvGrid.Columns.Add(dgcColumn);
            }
            for (int intHeader = 0; intHeader < vstrHeaders.Length; intHeader += 2)
                dgvGrid.Columns[vstrHeaders[intHeader]].DisplayIndex = dgvGrid.Columns.Count - 1;
            dgvGrid.DataSource = objDataSource;
        }

        private static void AddSelectColumn(DataGridView dgvGrid)
        {
            if (dgvGrid.Columns["colSelect"] == null)
                dgvGrid.Columns.Insert(0, new DataGridViewCheckBoxColumn { Name = "colSelect", HeaderText = "All", Width = 40 });
        }

        private static void AddViewColumn(DataGridView dgvGrid)
        {
            if (dgvGrid.Columns["colView"] == null)
                dgvGrid.Columns.Add(new DataGridViewImageColumn { Name = "colView", HeaderText = "View", Image = Properties.Resources.View_Icon });
        }

        #endregion

        #region Layout

        internal int intConvertColumnWidthFromPercentToPixels(int vintPercent, int vintGridWidth)
        {
            return vintGridWidth * vintPercent / 100;
        }

        /// <summary>
        /// Fits the grid's height to its header and rows, as far as the space below it in its parent.
        /// </summary>
        public void ResizeDatagridHeight()
        {
            int intHeight = (dgvControl.ColumnHeadersVisible ? dgvControl.ColumnHeadersHeight : 0) + dgvControl.Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 2;
            if (dgvControl.Parent != null)
                intHeight = Math.Min(intHeight, dgvControl.Parent.ClientSize.Height - dgvControl.Top);
            dgvControl.Height = Math.Max(intHeight, dgvControl.ColumnHeadersHeight);
        }

        public void ResizeDatagridHeight(clsDataGridView vobjDataGridView)
        {
            vobjDataGridView.ResizeDatagridHeight();
        }

        public void SelectFirstRow(clsDataGridView vobjDataGridView)
        {
            if (vobjDataGridView.dgvControl.Rows.Count > 0)
                vobjDataGridView.dgvControl.Rows[0].Selected = true;
        }

        /// <summary>
        /// The number of rows whose colSelect box is ticked, or -1 for a grid without that column.
        /// </summary>
        public int GetSelectedRowCount(DataGridView vdgvControl)
        {
            if (vdgvControl.Columns["colSelect"] == null)
                return -1;
            return vdgvControl.Rows.Cast<DataGridViewRow>().Count(dgrRow => Convert.ToBoolean(dgrRow.Cells["colSelect"].Value));
        }

        #endregion

        #region Paging buttons

        /// <summary>
        /// Captions the five page buttons with the block of five pages that holds the current page
        /// (1-5, 6-10, ...). A page number below 1 means the first page.
        /// </summary>
        private void SetPagingButtons()
        {
            objDALPagingFilters.intPageNumber = Math.Max(1, objDALPagingFilters.intPageNumber);
            int intFirstPage = (objDALPagingFilters.intPageNumber - 1) / 5 * 5 + 1;
            for (int intButton = 0; intButton < 5; intButton++)
                GetPagingButton("btnPage" + (intButton + 1)).Text = (intFirstPage + intButton).ToString();
        }

        private Button GetCurrentPageButton()
        {
            return pnlPaging.Controls.OfType<Button>().First(btnPage => btnPage.Name.StartsWith("btnPage") && btnPage.Text == objDALPagingFilters.intPageNumber.ToString());
        }

        /// <summary>
        /// Marks the current page's button, enables the buttons of pages that exist, and Previous
        /// and Next where there is a page before or after.
        /// </summary>
        private void SetAllPagingButtonDesigns(Button vbtnActivePage)
        {
            for (int intButton = 1; intButton <= 5; intButton++)
            {
                Button btnPage = GetPagingButton("btnPage" + intButton);
                btnPage.Enabled = Convert.ToInt32(btnPage.Text) <= intTotalNumberOfPages;
                btnPage.BackColor = btnPage == vbtnActivePage ? Color.FromArgb(68, 142, 239) : Color.White;
                btnPage.ForeColor = btnPage == vbtnActivePage ? Color.White : Color.Black;
            }
            GetPagingButton("btnPrevious").Enabled = objDALPagingFilters.intPageNumber > 1;
            GetPagingButton("btnNext").Enabled = objDALPagingFilters.intPageNumber < intTotalNumberOfPages;
        }

        private Button GetPagingButton(string vstrName)
        {
            return (Button)pnlPaging.Controls[vstrName];
        }

        #endregion
    }
}
