/*
 * Narrows, orders and pages typed DataTables shown in the grid held in a clsDataGridView's
 * dgvControl. Each filter method turns filter values into a DataView RowFilter expression and
 * copies the matching rows into a typed table with Merge(ToTable()). It then binds that table to
 * the grid, hands it back through a ref parameter, and returns false when a filter was set but
 * nothing matched. The sort methods map a clicked header caption to a column and reorder the table
 * through two helpers that share the kvpDataTableSorting field, so repeated clicks on one column
 * alternate ascending and descending. Paging binds one page slice of a table and stores the
 * filters and panel in fields before using them to size and enable the page buttons.
 */
using IXVENOR;
using GalneRen.WorkManagement;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace VALDEVEL
{
    public partial class clsDataGridView
    {
        #region Filtering

        /// <summary>
        /// Filters the employee table by section and company. Returns false when a filter was set
        /// but no row matched, and in that case leaves the grid and rdtEmployeesWithoutPassword as
        /// they were. rdtEmployeesWithoutPassword must not be null on entry, because its section
        /// column supplies a column name.
        /// </summary>
        public bool FilterEmployeesWithoutPassword(clsDataGridView vobjDataGridView, clsDALCompanyFilters vobjCompanyFilters, IXVENOR.Datasets.Extended.dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable vdtEmployeesWithoutPassword, ref IXVENOR.Datasets.Extended.dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable rdtEmployeesWithoutPassword)
        {
            bool blnFiltered = true;
            // Set once any clause is added; it decides both whether the next clause needs " AND "
            // and how an empty result is handled.
            bool blnDoesHaveNotNullField = false;
            IXVENOR.Datasets.Extended.dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable dtEmployeesWithoutPasswordFiltered = new IXVENOR.Datasets.Extended.dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable();
            // DefaultView is the table's shared view, so the RowFilter set below stays on
            // vdtEmployeesWithoutPassword.DefaultView after the method returns.
            DataView vdvView = vdtEmployeesWithoutPassword.DefaultView;
            string strRowFilter = "";
            try
            {
                // Zero or a negative value means no section filter. For section 4 the filter
                // becomes "<section column> = 4".
                if (vobjCompanyFilters.intFKSection > 0)
                {
                    strRowFilter = rdtEmployeesWithoutPassword.lngPKSectionColumn.ColumnName + " = " + vobjCompanyFilters.intFKSection;
                    blnDoesHaveNotNullField = true;
                }

                if (vobjCompanyFilters.intPKCompany > 0)
                {
                    // Prefixes " AND " only if the section clause was added. Section 4 with
                    // company 9 gives "<section column> = 4 AND <company column> = 9", while
                    // company 9 alone gives just the company clause.
                    CheckAndAddAndStatementToRowFilter(ref strRowFilter, blnDoesHaveNotNullField);
                    strRowFilter += dtEmployeesWithoutPasswordFiltered.lngPKCompanyColumn.ColumnName + " = " + vobjCompanyFilters.intPKCompany;
                    blnDoesHaveNotNullField = true;
                }

                // An empty string clears the filter, so with neither filter set every row is
                // visible.
                vdvView.RowFilter = strRowFilter;
                // ToTable copies the visible rows into an untyped table; merging them into the new
                // typed table keeps the typed columns that callers read through the ref parameter.
                dtEmployeesWithoutPasswordFiltered.Merge(vdvView.ToTable());

                if (dtEmployeesWithoutPasswordFiltered.Rows.Count > 0)
                {
                    vobjDataGridView.dgvControl.DataSource = dtEmployeesWithoutPasswordFiltered;
                    rdtEmployeesWithoutPassword = dtEmployeesWithoutPasswordFiltered;
                }
                else if (!blnDoesHaveNotNullField)
                {
                    // Reached only when no clause was added and still no row came back, which
                    // means the source table is empty; the unfiltered view is bound.
                    vobjDataGridView.dgvControl.DataSource = vdvView;
                    rdtEmployeesWithoutPassword = vdtEmployeesWithoutPassword;
                }
                else
                {
                    // A filter was set and matched nothing: the grid keeps its previous source and
                    // the caller gets false.
                    blnFiltered = false;
                }

                if (blnFiltered)
                {
                    SetEmployeesWithoutPasswordsColumnHeaders(vobjDataGridView.dgvControl, rdtEmployeesWithoutPassword);
                }

                vobjDataGridView.dgvControl.ClearSelection();
            }
            catch (Exception vobjException)
            {
                DataRow[] ldts = dtEmployeesWithoutPasswordFiltered.GetErrors();
                throw vobjException;
            }
            return blnFiltered;
        }

        /// <summary>
        /// Filters the auto-enrolment status table by section and by the AE status in the pension
        /// filters, comparing duty-start dates against the current time and the default-date
        /// constant. rdtAEPreStagingFiltered must be non-null on entry, since its columns supply
        /// the names. When a filter matches nothing, the empty filtered table is still bound and
        /// returned, and false is reported.
        /// </summary>
        public bool FilterPreStagingAutEnrolmentView(clsDataGridView vobjDataGridView, clsDALPensionFundFilters vobjPensionFilters, IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable vdtAEPreStaging, ref IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable rdtAEPreStagingFiltered)
        {
            bool blnFiltered = true;
            bool blnDoesHaveNotNullField = false;
            IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable dtAEPreStagingFiltered = new IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable();
            // A new DataView is used, so the source table's DefaultView is left unchanged.
            DataView vdvView = new DataView(vdtAEPreStaging);
            string strRowFilter = "";
            try
            {
                if (vobjPensionFilters.intFKSection > 0)
                {
                    strRowFilter += rdtAEPreStagingFiltered.lngFKSectionColumn.ColumnName + " = " + vobjPensionFilters.intFKSection + " ";
                    blnDoesHaveNotNullField = true;
                }

                // The three status checks each compare against one enum value, so at most one of
                // them adds a clause; any other status leaves only the section clause, if there is
                // one.
                if (vobjPensionFilters.enmCompanyAEStatus == GalneRen.Pensions.Enums.CompanyAEStatus.PreStaging)
                {
                    if (strRowFilter.Length > 0)
                    {
                        strRowFilter += " AND ";
                    }
                    // PreStaging keeps rows whose duty start is at or before now and later than
                    // the default-date constant, so rows still holding the default date are
                    // excluded. DateTime.Now.ToString() formats with the current culture before
                    // being placed in quotes.
                    strRowFilter += rdtAEPreStagingFiltered.dtmDutyStartColumn.ColumnName + " <= '" + DateTime.Now.ToString() + "' AND " + rdtAEPreStagingFiltered.dtmDutyStartColumn.ColumnName + " > '" + GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING + "' ";
                    blnDoesHaveNotNullField = true;
                }

                if (vobjPensionFilters.enmCompanyAEStatus == GalneRen.Pensions.Enums.CompanyAEStatus.Staged)
                {
                    if (strRowFilter.Length > 0)
                    {
                        strRowFilter += " AND ";
                    }
                    // Staged is the date complement: duty start later than now, or at or before
                    // the default-date constant. The parentheses stop the OR from binding to a
                    // preceding section clause, as in "<section> = 4  AND (<start> > ... OR
                    // <start> <= ...)".
                    strRowFilter += "(" + rdtAEPreStagingFiltered.dtmDutyStartColumn.ColumnName + " > '" + DateTime.Now.ToString() + "' OR " + rdtAEPreStagingFiltered.dtmDutyStartColumn.ColumnName + " <= '" + GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING + "') ";
                    blnDoesHaveNotNullField = true;
                }

                if (vobjPensionFilters.enmCompanyAEStatus == GalneRen.Pensions.Enums.CompanyAEStatus.PostStaging)
                {
                    if (strRowFilter.Length > 0)
                    {
                        strRowFilter += " AND ";
                    }
                    // PostStaging keeps rows whose duty start is strictly before now and after the
                    // default date, with checklist completion below 100, so a row at exactly 100
                    // is excluded.
                    strRowFilter += rdtAEPreStagingFiltered.dtmDutyStartColumn.ColumnName + " < '" + DateTime.Now.ToString() + "' AND " + rdtAEPreStagingFiltered.dtmDutyStartColumn.ColumnName + " > '" + GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING + "' AND " + rdtAEPreStagingFiltered.intChecklistTasksCompletedColumn.ColumnName + " < 100 ";
                    blnDoesHaveNotNullField = true;
                }

                vdvView.RowFilter = strRowFilter;
                dtAEPreStagingFiltered.Merge(vdvView.ToTable());

                if (dtAEPreStagingFiltered.Rows.Count > 0)
                {
                    vobjDataGridView.dgvControl.DataSource = dtAEPreStagingFiltered;
                    rdtAEPreStagingFiltered = dtAEPreStagingFiltered;
                }
                else if (!blnDoesHaveNotNullField)
                {
                    // Reached only when no clause was added and no row came back, meaning the
                    // source table was empty; the source table itself is bound.
                    vobjDataGridView.dgvControl.DataSource = vdtAEPreStaging;
                    rdtAEPreStagingFiltered = vdtAEPreStaging;
                }
                else
                {
                    // A clause matched nothing: the empty filtered table is bound and returned,
                    // and the method reports false.
                    vobjDataGridView.dgvControl.DataSource = dtAEPreStagingFiltered;
                    rdtAEPreStagingFiltered = dtAEPreStagingFiltered;
                    blnFiltered = false;
                }

                if (blnFiltered)
                {
                    SetCompanyAutoEnrolmentStatusColumnHeaders(vobjDataGridView.dgvControl, rdtAEPreStagingFiltered);
                }
                else
                {
                    // Clears the table just bound and returned, which is already empty in this
                    // branch.
                    rdtAEPreStagingFiltered.Rows.Clear();
                }

                // These steps run for every outcome, after the grid has been rebound.
                vobjDataGridView.dgvControl.ClearSelection();
                SetWarningDataGridRowColor(vobjDataGridView.dgvControl);
                ResizeDatagridHeight();
                SelectFirstRow(vobjDataGridView);
            }
            catch (Exception vobjException)
            {
                DataRow[] ldts = dtAEPreStagingFiltered.GetErrors();
                throw vobjException;
            }
            return blnFiltered;
        }

        /// <summary>
        /// Same pattern for the post-staging summary, with statuses that test submission and
        /// communication counts and the sync and re-enrolment dates. When vdtAEPostStaging has no
        /// rows, nothing is filtered or rebound, the grid and rdtAEPostStagingFiltered are
        /// untouched, and true is returned. Column names here come from the source table, not from
        /// the ref table.
        /// </summary>
        public bool FilterPostStagingAutEnrolmentView(clsDataGridView vobjDataGridView, clsDALPensionFundFilters vobjPensionFilters, IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable vdtAEPostStaging, ref IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable rdtAEPostStagingFiltered)
        {
            bool blnFiltered = true;
            bool blnDoesHaveNotNullField = false;
            IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable dtAEPostStagingFiltered = new IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable();
            DataView vdvView = new DataView(vdtAEPostStaging);

            string strRowFilter = "";
            try
            {
                if (vdtAEPostStaging.Rows.Count > 0)
                {
                    if (vobjPensionFilters.intFKSection > 0)
                    {
                        strRowFilter += vdtAEPostStaging.lngFKSectionColumn.ColumnName + " = " + vobjPensionFilters.intFKSection + " ";
                        blnDoesHaveNotNullField = true;
                    }

                    // Each status test compares against one enum value, so at most one status
                    // clause is appended.
                    if (vobjPensionFilters.enmCompanyAEStatus == GalneRen.Pensions.Enums.CompanyAEStatus.NeedingSubmission)
                    {
                        if (strRowFilter.Length > 0)
                        {
                            strRowFilter += " AND ";
                        }
                        // The count must be strictly positive; zero is excluded.
                        strRowFilter += vdtAEPostStaging.lngSubmissionsCountColumn.ColumnName + " > 0 ";
                        blnDoesHaveNotNullField = true;
                    }

                    if (vobjPensionFilters.enmCompanyAEStatus == GalneRen.Pensions.Enums.CompanyAEStatus.NeedingComms)
                    {
                        if (strRowFilter.Length > 0)
                        {
                            strRowFilter += " AND ";
                        }
                        strRowFilter += vdtAEPostStaging.lngCommsCountColumn.ColumnName + " > 0 ";
                        blnDoesHaveNotNullField = true;
                    }

                    if (vobjPensionFilters.enmCompanyAEStatus == GalneRen.Pensions.Enums.CompanyAEStatus.ErrorsNeedingResolution)
                    {
                        if (strRowFilter.Length > 0)
                        {
                            strRowFilter += " AND ";
                        }
                        // Keeps companies last synced more than seven days before now but after
                        // the default date. One synced eight days ago passes, one synced six days
                        // ago does not, and a sync date still at the default is excluded. The date
                        // is concatenated using its current-culture ToString.
                        strRowFilter += vdtAEPostStaging.dtmLastSyncedWithPensionProviderColumn.ColumnName + " < '" + DateTime.Now.AddDays(-7) + "'  AND " + vdtAEPostStaging.dtmLastSyncedWithPensionProviderColumn.ColumnName + " > '" + GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING + "' ";
                        blnDoesHaveNotNullField = true;
                    }

                    if (vobjPensionFilters.enmCompanyAEStatus == GalneRen.Pensions.Enums.CompanyAEStatus.ComingUpToReEnrolment)
                    {
                        if (strRowFilter.Length > 0)
                        {
                            strRowFilter += " AND ";
                        }
                        // Keeps rows with no re-enrolment date yet (at or before the default-date
                        // constant) whose three-year anniversary is no earlier than three months
                        // before now.
                        strRowFilter += vdtAEPostStaging.dtmReEnrolmentDateColumn.ColumnName + " <= '" + GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING + "'  AND " + vdtAEPostStaging.dtmThreeYearAnniversaryColumn.ColumnName + " >= '" + DateTime.Now.AddMonths(-3) + "' ";
                        blnDoesHaveNotNullField = true;
                    }

                    if (vobjPensionFilters.enmCompanyAEStatus == GalneRen.Pensions.Enums.CompanyAEStatus.ResubmitRedeclaration)
                    {
                        if (strRowFilter.Length > 0)
                        {
                            strRowFilter += " AND ";
                        }
                        // Keeps rows that have a re-enrolment date set but whose
                        // redeclaration-of-compliance flag is False.
                        strRowFilter += vdtAEPostStaging.dtmReEnrolmentDateColumn.ColumnName + " > '" + GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING + "'  AND " + vdtAEPostStaging.blnAERedeclarationOfComplianceSubmittedColumn.ColumnName + " = False ";
                        blnDoesHaveNotNullField = true;
                    }

                    vdvView.RowFilter = strRowFilter;
                    dtAEPostStagingFiltered.Merge(vdvView.ToTable());

                    if (dtAEPostStagingFiltered.Rows.Count > 0)
                    {
                        vobjDataGridView.dgvControl.DataSource = dtAEPostStagingFiltered;
                        rdtAEPostStagingFiltered = dtAEPostStagingFiltered;
                    }
                    else if (!blnDoesHaveNotNullField)
                    {
                        vobjDataGridView.dgvControl.DataSource = vdtAEPostStaging;
                        rdtAEPostStagingFiltered = vdtAEPostStaging;
                    }
                    else
                    {
                        // A clause matched nothing: the empty table is bound and returned, and
                        // false is reported.
                        vobjDataGridView.dgvControl.DataSource = dtAEPostStagingFiltered;
                        rdtAEPostStagingFiltered = dtAEPostStagingFiltered;
                        blnFiltered = false;
                    }

                    if (blnFiltered)
                    {
                        SetCompanyAutoEnrolmentSummaryPostStagingHeaders(vobjDataGridView.dgvControl, rdtAEPostStagingFiltered);
                    }
                    else
                    {
                        rdtAEPostStagingFiltered.Rows.Clear();
                    }

                    vobjDataGridView.dgvControl.ClearSelection();
                    // Uses the post-staging row-colour routine rather than the general
                    // SetWarningDataGridRowColor.
                    SetCompanyAutoEnrolmentStatusPostStagingWarningDataGridRowColor(vobjDataGridView.dgvControl);
                    ResizeDatagridHeight();
                    SelectFirstRow(vobjDataGridView);
                }
            }
            catch (Exception vobjException)
            {
                DataRow[] ldts = dtAEPostStagingFiltered.GetErrors();
                throw vobjException;
            }
            return blnFiltered;
        }

        /// <summary>
        /// Filters the activity table by state, section, company, progress, assignees and a
        /// due-date window. Unlike the other filters, it refills the caller's rdtActivityFiltered
        /// in place rather than replacing it, so that table and lsAssignedTo must be non-null.
        /// Returns false when no row matches; by then rdtActivityFiltered has been emptied, but the
        /// grid's DataSource is not reassigned.
        /// </summary>
        public bool FilterActivityView(clsDataGridView vobjDataGridView, int vintPKSection, int vintPKCompany, GalneRen.WorkManagement.Enums.ActivityState venmActivityState, GalneRen.WorkManagement.Enums.ActivityProgress venmActivityProgress, DateTime vdtmFromDate, DateTime vdtmToDate, IXVENOR.Datasets.Extended.dstxActivities.vwActivitiesDataTable vdtActivity, List<string> lsAssignedTo, ref IXVENOR.Datasets.Extended.dstxActivities.vwActivitiesDataTable rdtActivityFiltered)
        {
            bool blnFiltered = true;
            string strRowFilter = "";
            string strAssignedTo;
            DataView vdvView = new DataView(vdtActivity);
            try
            {
                // The state clause is always written, so the filter is never empty afterwards and
                // every later Length check adds " AND ". Warning matches rows with non-empty
                // warning text rather than a state value.
                if (venmActivityState == GalneRen.WorkManagement.Enums.ActivityState.Warning)
                {
                    strRowFilter = "LEN(" + vdtActivity.strWarningColumn.ColumnName + ") > 0 ";
                }
                else
                {
                    // Other states compare the state column to the enum's integer value.
                    strRowFilter = vdtActivity.lngenmStateColumn.ColumnName + " = " + Convert.ToInt32(venmActivityState) + " ";
                }

                if (vintPKSection > 0)
                {
                    if (strRowFilter.Length > 0)
                    {
                        strRowFilter += " AND ";
                    }
                    strRowFilter += vdtActivity.lngPKSectionColumn.ColumnName + " = " + vintPKSection + " ";
                }

                if (vintPKCompany > 0)
                {
                    if (strRowFilter.Length > 0)
                    {
                        strRowFilter += " AND ";
                    }
                    strRowFilter += vdtActivity.lngPKCompanyColumn.ColumnName + " = " + vintPKCompany + " ";
                }

                // Progress values of zero or below add no clause.
                if (venmActivityProgress > 0)
                {
                    if (strRowFilter.Length > 0)
                    {
                        strRowFilter += " AND ";
                    }
                    strRowFilter += vdtActivity.lngenmProgressColumn.ColumnName + " = " + Convert.ToInt32(venmActivityProgress) + " ";
                }

                // An empty list adds no assignee clause.
                if (lsAssignedTo.Count > 0)
                {
                    strAssignedTo = "";
                    strAssignedTo = "(";
                    for (int intControl = 0; intControl < lsAssignedTo.Count; intControl++)
                    {
                        // Each name is quoted with embedded single quotes doubled, and null is
                        // treated as an empty string. Names ["x", "o'y"] give "(<col> = 'x' OR
                        // <col> = 'o''y')". The parentheses keep the ORs apart from the
                        // surrounding ANDs.
                        strAssignedTo += vdtActivity.strAssignedToColumn.ColumnName + " = '" + (lsAssignedTo[intControl] ?? "").Replace("'", "''") + "'";
                        if (intControl < lsAssignedTo.Count - 1)
                        {
                            strAssignedTo += " OR ";
                        }
                    }
                    strAssignedTo += ")";
                    if (strRowFilter.Length > 0)
                    {
                        strRowFilter += " AND ";
                    }
                    strRowFilter += strAssignedTo;
                }

                // Pending activities are limited to whole days: due from the start of
                // vdtmFromDate's day up to, but not including, the start of the day after
                // vdtmToDate. A from and to on the same day therefore cover that one full day.
                if (venmActivityState == GalneRen.WorkManagement.Enums.ActivityState.Pending)
                {
                    if (strRowFilter.Length > 0)
                    {
                        strRowFilter += " AND ";
                    }
                    strRowFilter += "(" + vdtActivity.dtmDueDateColumn.ColumnName + " >= '" + vdtmFromDate.Date
                                    + "'  AND "
                                    + vdtActivity.dtmDueDateColumn.ColumnName + " < '" + vdtmToDate.Date.AddDays(1)
                                    + "') ";
                }
                else
                {
                    // The equality compares full DateTime values, including time of day. When they
                    // are equal, only an upper bound is applied, so every activity due before the
                    // end of that day is included, however old.
                    if (vdtmFromDate == vdtmToDate)
                    {
                        if (strRowFilter.Length > 0)
                        {
                            strRowFilter += " AND ";
                        }
                        strRowFilter += vdtActivity.dtmDueDateColumn.ColumnName + " < '" + vdtmToDate.Date.AddDays(1)
                                    + "' ";
                    }
                    else
                    {
                        // Differing from and to values give the same whole-day range as Pending.
                        if (strRowFilter.Length > 0)
                        {
                            strRowFilter += " AND ";
                        }
                        strRowFilter += "(" + vdtActivity.dtmDueDateColumn.ColumnName + " >= '" + vdtmFromDate.Date
                                        + "'  AND "
                                        + vdtActivity.dtmDueDateColumn.ColumnName + " < '" + vdtmToDate.Date.AddDays(1)
                                        + "') ";
                    }
                }

                vdvView.RowFilter = strRowFilter;
                DataTable ldt = vdvView.ToTable();
                // Clears and then merges, so the caller's table object keeps its identity and
                // schema and holds only the new matches.
                rdtActivityFiltered.Rows.Clear();
                rdtActivityFiltered.Merge(vdvView.ToTable());

                if (rdtActivityFiltered.Rows.Count > 0)
                {
                    // Binds the caller's own table object, which later calls to this method will
                    // clear and refill.
                    vobjDataGridView.dgvControl.DataSource = rdtActivityFiltered;
                    SetWarningDataGridRowColor(vobjDataGridView.dgvControl, false);
                    ResizeDatagridHeight(vobjDataGridView);
                    vobjDataGridView.dgvControl.ClearSelection();
                }
                else
                {
                    blnFiltered = false;
                }
            }
            catch (System.Data.SqlClient.SqlException SQLe)
            {
                blnFiltered = false;
                throw SQLe;
            }
            catch (Exception vobjException)
            {
                DataRow[] ldts = vdtActivity.GetErrors();
                DataRow[] ldts2 = rdtActivityFiltered.GetErrors();
                blnFiltered = false;
                throw vobjException;
            }
            return blnFiltered;
        }
        #endregion

        #region Sorting
        /// <summary>
        /// Sorts the pre-staging table by the column behind the clicked header caption and rebinds
        /// it. The captions "All" and "View" are ignored entirely; any other unmapped caption
        /// leaves the order unchanged but still rebinds and recolours. rdtAEPreStagingFiltered is
        /// replaced by a new sorted table, so the caller's variable points at a different object
        /// afterwards. Returns true unless an exception escapes.
        /// </summary>
        public bool SortPreStagingAutEnrolmentView(clsDataGridView vobjDataGridView, string vstrHeaderClicked, ref IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable rdtAEPreStagingFiltered)
        {
            bool blnSorted = true;
            try
            {
                if (vstrHeaderClicked != "All" && vstrHeaderClicked != "View")
                {
                    switch (vstrHeaderClicked)
                    {
                        // Captions must match the header text exactly, including case and spacing,
                        // or no sort happens.
                        case "Beneficiary Name":
                            SortAEPreStagingDataTable(rdtAEPreStagingFiltered.strBeneficiaryColumn.ColumnName, ref rdtAEPreStagingFiltered);
                            break;
                        case "% Complete":
                            SortAEPreStagingDataTable(rdtAEPreStagingFiltered.intChecklistTasksCompletedColumn.ColumnName, ref rdtAEPreStagingFiltered);
                            break;
                        case "Company Name":
                            SortAEPreStagingDataTable(rdtAEPreStagingFiltered.strCompanyNameColumn.ColumnName, ref rdtAEPreStagingFiltered);
                            break;
                        case "Talmevik Assessing":
                            SortAEPreStagingDataTable(rdtAEPreStagingFiltered.blnAllowTalmevikToAssessWorkersColumn.ColumnName, ref rdtAEPreStagingFiltered);
                            break;
                        case "Staging Date":
                            SortAEPreStagingDataTable(rdtAEPreStagingFiltered.dtmDutyStartColumn.ColumnName, ref rdtAEPreStagingFiltered);
                            break;
                    }

                    vobjDataGridView.dgvControl.DataSource = rdtAEPreStagingFiltered;
                    SetWarningDataGridRowColor(vobjDataGridView.dgvControl);
                }
            }
            catch (Exception vobjException)
            {
                throw vobjException;
            }
            return blnSorted;
        }

        /// <summary>
        /// Same as the pre-staging sort but with no ignored captions; any header, mapped or not,
        /// leads to a rebind and recolour.
        /// </summary>
        public bool SortPostStagingAutEnrolmentView(clsDataGridView vobjDataGridView, string vstrHeaderClicked, ref IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable rdtAEPostStagingFiltered)
        {
            bool blnSorted = true;
            try
            {
                switch (vstrHeaderClicked)
                {
                    case "Last Synced":
                        SortAEPostStagingDataTable(rdtAEPostStagingFiltered.dtmLastSyncedWithPensionProviderColumn.ColumnName, ref rdtAEPostStagingFiltered);
                        break;
                    case "Communications Due":
                        SortAEPostStagingDataTable(rdtAEPostStagingFiltered.lngCommsCountColumn.ColumnName, ref rdtAEPostStagingFiltered);
                        break;
                    case "Submissions Pending":
                        SortAEPostStagingDataTable(rdtAEPostStagingFiltered.lngSubmissionsCountColumn.ColumnName, ref rdtAEPostStagingFiltered);
                        break;
                    case "Company Name":
                        SortAEPostStagingDataTable(rdtAEPostStagingFiltered.strCompanyNameColumn.ColumnName, ref rdtAEPostStagingFiltered);
                        break;
                    case "Default Pension Fund":
                        SortAEPostStagingDataTable(rdtAEPostStagingFiltered.strPensionFundNameColumn.ColumnName, ref rdtAEPostStagingFiltered);
                        break;
                }

                vobjDataGridView.dgvControl.DataSource = rdtAEPostStagingFiltered;
                SetWarningDataGridRowColor(vobjDataGridView.dgvControl);
            }
            catch (Exception vobjException)
            {
                throw vobjException;
            }
            return blnSorted;
        }

        /// <summary>
        /// Sorts a copy of rdtToSort on vstrField and points the caller's reference at it. The
        /// direction comes from kvpDataTableSorting, which holds the last sorted column and whether
        /// it was ascending. A first click on a column sorts ascending, the next click on it sorts
        /// descending, then ascending again; switching to another column resets to ascending.
        /// SortAEPostStagingDataTable uses the same field, so the toggle carries across views when
        /// a column name appears in both.
        /// </summary>
        private bool SortAEPreStagingDataTable(string vstrField, ref IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable rdtToSort)
        {
            bool blnSorted = true;
            DataView vdvView = new DataView(rdtToSort);
            IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable dtSorted = new IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable();
            try
            {
                // String == is an ordinal comparison, so a name differing only in case counts as a
                // different column and restarts at ascending.
                if (kvpDataTableSorting.Key == vstrField)
                {
                    if (kvpDataTableSorting.Value) // If the last one was ascending then change it to descending
                    {
                        kvpDataTableSorting = new KeyValuePair<string, bool>(vstrField, false);
                        vdvView.Sort = vstrField + " desc";
                    }
                    else // else it was descending so change it to ascending
                    {
                        kvpDataTableSorting = new KeyValuePair<string, bool>(vstrField, true);
                        vdvView.Sort = vstrField;
                    }
                }
                else // Add it as the default to ascending
                {
                    kvpDataTableSorting = new KeyValuePair<string, bool>(vstrField, true);
                    vdvView.Sort = vstrField;
                }

                // Merging ToTable of the sorted view stores the rows in sorted order in a new
                // typed table; the source table itself is not reordered.
                dtSorted.Merge(vdvView.ToTable());
                rdtToSort = dtSorted;
            }
            catch (Exception vobjException)
            {
                throw vobjException;
            }
            return blnSorted;
        }

        /// <summary>
        /// Same toggle logic for the post-staging table, sharing kvpDataTableSorting with the
        /// pre-staging helper.
        /// </summary>
        private bool SortAEPostStagingDataTable(string vstrField, ref IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable rdtToSort)
        {
            bool blnSorted = true;
            DataView vdvView = new DataView(rdtToSort);
            IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable dtSorted = new IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable();
            try
            {
                if (kvpDataTableSorting.Key == vstrField)
                {
                    if (kvpDataTableSorting.Value) // If the last one was ascending then change it to descending
                    {
                        kvpDataTableSorting = new KeyValuePair<string, bool>(vstrField, false);
                        vdvView.Sort = vstrField + " desc";
                    }
                    else // else it was descending so change it to ascending
                    {
                        kvpDataTableSorting = new KeyValuePair<string, bool>(vstrField, true);
                        vdvView.Sort = vstrField;
                    }
                }
                else // Add it as the default to ascending
                {
                    kvpDataTableSorting = new KeyValuePair<string, bool>(vstrField, true);
                    vdvView.Sort = vstrField;
                }

                dtSorted.Merge(vdvView.ToTable());
                rdtToSort = dtSorted;
            }
            catch (Exception vobjException)
            {
                throw vobjException;
            }
            return blnSorted;
        }
        #endregion

        /// <summary>
        /// Appends " AND " when vblnFiltered says a clause is already present, so "&lt;section
        /// column&gt; = 4" becomes "&lt;section column&gt; = 4 AND "; with false the text is
        /// unchanged. Always returns true.
        /// </summary>
        internal bool CheckAndAddAndStatementToRowFilter(ref string vstrRowFilter, bool vblnFiltered)
        {
            bool blnSuccessful = true;
            try
            {
                if (vblnFiltered)
                {
                    vstrRowFilter += " AND ";
                }
            }
            catch (Exception vobjException)
            {
                throw vobjException;
            }
            return blnSuccessful;
        }
        #region Paging
        /// <summary>
        /// Shows one page of vdt in the grid and updates the paging panel. vobjDALFilters and
        /// vpnlPaging are first stored in objDALPagingFilters and pnlPaging, which stay set after
        /// the call. Slicing happens only when vdt holds more rows than one page; otherwise the
        /// grid's DataSource is left as it is. Returns true unless an exception escapes.
        /// </summary>
        public bool PageDataGridView(clsDataGridView vobjDataGridView, DataTable vdt, clsDALFilters vobjDALFilters, Panel vpnlPaging)
        {
            bool blnSuccessful = true;
            Button ctrActivePageButton = new Button();
            int intActivePageNumber;
            DataTable dtToShow = new DataTable();
            try
            {
                objDALPagingFilters = vobjDALFilters;
                pnlPaging = vpnlPaging;

                if (vdt.Rows.Count > vobjDALFilters.intRowsPerPage)
                {
                    // Page numbers start at 1: with 45 rows, 20 per page and page 3, Skip(40) and
                    // Take(20) leave 5 rows. A page past the last one yields no rows, and
                    // CopyToDataTable then throws InvalidOperationException. The grid is bound to
                    // the new merged table, not to vdt.
                    dtToShow.Merge(vdt.AsEnumerable().Skip((vobjDALFilters.intPageNumber - 1) * vobjDALFilters.intRowsPerPage).Take(vobjDALFilters.intRowsPerPage).CopyToDataTable());
                    vobjDataGridView.dgvControl.DataSource = dtToShow;
                    vobjDataGridView.dgvControl.ClearSelection();
                    ResizeDatagridHeight();
                    SetWarningDataGridRowColor(vobjDataGridView.dgvControl);
                    SelectFirstRow(vobjDataGridView);
                }

                // If the pnlPaging panel is null do not try to work on it
                if (pnlPaging != null)
                {
                    SetPagingButtons();

                    //See which page we are on currently
                    ctrActivePageButton = GetCurrentPageButton();
                    // The current page button's text must hold an integer.
                    intActivePageNumber = Convert.ToInt32(ctrActivePageButton.Text);

                    // Get the total number of pages
                    intTotalNumberOfPages = (vdt.Rows.Count + vobjDALFilters.intRowsPerPage - 1) / vobjDALFilters.intRowsPerPage;

                    // Reads this instance's own dgvControl rather than
                    // vobjDataGridView.dgvControl; these are the same grid only when the two
                    // objects are the same.
                    if (dgvControl.Rows.Count > 0)
                    {
                        pnlPaging.Enabled = true;

                        // Enable and disable the paging buttons
                        SetAllPagingButtonDesigns(ctrActivePageButton);
                    }
                    else
                    {
                        // With no rows, the stored filters go back to page 1 and the whole paging
                        // panel is disabled.
                        objDALPagingFilters.intPageNumber = 1;
                        pnlPaging.Enabled = false;
                    }
                }
            }
            catch (Exception vobjException)
            {
                throw vobjException;
            }
            return blnSuccessful;
        }
        #endregion
    }
}
