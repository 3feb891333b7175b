/*
 * Runs a three-step wizard that raises the minimum auto-enrolment pension contribution rates for
 * one pension fund of the company passed to the constructor. The current step is held in
 * _lngenmUpliftWizardNavigation, and btnMainAction_Click calls Navigate to advance it. The first
 * step picks a fund, the second picks an uplift option, and the third applies the uplift and shows
 * the employee pensions still needing it in a paged grid. From that grid the chosen rows open
 * frmUpdateEmployeePensionFund for editing. Back decrements the step and replays it through
 * NavigateWizard. _blnPopulated gates the change handlers so that filling combos during set-up
 * does not start reloads; EnableControls does nothing until it is true.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace VALDEVEL
{
    public partial class frmAEUpliftPercentages : System.Windows.Forms.Form
    {
        /// <summary>
        /// Shared slot for the error-display helper; each catch that reports to the user assigns a
        /// fresh instance before showing the exception.
        /// </summary>
        private VALDEVEL.Message.clsMessage objMessage;
        /// <summary>
        /// Current wizard step. NavigateWizard sets it, and Navigate, EnableControls and
        /// EnableMainActionButton branch on it. btnBack_Click changes it by arithmetic on the
        /// enum's underlying value.
        /// </summary>
        private GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation _lngenmUpliftWizardNavigation
        {
            get
            {
                return mlngenmUpliftWizardNavigation;
            }

            set
            {
                mlngenmUpliftWizardNavigation = value;
            }
        }

        /// <summary>
        /// Rate-rounding mode of the selected fund, set by SetPensionCalculationOperation when the
        /// options step opens. GetContributionRates and the relief-at-source check read it, so they
        /// must run after that step has set it.
        /// </summary>
        private GalneRen.AutoEnrolment.Enums.PensionCalculationOperation _lngenmPensionCalculationOperation
        {
            get
            {
                return mlngenmPensionCalculationOperation;
            }

            set
            {
                mlngenmPensionCalculationOperation = value;
            }
        }

        /// <summary>
        /// Company key from the constructor, used only to list the company's AE pension funds in
        /// the first step.
        /// </summary>
        private int _lngPKCompany
        {
            get
            {
                return mlngPKCompany;
            }

            set
            {
                mlngPKCompany = value;
            }
        }

        /// <summary>
        /// False until Initialise has finished, and false again while PopulateCombos refills
        /// cboPensionNumericType. While it is false, EnableControls,
        /// cboPageSize_SelectedIndexChanged and cboPensionNumericType_SelectedIndexChanged do no
        /// work.
        /// </summary>
        private bool _blnPopulated
        {
            get
            {
                return mblnPopulated;
            }

            set
            {
                mblnPopulated = value;
            }
        }

        /// <summary>
        /// Grid helper. PopulateDGV and PageDGV each replace it with a new instance bound to
        /// dgvEmployeesRequiringUplift, so no paging state survives in it between calls.
        /// </summary>
        private clsDataGridView mobjDataGridView = new clsDataGridView();
        /// <summary>
        /// Page index handed to the paging filter. It starts at 0, the numbered buttons set it from
        /// their captions, and Previous/Next step it by one; nothing in this class bounds it.
        /// </summary>
        private int _intPageNumber = 0;
        /// <summary>
        /// Rows loaded by the last PopulateDGV call. PageDGV pages this table, and PopulateCombos
        /// builds the numeric-type choices from it.
        /// </summary>
        private IXVENOR.Datasets.Extended.dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable _dtEmployeePensionFundByPensionFundAndUpliftState = new IXVENOR.Datasets.Extended.dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable();
        /// <summary>
        /// Employee pension fund keys picked in the grid. It is rebuilt from scratch before each
        /// edit and passed to frmUpdateEmployeePensionFund.
        /// </summary>
        private List<int> _lstPKEmployeePensionFund = new List<int>();
        private GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation mlngenmUpliftWizardNavigation;
        private GalneRen.AutoEnrolment.Enums.PensionCalculationOperation mlngenmPensionCalculationOperation;
        private int mlngPKCompany;
        private bool mblnPopulated;
        internal System.Windows.Forms.TextBox txtERPensionContributionFrom;
        internal System.Windows.Forms.Panel pnlUpliftOptions;
        internal System.Windows.Forms.Panel pnlOwnContributions;
        internal System.Windows.Forms.Label Label8;
        internal System.Windows.Forms.Label Label7;
        internal System.Windows.Forms.Label Label6;
        internal System.Windows.Forms.TextBox txtEEPensionContributionFrom;
        internal System.Windows.Forms.Label Label5;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.TextBox txtERPensionContributionTo;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.RadioButton radOwnDefinedContribution;
        internal System.Windows.Forms.RadioButton rad8PercentTotalContribution;
        internal System.Windows.Forms.RadioButton rad5PercentTotalContribution;
        internal System.Windows.Forms.Label Label1;
        private System.Windows.Forms.Panel pnlFooter;
        private System.Windows.Forms.Panel pnlHR;
        private System.Windows.Forms.Button btnMainAction;
        private System.Windows.Forms.Button btnClose;
        private System.Windows.Forms.ComboBox cboPensionFund;
        internal System.Windows.Forms.Label Label3;
        private System.Windows.Forms.Label lblHeaderTitle;
        private System.Windows.Forms.Panel pnlHeader;
        internal System.Windows.Forms.Panel pnlPensionFund;
        internal System.Windows.Forms.Label lblReliefAtSourceWarning;
        private Panel pnlPaging;
        private Button btnPage5;
        private Button btnNext;
        private Button btnPage4;
        private Button btnPrevious;
        private Button btnPage3;
        private Button btnPage1;
        private Button btnPage2;
        private ComboBox cboPageSize;
        internal System.Windows.Forms.Label label10;
        internal System.Windows.Forms.Label label9;
        internal System.Windows.Forms.RadioButton radManualAdjust;
        private Button btnBack;
        internal System.Windows.Forms.TextBox txtEEPensionContributionTo;
        private Panel pnlHeaderUpliftInformation;
        private Label lblRowsAffected;
        internal System.Windows.Forms.RadioButton radNotUpliftedFromMigration;
        private Label lblPensionsNotUplifted;
        internal System.Windows.Forms.Panel pnlEmployeesUplifted;
        private Panel pnlLoading;
        private Label lblMessage1;
        private Label lblImage;
        internal DataGridView dgvEmployeesRequiringUplift;
        private Button btnExport;
        private Panel pnlPensionNumericType;
        private Label lblPensionType;
        private ComboBox cboPensionNumericType;
        private Label label11;
        /// <summary>
        /// Stores the company key before InitializeComponent so it is already set when the Load
        /// event runs Initialise.
        /// </summary>
        public frmAEUpliftPercentages(int intPKCompany)
        {
            _lngPKCompany = intPKCompany;
            InitializeComponent();
        }

        /// <summary>
        /// Applies the shared form styling and then builds the first wizard step. Any exception
        /// from either is shown to the user instead of escaping the Load event.
        /// </summary>
        private void frmAEUpliftPercentages_Load(object sender, System.EventArgs e)
        {

            // Apply design to form.
            VALDEVEL.Design.clsDesign objDesign = new VALDEVEL.Design.clsDesign();

            try
            {
                objDesign.SetFormDesign(this);
                Initialise();
            }
            catch (System.Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }

        }

        /// <summary>
        /// Enters the first step while _blnPopulated is still false, so EnableControls returns at
        /// once and the designer's panel layout stays as it is. The button state is therefore set
        /// explicitly here, and only then are the change handlers allowed to act.
        /// </summary>
        private void Initialise()
        {
            try
            {
                NavigateWizard(GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.WizardInitial);
                EnableMainActionButton();
                _blnPopulated = true;
            }
            catch (Exception eX)
            {
                throw;
            }
        }


        #region "Display Panels + Navigation"

        /// <summary>
        /// Moves the form to the given step and prepares that step's data. WizardInitial refills
        /// the fund list. ResetOnBackButton loads the fund's rounding mode first, because
        /// SetOwnDefinedContributions depends on it, and then fills the rates.
        /// DisplayInformationPanel loads the grid with every numeric type before EnableControls, so
        /// the row count it tests is current. Any other value changes nothing.
        /// </summary>
        private void NavigateWizard(GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation lngenmWizardAction)
        {
            try
            {
                if (lngenmWizardAction == GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.WizardInitial)
                {
                    _lngenmUpliftWizardNavigation = GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.WizardInitial;
                    PopulatePensionFundCbo(_lngPKCompany);
                    EnableControls();
                }
                else if (lngenmWizardAction == GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.ResetOnBackButton)
                {
                    _lngenmUpliftWizardNavigation = GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.ResetOnBackButton;
                    SetPensionCalculationOperation();
                    SetOwnDefinedContributions();
                    EnableControls();
                }
                else if (lngenmWizardAction == GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.DisplayInformationPanel)
                {
                    _lngenmUpliftWizardNavigation = GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.DisplayInformationPanel;
                    // Single-row selection is forced here and again after EnableControls, because
                    // EnableDataGridView inside EnableControls may switch it on depending on the
                    // numeric-type combo's index.
                    dgvEmployeesRequiringUplift.MultiSelect = false;
                    
                    PopulateDGV((int)cboPensionFund.SelectedValue, GalneRen.AutoEnrolment.Enums.PensionNumericType.All);

                    EnableControls();
                    dgvEmployeesRequiringUplift.MultiSelect = false;
                    // Runs after the grid load because the numeric-type choices come from the
                    // table that PopulateDGV has just fetched.
                    PopulateCombos();
                }

            }
            catch (System.Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Fetches the fund's employee pensions that still need an uplift, filtered by numeric
        /// type, shows the first page and then decides between the grid and the empty-state panel.
        /// The uplift-state argument is always EmployeeMinimum5PercentC5PercentER, whatever option
        /// was chosen. The table is replaced with a new instance before the fetch, so rows from an
        /// earlier load never stay in it.
        /// </summary>
        private void PopulateDGV(int intFKPensionFund, GalneRen.AutoEnrolment.Enums.PensionNumericType lngenmPensionNumericType)
        {
            VALRAVAN.clsEmployeePensionFund objBLLEmployeePensionFund = new VALRAVAN.clsEmployeePensionFund();
            clsComboBox objCombo = new clsComboBox();
            clsListBox objlist = new clsListBox();
            IXVENOR.clsDALEmployeesRequiringPensionUpliftFilters objDALEmployeesRequiringPensionUpliftFilters = new IXVENOR.clsDALEmployeesRequiringPensionUpliftFilters();

            try
            {
                objDALEmployeesRequiringPensionUpliftFilters.enmPensionNumericType = lngenmPensionNumericType;
                // Resets the page size to the first entry. If the index changes while
                // _blnPopulated is true, the page-size handler pages the table still held from
                // before; the PageDGV call below then pages the freshly fetched table.
                cboPageSize.SelectedIndex = 0;
                mobjDataGridView = new clsDataGridView(GalneRen.PL.DataGridView.Enums.DataGridViewType.EmployeesRequiringPensionUplift, dgvEmployeesRequiringUplift, pnlPaging, 1);
                _dtEmployeePensionFundByPensionFundAndUpliftState = new IXVENOR.Datasets.Extended.dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable();
                objBLLEmployeePensionFund.GetEmployeeAEPensionByPensionFundAndUpliftState(intFKPensionFund, GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum5PercentC5PercentER, objDALEmployeesRequiringPensionUpliftFilters, ref _dtEmployeePensionFundByPensionFundAndUpliftState);
                mobjDataGridView.dgvControl = dgvEmployeesRequiringUplift;
                mobjDataGridView.PopulateEmployeesRequiringUpliftDataGrid(mobjDataGridView, _dtEmployeePensionFundByPensionFundAndUpliftState);
                PageDGV();
                mobjDataGridView.ResizeDatagridHeight(mobjDataGridView);
                ShowDatagrid();
            }
            catch (System.Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Re-pages on a new page size only after set-up, so the designer's and PopulateDGV's own
        /// index changes do not page an empty or outdated table.
        /// </summary>
        private void cboPageSize_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (_blnPopulated)
            {
                PageDGV();

            }
        }

        /// <summary>
        /// Shows one page of the held table using the chosen page size and the current page index.
        /// A selected index of 0, or no selection (-1), gives 25 rows; any other index parses the
        /// entry's text, so index 2 ("75") gives 75 rows per page. Errors are shown to the user
        /// here rather than passed to the caller.
        /// </summary>
        private void PageDGV()
        {
            int intPageSize = 0;
            IXVENOR.clsDALFilters objDALFilters = new IXVENOR.clsDALFilters();

            try
            {
                if (cboPageSize.Items.Count > 0 && cboPageSize.SelectedIndex > 0)
                {
                    intPageSize = int.Parse(cboPageSize.Text);
                }
                else
                {
                    intPageSize = 25;
                }

                mobjDataGridView = new clsDataGridView();
                mobjDataGridView.dgvControl = dgvEmployeesRequiringUplift;

                objDALFilters.intPageNumber = _intPageNumber;
                objDALFilters.intRowsPerPage = intPageSize;

                mobjDataGridView.PageDataGridView(mobjDataGridView, _dtEmployeePensionFundByPensionFundAndUpliftState, objDALFilters, pnlPaging);
            }
            catch (System.Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }

        /// <summary>
        /// Chooses what the grid area shows after a load. With no rows it hides the grid and shows
        /// the loading panel in its success form through DisplayInformationPanel. With rows it
        /// shows the grid and the pager. In both cases it updates the "not uplifted" count and
        /// clears the default selection, so no row is picked until the user picks one.
        /// </summary>
        private void ShowDatagrid()
        {
            try
            {
                if (dgvEmployeesRequiringUplift.RowCount == 0)
                {
                    dgvEmployeesRequiringUplift.Visible = false;
                    dgvEmployeesRequiringUplift.SendToBack();

                    pnlLoading.Visible = true;

                    DisplayInformationPanel();

                }
                else
                {
                    pnlPaging.Visible = true;
                    pnlPaging.BringToFront();

                    dgvEmployeesRequiringUplift.Visible = true;
                    dgvEmployeesRequiringUplift.BringToFront();
                }

                PopulateNotUpliftedLabel(dgvEmployeesRequiringUplift.RowCount, ReturnAERateUpliftState());

                pnlEmployeesUplifted.Visible = true;
                pnlEmployeesUplifted.BringToFront();

                dgvEmployeesRequiringUplift.ClearSelection();
            }
            catch (System.Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Reads the rounding mode of the fund in the combo. It casts SelectedValue to int, so a
        /// fund must be selected before this runs.
        /// </summary>
        private void SetPensionCalculationOperation()
        {
            try
            {
                _lngenmPensionCalculationOperation = VALRAVAN.clsPensionFund.GetPensionCalculationOperation((int)cboPensionFund.SelectedValue);
            }
            catch (System.Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Sets visibility, captions and button states for the current step. It runs on every radio
        /// and fund change as well as on navigation, and it returns at once while _blnPopulated is
        /// false. Errors are shown rather than thrown, so a failure here does not stop the
        /// navigation that called it.
        /// </summary>
        private void EnableControls()
        {
            try
            {
                if (_blnPopulated)
                {
                    switch (_lngenmUpliftWizardNavigation)
                    {
                        case GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.WizardInitial:
                            {

                                // Re-evaluates Next for the first step so that picking "(None)" in
                                // the fund combo disables it again.
                                EnableMainActionButton();

                                pnlPensionFund.Visible = true;
                                pnlUpliftOptions.Visible = false;
                                pnlEmployeesUplifted.Visible = false;
                                pnlPaging.Visible = false;
                                btnBack.Enabled = false;
                                lblRowsAffected.Visible = false;
                                lblHeaderTitle.Text = "Uplift the basic legal minimum contribution percentages for AE";
                                btnExport.Visible = false;
                                pnlPensionNumericType.Visible = false;

                                break;
                            }

                        case GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.ResetOnBackButton:
                            {

                                // The own-contribution rate boxes are shown only when that option
                                // is chosen. This case runs again on each radio change because
                                // every CheckedChanged handler calls EnableControls.
                                if (radOwnDefinedContribution.Checked)
                                {
                                    pnlOwnContributions.Visible = true;
                                }
                                else
                                {
                                    pnlOwnContributions.Visible = false;
                                }

                                pnlHeaderUpliftInformation.Visible = false;
                                pnlEmployeesUplifted.Visible = false;
                                pnlPensionFund.Visible = false;
                                pnlEmployeesUplifted.Visible = false;
                                pnlPaging.Visible = false;
                                pnlUpliftOptions.Visible = true;
                                lblRowsAffected.Visible = false;
                                btnMainAction.Enabled = true;
                                btnMainAction.Text = "Uplift";
                                btnBack.Enabled = true;
                                btnExport.Visible = false;
                                lblHeaderTitle.Text = "Options to uplift pension contribution For AE";
                                pnlPensionNumericType.Visible = false;
                                break;
                            }

                        case GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.DisplayInformationPanel:
                            {
                                pnlPensionFund.Visible = false;
                                pnlUpliftOptions.SendToBack();
                                pnlUpliftOptions.Visible = false;
                                pnlHeaderUpliftInformation.Visible = true;
                                btnMainAction.Text = "Edit";
                                btnBack.Enabled = true;

                                // Only manual adjustment with rows remaining gets the manual
                                // heading and hides the rows-affected line. Every other case,
                                // including an empty grid and the migration option, shows the
                                // results heading with the rows-affected line.
                                if (radManualAdjust.Checked && dgvEmployeesRequiringUplift.RowCount > 0)
                                {
                                    lblRowsAffected.Visible = false;
                                    lblHeaderTitle.Text = "Pension contribution for AE to be manually uplifted.";
                                }
                                else
                                {
                                    lblHeaderTitle.Text = "Results of uplifted pension contribution for AE";
                                    lblRowsAffected.Visible = true;
                                }

                                // Lays out the header labels and the grid panel for the chosen
                                // option, then sets the grid and Export state from the row count
                                // that has just been loaded.
                                ResizeUpliftLabelsAndPanels(ReturnAERateUpliftState());
                                EnableDataGridView();

                                break;
                            }
                    }
                }

            }
            catch (System.Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }
        /// <summary>
        /// An empty grid disables Edit and hides Export; a non-empty grid shows Export and the
        /// numeric-type filter. Index 0 of the numeric-type combo keeps single-row selection and
        /// the "All Pensions Updated" message. Any other index turns on multi-select, which
        /// PopulateEmployeePensionFundListFromDGV reads as a switch to gather rows by their
        /// check-box column.
        /// </summary>
        private void EnableDataGridView()
        {
            try
            {
                if (dgvEmployeesRequiringUplift.RowCount == 0)
                {
                    btnMainAction.Enabled = false;
                    btnExport.Visible = false;
                }
                else
                {
                    btnExport.Visible = true;
                    pnlPensionNumericType.Visible = true;
                }

                if (cboPensionNumericType.SelectedIndex == 0)
                {
                    dgvEmployeesRequiringUplift.MultiSelect = false;
                    lblMessage1.Text = "All Pensions Updated";
                }
                else
                {
                    dgvEmployeesRequiringUplift.MultiSelect = true;
                    lblMessage1.Text = "No Pensions Selected";
                }
            }
            catch (Exception eX)
            {
                throw;
            }
        }
        /// <summary>
        /// Only the first step has a rule here. Next is enabled when a fund other than the "(None)"
        /// entry is selected and it has a value; for later steps the button state is left to
        /// EnableControls and EnableDataGridView.
        /// </summary>
        private void EnableMainActionButton()
        {
            try
            {
                switch (_lngenmUpliftWizardNavigation)
                {
                    case GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.WizardInitial:
                        {
                            if ((cboPensionFund.Text != "(None)") && (cboPensionFund.SelectedValue != null))
                            {
                                btnMainAction.Enabled = true;
                            }
                            else
                            {
                                btnMainAction.Enabled = false;
                            }
                            break;
                        }
                }
            }
            catch (System.Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Prefills the own-defined employee boxes with the statutory employee rates at the phase 1
        /// and phase 2 start dates, rounded by the fund's calculation mode. The employer boxes are
        /// not touched, so they keep the designer values or the user's edits. Coming back to this
        /// step overwrites any employee rates the user typed.
        /// </summary>
        private void SetOwnDefinedContributions()
        {
            GalneRen.Pensions.Functions.clsPension objSharedPension = new GalneRen.Pensions.Functions.clsPension();
            double dblEmployeeContributionFrom = 0.00;
            double dblEmployerContributionFrom = 0.00;
            double dblEmployeeContributionTo = 0.00;
            double dblEmployerContributionTo = 0.00;
            try
            {
                objSharedPension.GetContributionRates(GalneRen.Pensions.Constants.AEPhasingDates.dtmPhase1Start, _lngenmPensionCalculationOperation, ref dblEmployeeContributionFrom, ref dblEmployerContributionFrom);
                objSharedPension.GetContributionRates(GalneRen.Pensions.Constants.AEPhasingDates.dtmPhase2Start, _lngenmPensionCalculationOperation, ref dblEmployeeContributionTo, ref dblEmployerContributionTo);
                // "{0:n2}" formats only the first argument, so the extra enum argument has no
                // effect. n2 gives two decimals in the current culture, so 0.8 becomes "0.80".
                txtEEPensionContributionFrom.Text = string.Format("{0:n2}", dblEmployeeContributionFrom, _lngenmPensionCalculationOperation);
                txtEEPensionContributionTo.Text = string.Format("{0:n2}", dblEmployeeContributionTo, _lngenmPensionCalculationOperation);
            }
            catch (System.Exception ex)
            {
                throw;
            }

        }

        /// <summary>
        /// Hands the fund combo to the shared combo helper, which fills it with the company's AE
        /// pension funds. Filling it can raise cboPensionFund_SelectedIndexChanged, which is
        /// harmless before _blnPopulated is set.
        /// </summary>
        private void PopulatePensionFundCbo(int intPKCompany)
        {
            clsComboBox objCombo = new clsComboBox();

            try
            {
                objCombo.cboControl = cboPensionFund;
                objCombo.PopulateAEPensionFundsForCompany(objCombo, intPKCompany);
            }
            catch (Exception eX)
            {
                throw;
            }
        }
        #endregion

        /// <summary>
        /// Cancel closes the form at any step without undoing uplifts already applied.
        /// </summary>
        private void btnClose_Click(object sender, System.EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Each rate box passes keystrokes through the shared two-decimal filter; the Leave
        /// handlers then normalise whatever text remains.
        /// </summary>
        private void txtEEPensionContributionFrom_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            clsTextBox objTextBox = new clsTextBox();

            objTextBox.RestrictTextToTwoDecimalPlaceOnKeyPress(sender, e);
        }

        private void txtEEPensionContributionFrom_Leave(object sender, System.EventArgs e)
        {
            // An empty box becomes "0.00" so later double.Parse calls never see an empty string.
            // Other text is reformatted to two decimals with the current culture, and text that
            // is not a number, such as a lone ".", becomes "0.00" as well.
            if (txtEEPensionContributionFrom.Text == "")
            {
                txtEEPensionContributionFrom.Text = "0.00";
            }
            else
            {
                double dblEmployeeContribuitonFrom;
                double.TryParse(txtEEPensionContributionFrom.Text, out dblEmployeeContribuitonFrom);
                txtEEPensionContributionFrom.Text = string.Format("{0:n2}", dblEmployeeContribuitonFrom);
            }
        }

        /// <summary>
        /// Same keystroke filter for the employee target-rate box.
        /// </summary>
        private void txtEEPensionContributionTo_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            clsTextBox objTextBox = new clsTextBox();

            objTextBox.RestrictTextToTwoDecimalPlaceOnKeyPress(sender, e);
        }

        /// <summary>
        /// Same normalisation as the employee "from" box, so ReturnPensionContributions can run
        /// double.Parse on this box too.
        /// </summary>
        private void txtEEPensionContributionTo_Leave(object sender, System.EventArgs e)
        {
            if (txtEEPensionContributionTo.Text == "")
            {
                txtEEPensionContributionTo.Text = "0.00";
            }
            else
            {
                double dblEmployeeContribution;
                double.TryParse(txtEEPensionContributionTo.Text, out dblEmployeeContribution);
                txtEEPensionContributionTo.Text = string.Format("{0:n2}", dblEmployeeContribution);
            }
        }

        /// <summary>
        /// Same keystroke filter for the employer starting-rate box.
        /// </summary>
        private void txtERPensionContributionFrom_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            clsTextBox objTextBox = new clsTextBox();

            objTextBox.RestrictTextToTwoDecimalPlaceOnKeyPress(sender, e);
        }

        /// <summary>
        /// An empty box becomes "0.00", and text that fails to parse becomes "0.00" as well. Valid
        /// input is reformatted to two decimals, so "2" becomes "2.00".
        /// </summary>
        private void txtERPensionContributionFrom_Leave(object sender, System.EventArgs e)
        {
            if (txtERPensionContributionFrom.Text == "")
            {
                txtERPensionContributionFrom.Text = "0.00";
            }
            else
            {
                double dblEmployerContribution;
                double.TryParse(txtERPensionContributionFrom.Text, out dblEmployerContribution);
                txtERPensionContributionFrom.Text = string.Format("{0:n2}", dblEmployerContribution);
            }
        }

        /// <summary>
        /// Same keystroke filter for the employer target-rate box.
        /// </summary>
        private void txtERPensionContributionTo_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            clsTextBox objTextBox = new clsTextBox();

            objTextBox.RestrictTextToTwoDecimalPlaceOnKeyPress(sender, e);
        }

        /// <summary>
        /// Same normalisation for the employer target box; for example "2.5" becomes "2.50" and a
        /// lone "." becomes "0.00".
        /// </summary>
        private void txtERPensionContributionTo_Leave(object sender, System.EventArgs e)
        {
            if (txtERPensionContributionTo.Text == "")
            {
                txtERPensionContributionTo.Text = "0.00";
            }
            else
            {
                double dblEmployerContribution;
                double.TryParse(txtERPensionContributionTo.Text, out dblEmployerContribution);
                txtERPensionContributionTo.Text = string.Format("{0:n2}", dblEmployerContribution);
            }
        }

        /// <summary>
        /// The single forward button for every step. Exceptions from the step's work are shown
        /// here, and the step is then left unchanged, because NavigateWizard is what advances it.
        /// </summary>
        private void btnMainAction_Click(object sender, System.EventArgs e)
        {
            try
            {
                Navigate();
            }
            catch (System.Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }

        #region "Apply Employee Pension Updates"

        /// <summary>
        /// Advances the wizard from the current step. From fund selection it opens the options
        /// step. From the options step it applies the uplift, shows the processing pause and then
        /// loads the results grid, in that order, so the grid reflects the database after the
        /// update. From the results step it collects the selected rows, opens the edit dialog and
        /// reloads the grid with the current numeric-type filter so that edited pensions drop out.
        /// </summary>
        private void Navigate()
        {
            try
            {
                if (_lngenmUpliftWizardNavigation == GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.WizardInitial)
                {
                    NavigateWizard(GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.ResetOnBackButton);
                }
                else if (_lngenmUpliftWizardNavigation == GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.ResetOnBackButton)
                {
                    UpliftPensionContributions((int)cboPensionFund.SelectedValue);
                    DisplayLoadingPanelByAEUpliftType();
                    NavigateWizard(GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.DisplayInformationPanel);
                }
                else if (_lngenmUpliftWizardNavigation == GalneRen.AutoEnrolment.Enums.UpliftWizardNavigation.DisplayInformationPanel)
                {
                    PopulateEmployeePensionFundListFromDGV();
                    OpenfrmUpdateEmployeePensionFund();
                    PopulateDGV((int)cboPensionFund.SelectedValue, GalneRen.AutoEnrolment.EnumConversion.clsEnumConversion.GetEnumFromPensionNumericTypeConstant(cboPensionNumericType.Text));
                }
            }
            catch (System.Exception ex)
            {
                throw;
            }

        }
        /// <summary>
        /// The processing pause is shown for the 5%, 8% and own-defined options, which write to the
        /// database. Manual and migration choices, which write nothing, go straight to the grid.
        /// </summary>
        private void DisplayLoadingPanelByAEUpliftType()
        {
            try {
                if ((ReturnAERateUpliftState() == GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum5PercentC5PercentER || ReturnAERateUpliftState() == GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum8PercentC3PercentER || ReturnAERateUpliftState() == GalneRen.AutoEnrolment.Enums.AERateUpliftState.OwnDefinedContribution))
                {
                    DisplayLoadingPanelforOneSecond();
                }
            }
            catch (System.Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Hides the options, shows the loading panel and image, and forces a repaint before the
        /// wait. Without the repaint, the busy wait would start before the new layout had been
        /// drawn. After the wait only the loading panel is hidden again, and ShowDatagrid decides
        /// what shows next.
        /// </summary>
        private void DisplayLoadingPanelforOneSecond()
        {
            try
            {
                lblHeaderTitle.Text = "Processing....";
                pnlUpliftOptions.Visible = false;
                dgvEmployeesRequiringUplift.Visible = false;
                pnlEmployeesUplifted.BringToFront();
                pnlEmployeesUplifted.Visible = true;

                // Display the animated loading picture
                pnlLoading.BringToFront();
                pnlLoading.Visible = true;


                lblMessage1.Visible = false;
                lblImage.BringToFront();
                lblImage.Visible=true;
                
                this.Refresh();
                WaitNSeconds(1);

                pnlLoading.Visible = false;
            }
            catch (System.Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Waits the given number of seconds, pumping the message loop on each pass so the window
        /// keeps repainting. Values below 1 return at once. For 1, the loop runs until the clock
        /// passes the start time plus one second.
        /// </summary>
        void WaitNSeconds(int segundos)
        {
            if (segundos < 1) 
                return;
        System.DateTime _desired = System.DateTime.Now.AddSeconds(segundos);
            while (System.DateTime.Now < _desired)
            {
            Application.DoEvents();
            }
        }

            /// <summary>
            /// Turns the loading panel into the completion message by swapping lblImage to the tick
            /// image and showing the message label. Nothing here restores the designer image, so
            /// later processing pauses show the tick image too.
            /// </summary>
            private void DisplayInformationPanel()
        {
            try
            {
                pnlLoading.Visible = true;

                lblImage.Image = global::VALDEVEL.Properties.Resources.SuccessTickPurple_117x117;
                lblMessage1.Visible = true;
            }
            catch (System.Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Opens the edit form for the selected pension keys, or tells the user that nothing was
        /// selected. Both forms are created up front, but only the one for the case taken is shown.
        /// The numeric type is resolved only when the list is non-empty, because
        /// ReturnPensionNumericType reads its first item.
        /// </summary>
        private void OpenfrmUpdateEmployeePensionFund()
        {
            // Pass the Employee Pension Fund List to the frmUpdateEmployeePensionFund Form.
            frmUpdateEmployeePensionFund objfrmUpdateEmployeePensionFund = new frmUpdateEmployeePensionFund(_lstPKEmployeePensionFund);
            frmDisplayMessage objfrmDisplayMessage = new frmDisplayMessage();
            try
            {
                if (_lstPKEmployeePensionFund.Count > 0)
                {
                    objfrmUpdateEmployeePensionFund._lngenmPensionNumericType = ReturnPensionNumericType();
                    objfrmUpdateEmployeePensionFund.ShowDialog();
                    objfrmUpdateEmployeePensionFund.Dispose();
                }
                else
                {
                    objfrmDisplayMessage.strFormTitle = "Update Employee Pension Contribution";
                    objfrmDisplayMessage.strMessage = "No Employee Pensions have been selected.";
                    objfrmDisplayMessage.strHyperlink = "";
                    objfrmDisplayMessage.ShowDialog();
                }

            }
            catch (System.Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Uses the filter combo's numeric type when it is more specific than All. When it is All,
        /// single-row selection is in force, so the type of the first, and only, selected pension
        /// is looked up instead. The caller must ensure the key list has at least one item.
        /// </summary>
        private GalneRen.AutoEnrolment.Enums.PensionNumericType ReturnPensionNumericType()
        {
            GalneRen.AutoEnrolment.Enums.PensionNumericType enmReturnPensionNumericType = GalneRen.AutoEnrolment.Enums.PensionNumericType.All;
            VALRAVAN.clsEmployeePensionFund objBLLEmployeePensionFund = new VALRAVAN.clsEmployeePensionFund();
            try
            {


                enmReturnPensionNumericType = GalneRen.AutoEnrolment.EnumConversion.clsEnumConversion.GetEnumFromPensionNumericTypeConstant(cboPensionNumericType.Text);

                if (enmReturnPensionNumericType == GalneRen.AutoEnrolment.Enums.PensionNumericType.All)
                {
                    enmReturnPensionNumericType = objBLLEmployeePensionFund.GetPensionNumericTypeForEmployeePensionFund(_lstPKEmployeePensionFund[0]);
                }
                return enmReturnPensionNumericType;
            }
            catch (Exception eX)
            {
                throw;
            }
        }
        #endregion

        /// <summary>
        /// Writes the bold result line for the uplift just applied and updates the count of
        /// pensions still needing it. The grid at this point still holds the rows from any earlier
        /// load, because the new load happens later in the step change.
        /// </summary>
        private void PopulateLabels(int intEmployeePensionRowsAffected, int intCompanyPensionRowsAffected, GalneRen.AutoEnrolment.Enums.AERateUpliftState lngenmAERateUpliftState)
        {
            try
            {
                lblRowsAffected.Text = ReturnUpliftStateText(intEmployeePensionRowsAffected, intCompanyPensionRowsAffected, lngenmAERateUpliftState);
                lblRowsAffected.Font = new System.Drawing.Font(lblRowsAffected.Font, FontStyle.Bold);
                PopulateNotUpliftedLabel(dgvEmployeesRequiringUplift.RowCount, lngenmAERateUpliftState);
            }
            catch (Exception eX)
            {
                throw;
            }
        }

        /// <summary>
        /// A positive count moves the labels into place, writes the count into the message and
        /// hides the loading panel so the grid shows. A count of 0 brings the loading panel
        /// forward, which shows the completion message, and hides the count label.
        /// </summary>
        private void PopulateNotUpliftedLabel(int intRowsNotUplifted, GalneRen.AutoEnrolment.Enums.AERateUpliftState lngenmAERateUpliftState)
        {
            try
            {



                if (intRowsNotUplifted > 0)
                {
                    ResizeUpliftLabelsAndPanels(lngenmAERateUpliftState);
                    lblPensionsNotUplifted.Text = intRowsNotUplifted + " employee pensions not uplifted. Select employees and click edit to uplift pension contributions.";
                    pnlLoading.Visible = false;
                    lblPensionsNotUplifted.Visible = true;
                }
                else
                {
                    pnlLoading.BringToFront();
                    pnlLoading.Visible = true;
                    lblPensionsNotUplifted.Visible = false;
                }
            }
            catch (Exception eX)
            {
                throw;
            }
        }
        /// <summary>
        /// Manual updates need one header line, so the header shrinks to 40 and the grid panel
        /// moves up to y 130 and grows to 450 high, ending at 580. Other options keep two lines:
        /// the header is 71 high and the grid panel sits at y 166 and is 413 high, ending at 579.
        /// </summary>
        private void ResizeUpliftLabelsAndPanels(GalneRen.AutoEnrolment.Enums.AERateUpliftState lngenmAERateUpliftState)
        {
            try
            {
                if (lngenmAERateUpliftState == GalneRen.AutoEnrolment.Enums.AERateUpliftState.ManuallyUpdate)
                {
                    lblPensionsNotUplifted.Location = new Point(15, 11);
                    lblRowsAffected.Location = new Point(15, lblRowsAffected.Location.Y);
                    pnlHeaderUpliftInformation.Height = 40;
                    pnlEmployeesUplifted.Location = new Point(2, 130);
                    pnlEmployeesUplifted.Height = 450;
                }
                else
                {
                    lblPensionsNotUplifted.Location = new Point(15, 39);
                    lblRowsAffected.Location = new Point(15, lblRowsAffected.Location.Y);
                    pnlHeaderUpliftInformation.Height = 71;
                    pnlEmployeesUplifted.Location = new Point(2, 166);
                    pnlEmployeesUplifted.Height = 413;
                }
            }
            catch (System.Exception eX)
            {
                throw;
            }
        }
        /// <summary>
        /// Builds the result line for the chosen option. Manual returns a fixed phrase, own-defined
        /// reports only the employee count, and the 5% and 8% options work out the rates again and
        /// print them with the default double format, so 0.8 prints as "0.8". Any other state, such
        /// as WhollyUpdated, leaves the string empty.
        /// </summary>
        private string ReturnUpliftStateText(int intEmployeePensionRowsAffected, int intCompanyPensionRowsAffected, GalneRen.AutoEnrolment.Enums.AERateUpliftState lngenmAERateUpliftState)
        {
            string strUpliftStateText = "";
            double dblEmployeeContributionFrom = 0;
            double dblEmployeeContributionTo = 0;
            double dblEmployerContributionFrom = 0;
            double dblEmployerContributionTo = 0;

            try
            {
                switch (lngenmAERateUpliftState)
                {
                    case GalneRen.AutoEnrolment.Enums.AERateUpliftState.ManuallyUpdate:
                        {
                            strUpliftStateText = "uplifted manually.";
                            break;
                        }

                    case GalneRen.AutoEnrolment.Enums.AERateUpliftState.OwnDefinedContribution:
                        {
                            strUpliftStateText = intEmployeePensionRowsAffected.ToString() + " employee pensions uplifted To own defined contribution.";
                            break;
                        }

                    case GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum5PercentC5PercentER:
                    case GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum8PercentC3PercentER:
                        {
                            ReturnPensionContributions(ref dblEmployeeContributionFrom, ref dblEmployeeContributionTo, ref dblEmployerContributionFrom, ref dblEmployerContributionTo);
                            strUpliftStateText = intEmployeePensionRowsAffected + " employee and " + intCompanyPensionRowsAffected + " company pensions uplifted from " + dblEmployeeContributionFrom + "% to " + dblEmployeeContributionTo + "% employee and " + dblEmployerContributionFrom + "% to " + dblEmployerContributionTo + "% employer contributions.";
                            break;
                        }
                }

            }
            catch (Exception eX)
            {
                throw;
            }

            return strUpliftStateText;
        }
        /// <summary>
        /// Applies the chosen uplift to the fund. Employee pensions are updated in bulk first, then
        /// the user may be asked about the company pension. Manual and migration choices skip both
        /// updates, so they report zero rows. The labels are always refreshed with whatever counts
        /// the updates returned.
        /// </summary>
        private void UpliftPensionContributions(int intPKPensionFund)
        {
            double dblEmployeeContributionFrom = 0;
            double dblEmployeeContributionTo = 0;
            double dblEmployerContributionFrom = 0;
            double dblEmployerContributionTo = 0;

            GalneRen.AutoEnrolment.Enums.AERateUpliftState lngenmAERateUpliftState = GalneRen.AutoEnrolment.Enums.AERateUpliftState.WhollyUpdated;

            int intEmployeePensionRowsAffected = 0;
            int intCompanyPensionRowsAffected = 0;


            try
            {
                lngenmAERateUpliftState = ReturnAERateUpliftState();

                ReturnPensionContributions(ref dblEmployeeContributionFrom, ref dblEmployeeContributionTo, ref dblEmployerContributionFrom, ref dblEmployerContributionTo);

                if (lngenmAERateUpliftState != GalneRen.AutoEnrolment.Enums.AERateUpliftState.ManuallyUpdate)
                {
                    VALRAVAN.clsEmployeePensionFund.UpdateEmployeePensionContribution(dblEmployeeContributionFrom, dblEmployeeContributionTo, dblEmployerContributionFrom, dblEmployerContributionTo, intPKPensionFund, lngenmAERateUpliftState, ref intEmployeePensionRowsAffected);
                    UpliftCompanyPension(dblEmployeeContributionFrom, dblEmployeeContributionTo, dblEmployerContributionFrom, dblEmployerContributionTo, intPKPensionFund, lngenmAERateUpliftState, ref intCompanyPensionRowsAffected);
                }
                PopulateLabels(intEmployeePensionRowsAffected, intCompanyPensionRowsAffected, lngenmAERateUpliftState);
            }
            catch (System.Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Only the two statutory options offer a company pension update, and only after the user
        /// confirms it in the question dialog. Declining, or choosing own-defined rates, leaves the
        /// count at its incoming value of 0.
        /// </summary>
        private void UpliftCompanyPension(double dblEmployeeContributionFrom, double dblEmployeeContributionTo, double dblEmployerContributionFrom, double dblEmployerContributionTo, int intPKPensionFund, GalneRen.AutoEnrolment.Enums.AERateUpliftState lngenmAERateUpliftState, ref int intRowsAffected)
        {
            GalneRen.Pensions.Functions.clsPension objSharedPension = new GalneRen.Pensions.Functions.clsPension();
            try
            {
                if (lngenmAERateUpliftState == GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum5PercentC5PercentER || lngenmAERateUpliftState == GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum8PercentC3PercentER)
                {
                    VALDEVEL.frmDisplayQuestion objfrmDisplayQuestion = new VALDEVEL.frmDisplayQuestion();
                    objfrmDisplayQuestion.strFormTitle = "Uplift Company Pension Contribution.";
                    objfrmDisplayQuestion.strMessage = "Do you want to uplift the company pension contribution as well as the employee contribution?";
                    objfrmDisplayQuestion.strHyperlink = "";
                    objfrmDisplayQuestion.ShowDialog();
                    if (objfrmDisplayQuestion.blnResult)
                    {
                        VALRAVAN.clsPensionFund.UpdatePensionFundAERate(dblEmployeeContributionFrom, dblEmployeeContributionTo, dblEmployerContributionFrom, dblEmployerContributionTo, intPKPensionFund, ref intRowsAffected);
                    }
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Returns the from/to rates for the checked option. 5% uses the rates at the phase 1 and
        /// phase 2 start dates, 8% uses the rates at the phase 1 and phase 3 start dates, and
        /// own-defined parses the four text boxes. For manual and migration choices the caller's
        /// values are left unchanged.
        /// </summary>
        private void ReturnPensionContributions(ref double dblEmployeeContributionFrom, ref double dblEmployeeContributionTo, ref double dblEmployerContributionFrom, ref double dblEmployerContributionTo)
        {

            GalneRen.Pensions.Functions.clsPension objSharedPension = new GalneRen.Pensions.Functions.clsPension();
            try
            {
                if (rad5PercentTotalContribution.Checked)
                {
                    objSharedPension.GetContributionRates(GalneRen.Pensions.Constants.AEPhasingDates.dtmPhase1Start, _lngenmPensionCalculationOperation, ref dblEmployeeContributionFrom, ref dblEmployerContributionFrom);
                    objSharedPension.GetContributionRates(GalneRen.Pensions.Constants.AEPhasingDates.dtmPhase2Start, _lngenmPensionCalculationOperation, ref dblEmployeeContributionTo, ref dblEmployerContributionTo);
                }
                else if (rad8PercentTotalContribution.Checked)
                {
                    objSharedPension.GetContributionRates(GalneRen.Pensions.Constants.AEPhasingDates.dtmPhase1Start, _lngenmPensionCalculationOperation, ref dblEmployeeContributionFrom, ref dblEmployerContributionFrom);
                    objSharedPension.GetContributionRates(GalneRen.Pensions.Constants.AEPhasingDates.dtmPhase3Start, _lngenmPensionCalculationOperation, ref dblEmployeeContributionTo, ref dblEmployerContributionTo);
                }
                else if (radOwnDefinedContribution.Checked)
                {
                    // double.Parse throws on text it cannot read; the Leave handlers have normally
                    // rewritten each box to a number by the time Uplift is pressed.
                    dblEmployeeContributionFrom = double.Parse(txtEEPensionContributionFrom.Text);
                    dblEmployeeContributionTo = double.Parse(txtEEPensionContributionTo.Text);
                    dblEmployerContributionFrom = double.Parse(txtERPensionContributionFrom.Text);
                    dblEmployerContributionTo = double.Parse(txtERPensionContributionTo.Text);
                }
            }
            catch (System.Exception eX)
            {
                throw;
            }
        }

        /// <summary>
        /// Maps the checked radio button to an uplift state, testing in a fixed order. Manual
        /// adjustment and migration both map to ManuallyUpdate. If no radio is checked, the result
        /// stays WhollyUpdated.
        /// </summary>
        private GalneRen.AutoEnrolment.Enums.AERateUpliftState ReturnAERateUpliftState()
        {
            GalneRen.AutoEnrolment.Enums.AERateUpliftState enmReturnAERateUpliftState = GalneRen.AutoEnrolment.Enums.AERateUpliftState.WhollyUpdated;

            try
            {
                if (rad5PercentTotalContribution.Checked)
                {
                    enmReturnAERateUpliftState = GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum5PercentC5PercentER;
                }
                else if (rad8PercentTotalContribution.Checked)
                {
                    enmReturnAERateUpliftState = GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum8PercentC3PercentER;
                }
                else if (radManualAdjust.Checked || radNotUpliftedFromMigration.Checked)
                {
                    enmReturnAERateUpliftState = GalneRen.AutoEnrolment.Enums.AERateUpliftState.ManuallyUpdate;
                }
                else if (radOwnDefinedContribution.Checked)
                {
                    enmReturnAERateUpliftState = GalneRen.AutoEnrolment.Enums.AERateUpliftState.OwnDefinedContribution;
                }
            }
            catch (System.Exception eX)
            {
                throw;
            }

            return enmReturnAERateUpliftState;
        }
        /// <summary>
        /// Only for funds rounded to one decimal place. A whole or exact-half rate shows the
        /// warning and any other rate hides it, so 3 or 2.5 shows it while 2.4 hides it. For other
        /// rounding modes the label keeps whatever visibility it had.
        /// </summary>
        private void ShowReliefAtSourceWarning(double dblEmployeeContribution)
        {
            try
            {
                if (_lngenmPensionCalculationOperation == GalneRen.AutoEnrolment.Enums.PensionCalculationOperation.OneDecimalPlace)
                {
                    if (GalneRen.Generic.clsMath.IsWholeNumber(dblEmployeeContribution) || GalneRen.Generic.clsMath.IsExactHalfNumber(dblEmployeeContribution))
                    {
                        lblReliefAtSourceWarning.Visible = true;
                    }
                    else
                    {
                        lblReliefAtSourceWarning.Visible = false;
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Runs after the box has been validated, which follows Leave, so the text has already been
        /// normalised. Parse errors are shown instead of thrown.
        /// </summary>
        private void txtEEPensionContributionFrom_Validated(object sender, System.EventArgs e)
        {
            try
            {
                ShowReliefAtSourceWarning(double.Parse(txtEEPensionContributionFrom.Text));
            }
            catch (System.Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }

        /// <summary>
        /// Same check for the employee target rate; its result overwrites the warning state left by
        /// the "from" box.
        /// </summary>
        private void txtEEPensionContributionTo_Validated(object sender, System.EventArgs e)
        {
            try
            {
                ShowReliefAtSourceWarning(double.Parse(txtEEPensionContributionTo.Text));
            }
            catch (System.Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }

        /// <summary>
        /// Each radio change re-runs EnableControls. A switch fires it twice, once for the button
        /// that is unchecked and once for the one that is checked.
        /// </summary>
        private void rad5PercentTotalContribution_CheckedChanged(object sender, System.EventArgs e)
        {
            EnableControls();
        }

        private void rad8PercentTotalContribution_CheckedChanged(object sender, System.EventArgs e)
        {
            EnableControls();
        }

        private void radOwnDefinedContribution_CheckedChanged(object sender, System.EventArgs e)
        {
            EnableControls();
        }

        /// <summary>
        /// Routes through EnableControls, which in the first step re-evaluates whether Next is
        /// enabled.
        /// </summary>
        private void cboPensionFund_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            EnableControls();
        }
        /// <summary>
        /// Reads the page number from the clicked button's caption, so "3" gives 3. The sender must
        /// be a Button whose text is an integer.
        /// </summary>
        private int GetSelectedPageNumber(object sender)
        {
            return System.Convert.ToInt32(((Button)sender).Text);
        }
        /// <summary>
        /// Previous and Next only shift the page index by one and re-page; this method does not
        /// bound the value.
        /// </summary>
        private void btnPrevious_Click(object sender, System.EventArgs e)
        {
            _intPageNumber -= 1;
            PageDGV();
        }

        private void btnNext_Click(object sender, System.EventArgs e)
        {
            _intPageNumber += 1;
            PageDGV();
        }

        private void btnPage1_Click(object sender, EventArgs e)
        {
            _intPageNumber = GetSelectedPageNumber(sender);
            PageDGV();
        }

        private void btnPage2_Click(object sender, EventArgs e)
        {
            _intPageNumber = GetSelectedPageNumber(sender);
            PageDGV();
        }

        private void btnPage3_Click(object sender, EventArgs e)
        {
            _intPageNumber = GetSelectedPageNumber(sender);
            PageDGV();
        }

        private void btnPage4_Click(object sender, EventArgs e)
        {
            _intPageNumber = GetSelectedPageNumber(sender);
            PageDGV();
        }

        private void btnPage5_Click(object sender, EventArgs e)
        {
            _intPageNumber = GetSelectedPageNumber(sender);
            PageDGV();
        }

        /// <summary>
        /// Rebuilds the key list from the grid on each Edit. The way rows are gathered follows the
        /// grid's MultiSelect flag, which EnableDataGridView sets from the numeric-type filter.
        /// </summary>
        private void PopulateEmployeePensionFundListFromDGV()
        {
            try
            {
                _lstPKEmployeePensionFund = new List<int>();

                if (!dgvEmployeesRequiringUplift.MultiSelect)
                {
                    PopulateEmployeePensionFundListForMultiSelectFalse();
                }
                else
                {
                    PopulateEmployeePensionFundListForMultiSelectTrue();
                }
            }
            catch (System.Exception eX)
            {
                throw;
            }
        }
        /// <summary>
        /// In multi-select mode a row counts only when its colSelect cell converts to true. A null
        /// cell converts to false, so rows never ticked are skipped.
        /// </summary>
        private void PopulateEmployeePensionFundListForMultiSelectTrue()
        {
            try
            {
                foreach (DataGridViewRow dgv0 in dgvEmployeesRequiringUplift.Rows)
                {
                    if (Convert.ToBoolean(dgv0.Cells["colSelect"].Value))
                    {
                        _lstPKEmployeePensionFund.Add(Convert.ToInt32(dgv0.Cells["lngPKEmployeePensionFund"].Value));
                    }
                }
            }
            catch (System.Exception eX)
            {
                throw;
            }
        }
        /// <summary>
        /// With multi-select off, SelectedRows holds at most one row. After ShowDatagrid clears the
        /// selection it holds none, which leads to the "nothing selected" message.
        /// </summary>
        private void PopulateEmployeePensionFundListForMultiSelectFalse()
        {
            try
            {
                foreach (DataGridViewRow dgv0 in dgvEmployeesRequiringUplift.SelectedRows)
                {
                    _lstPKEmployeePensionFund.Add(Convert.ToInt32(dgv0.Cells["lngPKEmployeePensionFund"].Value));
                }
            }
            catch (System.Exception eX)
            {
                throw;
            }
        }

        private void radManualAdjust_CheckedChanged(object sender, EventArgs e)
        {
            EnableControls();
        }

        /// <summary>
        /// Steps back by subtracting 1 from the enum value and replaying that step through
        /// NavigateWizard. This reaches the previous step only if the steps' underlying values run
        /// consecutively in wizard order.
        /// </summary>
        private void btnBack_Click(object sender, EventArgs e)
        {
            try
            {
                _lngenmUpliftWizardNavigation = _lngenmUpliftWizardNavigation - 1;
                NavigateWizard(_lngenmUpliftWizardNavigation);
            }
            catch (System.Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }

        private void radNotUpliftedFromMigration_CheckedChanged(object sender, EventArgs e)
        {
            EnableControls();
        }

        private void btnExport_Click(object sender, EventArgs e)
        {
            ExportDGV();
        }
        /// <summary>
        /// Writes the grid's displayed columns to a CSV in the application's data-files folder. The
        /// name is stamped with day, month, four-digit year, hour and minute, so two exports in the
        /// same minute get the same name. The export helper reports success or fills bllMessages,
        /// which the error form then lists.
        /// </summary>
        private void ExportDGV()
        {
            VALRAVAN.clsExport objExport = new VALRAVAN.clsExport();

            string strFilePathName = "";
            List<VALRAVAN.clsBLLMessage> bllMessages = new List<VALRAVAN.clsBLLMessage>();
            frmDisplayErrors objfrmDisplayErrors = new frmDisplayErrors();
            frmDisplayMessage objfrmDisplayMessage = new frmDisplayMessage();
            try
            {
                strFilePathName = GalneRen.Generic.clsIO.GetApplicationDatafilesPath() + "\\PensionsUplift_" + DateTime.Now.ToString("ddMMyyyy_HH-mm") + ".csv";
                if (objExport.ExportDisplayedColumnsToCSV(dgvEmployeesRequiringUplift, strFilePathName, ref bllMessages))
                {
                    objfrmDisplayMessage.strFormTitle = "Successfully Exported";
                    objfrmDisplayMessage.strMessage = "Successfully exported to " + strFilePathName;
                    objfrmDisplayMessage.strHyperlink = "";
                    objfrmDisplayMessage.ShowDialog();
                }
                else
                {
                    objfrmDisplayErrors.BLLMessages = bllMessages;
                    objfrmDisplayErrors.ShowDialog();
                }
            }
            catch (System.Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }
        /// <summary>
        /// Fills the numeric-type filter from the loaded table while _blnPopulated is false, so the
        /// selection changes this causes do not reload the grid. The flag is set back to true
        /// afterwards; if filling throws, it stays false until the next successful fill.
        /// </summary>
        private void PopulateCombos()
        {
            clsComboBox objCombo = new clsComboBox();

            try
            {
                _blnPopulated = false;

                objCombo.cboControl = cboPensionNumericType;
                objCombo.PopulatePensionNumericType(objCombo, _dtEmployeePensionFundByPensionFundAndUpliftState);

                _blnPopulated = true;

            }
            catch (Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }

        /// <summary>
        /// Sets the selection mode for the newly chosen numeric type and then reloads the grid with
        /// that filter. EnableDataGridView runs before the reload, so its row-count checks see the
        /// rows from before the reload.
        /// </summary>
        private void cboPensionNumericType_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if (_blnPopulated)
                {
                    EnableDataGridView();
                    PopulateDGV((int)cboPensionFund.SelectedValue, GalneRen.AutoEnrolment.EnumConversion.clsEnumConversion.GetEnumFromPensionNumericTypeConstant(cboPensionNumericType.Text));
                }
            }
            catch (Exception ex)
            {
                objMessage = new VALDEVEL.Message.clsMessage();
                objMessage.DisplayExceptionError(ex);
            }
        }
    }
}
