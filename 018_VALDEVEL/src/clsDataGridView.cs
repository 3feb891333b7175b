/*
 * Lays out, colours and filters Windows Forms DataGridView grids for several typed datasets, as
 * part of the partial class clsDataGridView. The width methods size named columns with
 * intConvertColumnWidthFromPercentToPixels from the grid's current Width, and some also reorder
 * columns with DisplayIndex. The colour methods walk every row, read cells by column name, and set
 * the back colour, the colView icon and the cell tooltips. The filter methods build a DataView
 * RowFilter string from a filter object and copy the matching rows into a new typed table. They
 * bind that table to the dgvControl of the clsDataGridView passed in and return it through a ref
 * parameter. The width and colour methods expect every column they name to be on the grid already,
 * since a missing name yields no column to set.
 */
using VALRAVAN;
using IXVENOR;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using GalneRen.Generic;
using GalneRen.Payroll;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace VALDEVEL
{
    public partial class clsDataGridView
    {
        #region sets

        //columns and widths
        #region sets columns and widths

        private void SetEmployeesForEmailP45ByCompanyDataGridWidth(DataGridView dgvControl, dstxEmployeesForEmailP45ByCompany.spxSelectEmployeesForEmailP45ByCompanyDataTable dtEmployeesForP45)
        {
            // Each width is worked out once from the grid's Width at the time of the call, so a
            // later resize leaves it as set. The five figures here add up to 100. Status is found
            // by a literal name rather than through the typed table.
            dgvControl.Columns[dtEmployeesForP45.strForenamesColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(25, dgvControl.Width);
            dgvControl.Columns[dtEmployeesForP45.strSurnameColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(25, dgvControl.Width);
            dgvControl.Columns[dtEmployeesForP45.strPayFrequencyColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(15, dgvControl.Width);
            dgvControl.Columns[dtEmployeesForP45.lngPayWMColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(15, dgvControl.Width);
            dgvControl.Columns["Status"].Width = intConvertColumnWidthFromPercentToPixels(20, dgvControl.Width);
        }

        /// <summary>
        /// Sizes three columns at 50, 25 and 25 and shows them in the order name, Rate, amount from
        /// display position 1. Position 0 is left to whatever column already holds it. Rate is
        /// found by a literal name rather than through the typed table.
        /// </summary>
        private void SetCompanyRegularChargesDataGridWidth(DataGridView dgvControl, dstxCompanyRegularChargesByCompany.spxSelectCompanyRegularChargesByCompanyDataTable dtCompanyRegularCharge)
        {
            dgvControl.Columns[dtCompanyRegularCharge.strNameColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(50, dgvControl.Width);
            dgvControl.Columns[dtCompanyRegularCharge.dblAmountColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(25, dgvControl.Width);
            dgvControl.Columns["Rate"].Width = intConvertColumnWidthFromPercentToPixels(25, dgvControl.Width);
            // Changing one column's DisplayIndex shifts the other columns, so the indexes are set
            // in ascending order. Reordering these three lines can give a different final layout.
            dgvControl.Columns[dtCompanyRegularCharge.strNameColumn.ColumnName].DisplayIndex = 1;
            dgvControl.Columns["Rate"].DisplayIndex = 2;
            dgvControl.Columns[dtCompanyRegularCharge.dblAmountColumn.ColumnName].DisplayIndex = 3;
        }

        /// <summary>
        /// colSelect and the two literal-named columns must already be on the grid. Only the first
        /// three columns get a fixed display position (1 to 3). Predicted Next Invoice Due and Next
        /// Invoice Status keep whatever position they end up with.
        /// </summary>
        private void SetCompanyInvoiceStatusDataGridWidth(DataGridView dgvControl, dstxCompanyInvoiceStatus.vwCompanyInvoiceStatusDataTable dtCompanyInvoiceStatus)
        {
            dgvControl.Columns["colSelect"].Width = intConvertColumnWidthFromPercentToPixels(5, dgvControl.Width);
            dgvControl.Columns[dtCompanyInvoiceStatus.strCompanyNameColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(35, dgvControl.Width);
            dgvControl.Columns[dtCompanyInvoiceStatus.strLastInvoiceDateColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(20, dgvControl.Width);
            dgvControl.Columns["Predicted Next Invoice Due"].Width = intConvertColumnWidthFromPercentToPixels(20, dgvControl.Width);
            dgvControl.Columns["Next Invoice Status"].Width = intConvertColumnWidthFromPercentToPixels(17, dgvControl.Width);

            dgvControl.Columns["colSelect"].DisplayIndex = 1;
            dgvControl.Columns[dtCompanyInvoiceStatus.strCompanyNameColumn.ColumnName].DisplayIndex = 2;
            dgvControl.Columns[dtCompanyInvoiceStatus.strLastInvoiceDateColumn.ColumnName].DisplayIndex = 3;
        }

        private void SetInvoiceDashboardDataGridWidth(DataGridView dgvControl, dstxInvoiceDashboard.vwInvoiceDashboardDataTable dtInvoiceDashboard)
        {
            // colSelect is used only when MultiSelect is on, so a single-select grid needs no such
            // column. The DisplayIndex step below is guarded the same way.
            if (dgvControl.MultiSelect)
            {
                dgvControl.Columns["colSelect"].Width = intConvertColumnWidthFromPercentToPixels(4, dgvControl.Width);
            }
            dgvControl.Columns[dtInvoiceDashboard.strClientNumberColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(8, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDashboard.strCompanyNameColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(15, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDashboard.strInvoiceNumberColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(10, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDashboard.strInvoiceDateColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(10, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDashboard.strTotalGrossColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(10, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDashboard.strDiscountAmountColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(9, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDashboard.strGrossLessDiscountColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(10, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDashboard.strVATColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(5, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDashboard.strTotalNetColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(10, dgvControl.Width);
            if (dgvControl.MultiSelect)
            {
                dgvControl.Columns["colSelect"].DisplayIndex = 0;
            }
        }

        

        /// <summary>
        /// colSelect is sized and moved to position 0 with no MultiSelect check, so this grid must
        /// always carry that column. VAT (%) is found by its literal name.
        /// </summary>
        private void SetInvoiceDistributionDataGridWidth(DataGridView dgvControl, dstxInvoiceDistribution.vwInvoiceDistributionDataTable dtInvoiceDistribution)
        {
            dgvControl.Columns["colSelect"].Width = intConvertColumnWidthFromPercentToPixels(4, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDistribution.strAccountingReferenceColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(10, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDistribution.strCompanyNameColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(18, dgvControl.Width);
            dgvControl.Columns[dtInvoiceDistribution.strInvoiceColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(13, dgvControl.Width);
            dgvControl.Columns["VAT (%)"].Width = intConvertColumnWidthFromPercentToPixels(8, dgvControl.Width);
            dgvControl.Columns["colSelect"].DisplayIndex = 0;
        }

        /// <summary>
        /// Only the name column is sized; every other column keeps its existing width.
        /// </summary>
        private void SetInvoiceItemsDataGridWidth(DataGridView dgvControl, dstInvoiceItem.tblInvoiceItemDataTable dtInvoice)
        {
            dgvControl.Columns[dtInvoice.strNameColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(45, dgvControl.Width);
        }

        private void SetBLLErrorDataGridWidth(DataGridView dgvControl)
        {
            // The column names come from passing property selectors on clsBLLMessage to
            // GetPropertyNameFromObject rather than from written literals, so they follow those
            // property names. Only Link is a literal.
            string strMessageColumnName = "";
            string strMessageTypeColumnName = "";
            string strMessageTitleColumnName = "";
            string strMessageLocationColumnName = "";
            string strLinkColumnName = "";
            GalneRen.Generic.clsString objString = new GalneRen.Generic.clsString();
            strMessageColumnName = objString.GetPropertyNameFromObject<clsBLLMessage, string>(c => c.MessageDescription);
            strMessageTypeColumnName = objString.GetPropertyNameFromObject<clsBLLMessage, clsEnum.enmMessageType>(c => c.MessageType);
            strMessageTitleColumnName = objString.GetPropertyNameFromObject<clsBLLMessage, string>(c => c.MessageTitle);
            strMessageLocationColumnName = objString.GetPropertyNameFromObject<clsBLLMessage, string>(c => c.MessageLocation);
            strLinkColumnName = "Link";
            
            

            // The widths 30, 10, 20, 20 and 20 add up to 100. The display order set below differs
            // from this sizing order.
            dgvControl.Columns[strMessageColumnName].Width = intConvertColumnWidthFromPercentToPixels(30, dgvControl.Width);
            dgvControl.Columns[strMessageTypeColumnName].Width = intConvertColumnWidthFromPercentToPixels(10, dgvControl.Width);
            dgvControl.Columns[strMessageTitleColumnName].Width = intConvertColumnWidthFromPercentToPixels(20, dgvControl.Width);
            dgvControl.Columns[strMessageLocationColumnName].Width = intConvertColumnWidthFromPercentToPixels(20, dgvControl.Width);
            dgvControl.Columns[strLinkColumnName].Width = intConvertColumnWidthFromPercentToPixels(20, dgvControl.Width);

            //set column display indexes
            dgvControl.Columns[strMessageTypeColumnName].DisplayIndex = 0;
            dgvControl.Columns[strMessageTitleColumnName].DisplayIndex = 1;
            dgvControl.Columns[strMessageColumnName].DisplayIndex = 2;
            dgvControl.Columns[strMessageLocationColumnName].DisplayIndex = 3;
            dgvControl.Columns[strLinkColumnName].DisplayIndex = 4;
        }

        /// <summary>
        /// Moves colSelect to position 0 before sizing it. The company name and section columns are
        /// named through this method's own typed table.
        /// </summary>
        private void SetCompaniesWithoutPasswordDataGridWidth(DataGridView dgvControl, dstxCompaniesWithoutPassword.spxSelectCompaniesWithoutPasswordDataTable dtCompaniesWithoutPassword)
        {
            dgvControl.Columns["colSelect"].DisplayIndex = 0;
            dgvControl.Columns["colSelect"].Width = intConvertColumnWidthFromPercentToPixels(4, dgvControl.Width);
            dgvControl.Columns[dtCompaniesWithoutPassword.strCompanyNameColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(30, dgvControl.Width);
            dgvControl.Columns[dtCompaniesWithoutPassword.strSectionColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(12, dgvControl.Width);
        }

        /// <summary>
        /// Uses the same figures and steps as the companies variant, with column names taken from
        /// the employees typed table.
        /// </summary>
        private void SetEmployeesWithoutPasswordDataGridWidth(DataGridView dgvControl, dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable dtEmployeesWithoutPassword)
        {
            dgvControl.Columns["colSelect"].DisplayIndex = 0;
            dgvControl.Columns["colSelect"].Width = intConvertColumnWidthFromPercentToPixels(4, dgvControl.Width);
            dgvControl.Columns[dtEmployeesWithoutPassword.strCompanyNameColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(30, dgvControl.Width);
            dgvControl.Columns[dtEmployeesWithoutPassword.strSectionColumn.ColumnName].Width = intConvertColumnWidthFromPercentToPixels(12, dgvControl.Width);
        }

       
        #endregion

        //colours
        #region sets colours
 

        private void SetCompanyAutoEnrolmentStatusPostStagingWarningDataGridRowColor(DataGridView dgvControl)
        {
            // This table is created only so that its typed column objects supply the names used to
            // read cells. It never holds rows.
            dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable dtAEPostStagingSummary = new dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable();
            StringBuilder sbTooltipText;
            DateTime dtmReenrolmentDate;
            DateTime dtmLastThreeYrDate;
            bool blnAERedeclarationOfComplianceSubmitted;

            foreach (DataGridViewRow dgrPostStagingSummary in dgvControl.Rows)
            {
                // Each row starts a new tooltip with a Warnings: header. That text is written to
                // every cell even when nothing is added, so a row without warnings still shows the
                // bare header.
                sbTooltipText = new StringBuilder("Warnings:" + Environment.NewLine);

                // The row is flagged when any of four things holds: submissions are due,
                // communications are pending, there is non-empty warning text, or the last sync is
                // stale. The sync date counts only if it is older than seven days yet later than
                // the default-value sentinel, so an unset date never counts. For example, a sync
                // 10 days ago passes both date tests.
                if (Convert.ToInt32(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.lngSubmissionsCountColumn.ColumnName].Value) > 0
                    || Convert.ToInt32(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.lngCommsCountColumn.ColumnName].Value) > 0
                    || (Convert.ToDateTime(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.dtmLastSyncedWithPensionProviderColumn.ColumnName].Value) < DateTime.Now.AddDays(-7)
                && Convert.ToDateTime(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.dtmLastSyncedWithPensionProviderColumn.ColumnName].Value) > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                    || (dgrPostStagingSummary.Cells[dtAEPostStagingSummary.strWarningColumn.ColumnName].Value.ToString().Length > 0))

                {
                    // Setting DefaultCellStyle on the row colours every cell. The colView cell's
                    // image is swapped for the red-background view icon so the icon matches the
                    // row.
                    dgrPostStagingSummary.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#FDD1D1");
                    dgrPostStagingSummary.Cells["colView"].Value = Properties.Resources.view_icon_red_bg_soft;

                    // Only this exact warning text adds a tooltip line. Any other non-empty
                    // warning still turns the row red but adds no line of its own.
                    if (dgrPostStagingSummary.Cells[dtAEPostStagingSummary.strWarningColumn.ColumnName].Value.ToString() == "Default AE scheme is required")
                    {
                        sbTooltipText.Append("Default AE Pension Scheme is requried." + Environment.NewLine);
                    }

                    // Each part of the outer test is checked again here, so the tooltip lists
                    // every cause found, one per line.
                    if (Convert.ToInt32(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.lngSubmissionsCountColumn.ColumnName].Value) > 0)
                    {
                        sbTooltipText.Append("Pension provider submissions are due." + Environment.NewLine);
                    }

                    if (Convert.ToInt32(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.lngCommsCountColumn.ColumnName].Value) > 0)
                    {
                        sbTooltipText.Append("Letters need to be sent to employees." + Environment.NewLine);
                    }

                    if (Convert.ToDateTime(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.dtmLastSyncedWithPensionProviderColumn.ColumnName].Value) < DateTime.Now.AddDays(-7)
                        && Convert.ToDateTime(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.dtmLastSyncedWithPensionProviderColumn.ColumnName].Value) > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                    {
                        sbTooltipText.Append("Need to check for updates from pension provider." + Environment.NewLine);
                    }
                }

                // The anniversary check runs for every row, whether or not the earlier test
                // flagged it, and can turn a row red on its own. An empty cell skips it.
                if (!string.IsNullOrEmpty(dgrPostStagingSummary.Cells["3 Year Anniversary"].Value.ToString()))
                {
                    dtmLastThreeYrDate = Convert.ToDateTime(dgrPostStagingSummary.Cells["3 Year Anniversary"].Value);

                    // The window opens three months before the anniversary and stays open after
                    // it. For an anniversary of 1 June, the row is checked on every day from 1
                    // March onward.
                    if (DateTime.Now.Date >= dtmLastThreeYrDate.AddMonths(-3))
                    {
                        // Inside the window, an empty re-enrolment date is a warning by itself.
                        if (string.IsNullOrEmpty(dgrPostStagingSummary.Cells["Re-enrolment Date"].Value.ToString()))
                        {
                            dgrPostStagingSummary.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#FDD1D1");
                            dgrPostStagingSummary.Cells["colView"].Value = Properties.Resources.view_icon_red_bg_soft;
                            sbTooltipText.Append("Re-enrolment date is now required." + Environment.NewLine);
                        }
                        else
                        {
                            dtmReenrolmentDate = Convert.ToDateTime(dgrPostStagingSummary.Cells["Re-enrolment Date"].Value);
                            blnAERedeclarationOfComplianceSubmitted = Convert.ToBoolean(dgrPostStagingSummary.Cells[dtAEPostStagingSummary.blnAERedeclarationOfComplianceSubmittedColumn.ColumnName].Value);

                            // Once the re-enrolment date has passed, the row is flagged only while
                            // the redeclaration flag reads false. A future re-enrolment date adds
                            // nothing.
                            if (dtmReenrolmentDate < DateTime.Now && !blnAERedeclarationOfComplianceSubmitted)
                            {
                                dgrPostStagingSummary.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#FDD1D1");
                                dgrPostStagingSummary.Cells["colView"].Value = Properties.Resources.view_icon_red_bg_soft;
                                sbTooltipText.Append("Re-declaration of compliance should be submitted." + Environment.NewLine);
                            }
                        }
                    }
                }

                // Every cell gets the same text, so hovering anywhere in the row shows the full
                // list built above.
                foreach (DataGridViewCell dgcCell in dgrPostStagingSummary.Cells)
                {
                    dgcCell.ToolTipText = sbTooltipText.ToString();
                }
            }
        }

        /// <summary>
        /// Rows whose Progress reads Complete get the success colour only when blnSetSuccessColor
        /// is true, and those rows skip the warning check. Any other row is marked only when the
        /// grid has a strWarning column and that cell is not empty. Rows with no warning keep
        /// whatever style they already had.
        /// </summary>
        private void SetWarningDataGridRowColor(DataGridView dgvControl, bool blnSetSuccessColor)
        {
            StringBuilder sbTooltipText;

            foreach (DataGridViewRow dgrRow in dgvControl.Rows)
            {
                // Progress is read for every row before the flag is tested, so the grid must have
                // a Progress column even when blnSetSuccessColor is false.
                if (dgrRow.Cells["Progress"].Value.ToString() == "Complete" && blnSetSuccessColor)
                    dgrRow.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#dff0d8");
                else
                {
                    // Looking up a column by name gives null when it is missing. That is what lets
                    // this method serve grids without strWarning or colView.
                    if (dgvControl.Columns["strWarning"] != null)
                        if (dgrRow.Cells["strWarning"].Value.ToString() != "")
                        {
                            dgrRow.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#FDD1D1");

                            if (dgvControl.Columns["colView"] != null)
                            {
                                dgrRow.Cells["colView"].Value = Properties.Resources.view_icon_red_bg_soft;
                            }

                            // The tooltip is the fixed Warning: header followed by the row's own
                            // warning text, and it is set on every cell of the row.
                            sbTooltipText = new StringBuilder("Warning:" + Environment.NewLine);
                            sbTooltipText.Append(dgrRow.Cells["strWarning"].Value.ToString());

                            foreach (DataGridViewCell dgcCell in dgrRow.Cells)
                            {
                                dgcCell.ToolTipText = sbTooltipText.ToString();
                            }
                        }
                }
            }
        }

        /// <summary>
        /// Use this overload for grids whose rows may carry a selection checkbox. With MultiSelect
        /// on, a warning row gets the warning colour only while unticked. A ticked warning row is
        /// drawn as white text on ControlDark with the plain view icon. Unlike the other overload,
        /// it reads colView without checking that the column exists.
        /// </summary>
        private void SetWarningDataGridRowColor(DataGridView dgvControl)
        {
            StringBuilder sbTooltipText;
            System.Windows.Forms.DataGridViewCheckBoxCell chkSelect;

            foreach (DataGridViewRow dgrRow in dgvControl.Rows)
            {
                if (dgvControl.Columns["strWarning"] != null)
                    if (dgrRow.Cells["strWarning"].Value.ToString() != "")
                    {
                        sbTooltipText = new StringBuilder("Warning:" + Environment.NewLine);
                        sbTooltipText.Append(dgrRow.Cells["strWarning"].Value.ToString());

                        // The cast expects colSelect to be a checkbox column. In a single-select
                        // grid the checkbox is never read and every warning row is marked.
                        if (dgvControl.MultiSelect)
                        {
                            chkSelect = (DataGridViewCheckBoxCell)dgrRow.Cells["colSelect"];

                            // Values are compared by value, so a boxed false or a value equal to
                            // FalseValue counts as unticked.
                            if (object.Equals(chkSelect.Value, chkSelect.FalseValue) || false.Equals(chkSelect.Value) || chkSelect.Value == null)
                            {
                                dgrRow.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#FDD1D1");
                                dgrRow.Cells["colView"].Value = Properties.Resources.view_icon_red_bg_soft;
                                foreach (DataGridViewCell dgcCell in dgrRow.Cells)
                                {
                                    dgcCell.ToolTipText = sbTooltipText.ToString();
                                }
                            }
                            else
                            {
                                // No tooltip is written for ticked rows, so any text already on
                                // their cells stays.
                                dgrRow.DefaultCellStyle.ForeColor = Color.White;
                                dgrRow.DefaultCellStyle.BackColor = System.Drawing.SystemColors.ControlDark;
                                dgrRow.Cells["colView"].Value = Properties.Resources.View_Icon;
                            }
                        }
                        else
                        {
                            dgrRow.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#FDD1D1");
                            dgrRow.Cells["colView"].Value = Properties.Resources.view_icon_red_bg_soft;
                            foreach (DataGridViewCell dgcCell in dgrRow.Cells)
                            {
                                dgcCell.ToolTipText = sbTooltipText.ToString();
                            }
                        }
                    }
            }
        }
        #endregion

        #endregion

        //filtering
        #region filtering
        public bool FilterInvoiceDashboard(clsDataGridView vobjDataGridView
            , clsDALInvoiceFilters vobjInvoiceFilters
            , dstxInvoiceDashboard.vwInvoiceDashboardDataTable vdtInvoiceDashboard
            , ref dstxInvoiceDashboard.vwInvoiceDashboardDataTable rdtFilteredInvoiceDashboard
            , ref dstxInvoiceDashboard.vwInvoiceDashboardDataTable rdtKPIInvoiceDashboard)
        {
            // Returns false only when at least one criterion was set and no row matched. In that
            // case the grid and rdtFilteredInvoiceDashboard are left as they were, but
            // rdtKPIInvoiceDashboard has already been replaced.
            bool blnResult = true;
            bool blnFilter = false;
            dstxInvoiceDashboard.vwInvoiceDashboardDataTable dtFiltered = new dstxInvoiceDashboard.vwInvoiceDashboardDataTable();
            dstxInvoiceDashboard.vwInvoiceDashboardDataTable dtKPI = new dstxInvoiceDashboard.vwInvoiceDashboardDataTable();
            // The filter is applied to the source table's DefaultView. The RowFilter therefore
            // stays set on vdtInvoiceDashboard's default view after this returns and affects
            // anything else bound to that view.
            DataView dvInvoices = vdtInvoiceDashboard.DefaultView;
            string strRowFilter = "";
            TimeSpan tsEndOfDay = new TimeSpan(23, 59, 59); //to add to end of date as when passed to a datetime variable there is zero time

            try
            {
                // Conditions are added in a fixed order. blnFilter records whether an earlier
                // condition exists, and it is passed to CheckAndAddAndStatementToRowFilter before
                // each later condition is appended. With only intFKSection = 3, the filter is the
                // section column's name followed by " = 3".
                if (vobjInvoiceFilters.intFKSection > 0)
                {
                    strRowFilter = dtFiltered.lngFKSectionColumn.ColumnName + " = " + vobjInvoiceFilters.intFKSection;
                    blnFilter = true;
                }
                if (vobjInvoiceFilters.intFKCompany > 0)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.lngPKCompanyColumn.ColumnName + " = " + vobjInvoiceFilters.intFKCompany;
                    blnFilter = true;
                }
                // A null and an empty reference both mean no reference filter.
                if (vobjInvoiceFilters.strCompanyReference != "" && vobjInvoiceFilters.strCompanyReference != null)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    // The reference is joined into the filter as a quoted string literal, with
                    // single quotes doubled.
                    strRowFilter = strRowFilter + dtFiltered.strClientNumberColumn.ColumnName + " = '" + vobjInvoiceFilters.strCompanyReference.Replace("'", "''") + "'";
                    blnFilter = true;
                }
                // Dates at or below the default-value sentinel count as unset. A set date is put
                // into the filter as its string form inside single quotes.
                if (vobjInvoiceFilters.dtmInvoiceDateFrom > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.dtmInvoiceDateColumn.ColumnName + " >= '" + vobjInvoiceFilters.dtmInvoiceDateFrom + "'";
                    blnFilter = true;
                }
                if (vobjInvoiceFilters.dtmInvoiceDateTo > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                {
                    // The upper bound is moved to the last second of its day, so invoices dated at
                    // any time that day still match. A To date of 5 March at 14:00 becomes 5 March
                    // at 23:59:59.
                    DateTime dtmInvoiceDateTo = vobjInvoiceFilters.dtmInvoiceDateTo.Date + tsEndOfDay;
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.dtmInvoiceDateColumn.ColumnName + " <= '" + dtmInvoiceDateTo + "'";
                    blnFilter = true;
                }
                if (vobjInvoiceFilters.strInvoiceNumber != "" && vobjInvoiceFilters.strInvoiceNumber != null)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    // The invoice number is matched as a substring: it is wrapped in % wildcards
                    // with single quotes doubled. A search for 123 matches any invoice number
                    // containing 123.
                    strRowFilter = strRowFilter + dtFiltered.strInvoiceNumberColumn.ColumnName + " LIKE '%" + vobjInvoiceFilters.strInvoiceNumber.Replace("'", "''") + "%'";
                    blnFilter = true;
                }
                // A total of zero means no total filter. Any other value must equal the net total
                // exactly.
                if (vobjInvoiceFilters.intInvoiceTotal != 0.00)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.dblTotalNetColumn.ColumnName + " = " + vobjInvoiceFilters.intInvoiceTotal;
                    blnFilter = true;
                }
                // The KPI table is captured here, after the section, company, reference, date,
                // number and total criteria but before the status and payment-due ones. So the KPI
                // rows cover every status within the other filters.
                dvInvoices.RowFilter = strRowFilter;
                dtKPI.Merge(dvInvoices.ToTable());
                rdtKPIInvoiceDashboard = dtKPI;

                // NONE means no status filter; otherwise the enum's integer value is compared.
                if (vobjInvoiceFilters.intenmStatus != GalneRen.Invoicing.Enums.InvoiceStatus.NONE)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.lngenmStatusColumn.ColumnName + " = " + (Int32)vobjInvoiceFilters.intenmStatus;
                    blnFilter = true;
                }
                // A payment-due date keeps invoices due strictly before it and drops those with
                // status REVERSED, PART_PAID or CONFIRMED. blnFilter is already true by now, so
                // each exclusion goes through the helper with an earlier condition in place.
                if (vobjInvoiceFilters.dtmPaymentDue > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.dtmPaymentDueDateColumn.ColumnName + " < '" + vobjInvoiceFilters.dtmPaymentDue + "'";
                    blnFilter = true;

                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.lngenmStatusColumn.ColumnName + " <> " + (int)GalneRen.Invoicing.Enums.InvoiceStatus.REVERSED;
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.lngenmStatusColumn.ColumnName + " <> " + (int)GalneRen.Invoicing.Enums.InvoiceStatus.PART_PAID;
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.lngenmStatusColumn.ColumnName + " <> " + (int)GalneRen.Invoicing.Enums.InvoiceStatus.CONFIRMED;
                }

                // The RowFilter is reassigned with the full text. ToTable copies the visible rows
                // into a new table, and Merge loads them into the typed table, so the grid and the
                // caller get typed rows.
                dvInvoices.RowFilter = strRowFilter;
                dtFiltered.Merge(dvInvoices.ToTable());

                // With no criteria and no rows, the empty table is still bound, so an empty source
                // clears the grid. With criteria and no match, the grid keeps its previous rows
                // and the result is false.
                if (dtFiltered.Rows.Count > 0)
                {
                    vobjDataGridView.dgvControl.DataSource = dtFiltered;
                    rdtFilteredInvoiceDashboard = dtFiltered;
                }
                else if (!blnFilter)
                {
                    vobjDataGridView.dgvControl.DataSource = dtFiltered;
                    rdtFilteredInvoiceDashboard = dtFiltered;
                }
                else
                {
                    blnResult = false;
                }

                // Selection is cleared on every path that reaches here, including a false result.
                vobjDataGridView.dgvControl.ClearSelection();
            }
            catch (Exception excException)
            {
                throw excException;
            }

            return blnResult;
        }

        

        /// <summary>
        /// Follows the invoice filter's pattern with only section and company criteria. When no
        /// criterion is set and nothing matched, the unfiltered source table itself is bound and
        /// returned. Column headers are set again only for a true result.
        /// </summary>
        public bool FilterPensionProviderAPISubmissions(clsDataGridView vobjDataGridView, clsDALCompanyFilters vobjCompanyFilters, dstxPensionProviderAPISubmission.vwPensionProviderAPISubmissionDataTable vdtPensionProviderAPISubmission, ref dstxPensionProviderAPISubmission.vwPensionProviderAPISubmissionDataTable rdtPensionProviderAPISubmissionFiltered)
        {
            bool blnResult = true;
            bool blnFilter = false;
            dstxPensionProviderAPISubmission.vwPensionProviderAPISubmissionDataTable dtFiltered = new dstxPensionProviderAPISubmission.vwPensionProviderAPISubmissionDataTable();
            DataView dvPensionProviderAPISubmissions = vdtPensionProviderAPISubmission.DefaultView;
            string strRowFilter = "";

            try
            {
                if (vobjCompanyFilters.intFKSection > 0)
                {
                    // This first criterion takes its column name from the table passed in through
                    // the ref parameter rather than from dtFiltered, so that argument must refer
                    // to a table on entry.
                    strRowFilter = rdtPensionProviderAPISubmissionFiltered.lngPKSectionColumn.ColumnName + " = " + vobjCompanyFilters.intFKSection;
                    blnFilter = true;
                }
                if (vobjCompanyFilters.intPKCompany > 0)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.lngPKCompanyColumn.ColumnName + " = " + vobjCompanyFilters.intPKCompany;
                    blnFilter = true;
                }

                // The RowFilter stays on the source table's DefaultView after this method returns.
                dvPensionProviderAPISubmissions.RowFilter = strRowFilter;
                dtFiltered.Merge(dvPensionProviderAPISubmissions.ToTable());

                if (dtFiltered.Rows.Count > 0)
                {
                    vobjDataGridView.dgvControl.DataSource = dtFiltered;
                    rdtPensionProviderAPISubmissionFiltered = dtFiltered;
                }
                else if (!blnFilter)
                {
                    vobjDataGridView.dgvControl.DataSource = vdtPensionProviderAPISubmission;
                    rdtPensionProviderAPISubmissionFiltered = vdtPensionProviderAPISubmission;
                }
                else
                {
                    blnResult = false;
                }

                // The header method receives whichever table was just bound, after the DataSource
                // change.
                if (blnResult) { SetPensionProviderAPISubmissionColumnHeaders(vobjDataGridView.dgvControl, rdtPensionProviderAPISubmissionFiltered); }

                vobjDataGridView.dgvControl.ClearSelection();
            }
            catch (Exception excException)
            {
                DataRow[] dtrError = dtFiltered.GetErrors();
                throw excException;
            }

            return blnResult;
        }

        

        /// <summary>
        /// Follows the pension submission filter, but for companies without a password. When no
        /// criterion is set and nothing matched, the grid is bound to the source's DefaultView
        /// while the ref parameter receives the source table.
        /// </summary>
        public bool FilterCompaniesWithoutPassword(clsDataGridView vobjDataGridView, clsDALCompanyFilters vobjCompanyFilters, dstxCompaniesWithoutPassword.spxSelectCompaniesWithoutPasswordDataTable vdtCompaniesWithoutPassword, ref dstxCompaniesWithoutPassword.spxSelectCompaniesWithoutPasswordDataTable rdtCompaniesWithoutPassword)
        {
            bool blnResult = true;
            bool blnFilter = false;
            dstxCompaniesWithoutPassword.spxSelectCompaniesWithoutPasswordDataTable dtFiltered = new dstxCompaniesWithoutPassword.spxSelectCompaniesWithoutPasswordDataTable();
            DataView dvCompaniesWithoutPassword = vdtCompaniesWithoutPassword.DefaultView;
            string strRowFilter = "";

            try
            {
                if (vobjCompanyFilters.intFKSection > 0)
                {
                    // As in the submission filter, this column name is read from the ref table, so
                    // that argument must refer to a table on entry.
                    strRowFilter = rdtCompaniesWithoutPassword.lngPKSectionColumn.ColumnName + " = " + vobjCompanyFilters.intFKSection;
                    blnFilter = true;
                }
                if (vobjCompanyFilters.intPKCompany > 0)
                {
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnFilter);
                    strRowFilter = strRowFilter + dtFiltered.lngPKCompanyColumn.ColumnName + " = " + vobjCompanyFilters.intPKCompany;
                    blnFilter = true;
                }

                dvCompaniesWithoutPassword.RowFilter = strRowFilter;
                dtFiltered.Merge(dvCompaniesWithoutPassword.ToTable());

                if (dtFiltered.Rows.Count > 0)
                {
                    vobjDataGridView.dgvControl.DataSource = dtFiltered;
                    rdtCompaniesWithoutPassword = dtFiltered;
                }
                else if (!blnFilter)
                {
                    vobjDataGridView.dgvControl.DataSource = dvCompaniesWithoutPassword;
                    rdtCompaniesWithoutPassword = vdtCompaniesWithoutPassword;
                }
                else
                {
                    blnResult = false;
                }

                // Headers are set only when the result is true, using the table now held in the
                // ref parameter.
                if (blnResult) { SetCompaniesWithoutPasswordsColumnHeaders(vobjDataGridView.dgvControl, rdtCompaniesWithoutPassword); }

                vobjDataGridView.dgvControl.ClearSelection();
            }
            catch (Exception excException)
            {
                DataRow[] dtrError = dtFiltered.GetErrors();
                throw excException;
            }

            return blnResult;
        }

        #endregion
    }
}
