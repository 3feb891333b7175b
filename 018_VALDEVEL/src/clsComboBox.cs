using System.Data;
using System.Linq;
using System.Windows.Forms;
using GalneRen.AutoEnrolment.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;

namespace VALDEVEL
{
    /// <summary>
    /// Fills the forms' drop-down lists; the caller sets cboControl to the list to fill.
    /// </summary>
    public class clsComboBox
    {
        public ComboBox cboControl { get; set; }

        /// <summary>
        /// The company's AE pension funds by name, after a "(None)" entry that has no value.
        /// </summary>
        public void PopulateAEPensionFundsForCompany(clsComboBox vobjComboBox, int vintPKCompany)
        {
            VALRAVAN.clsPensionFund objPensionFund = new VALRAVAN.clsPensionFund();
            dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();
            DataTable dtList = new DataTable();

            objPensionFund.GetAEPensionFundsByCompany(vintPKCompany, ref dtPensionFund);
            dtList.Columns.Add(dtPensionFund.lngPKPensionFundColumn.ColumnName, typeof(int));
            dtList.Columns.Add(dtPensionFund.strPensionFundNameColumn.ColumnName, typeof(string));
            dtList.Rows.Add(null, "(None)");
            foreach (dstPensionFund.tblPensionFundRow drPensionFund in dtPensionFund)
                dtList.Rows.Add(drPensionFund.lngPKPensionFund, drPensionFund.strPensionFundName);
            vobjComboBox.cboControl.DisplayMember = dtPensionFund.strPensionFundNameColumn.ColumnName;
            vobjComboBox.cboControl.ValueMember = dtPensionFund.lngPKPensionFundColumn.ColumnName;
            vobjComboBox.cboControl.DataSource = dtList;
        }

        /// <summary>
        /// "All", then the kinds of pension (percentage, fixed amount or mixed) that occur among
        /// the rows, by their constant texts.
        /// </summary>
        public void PopulatePensionNumericType(clsComboBox vobjComboBox, dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable vdtEmployeePensionFund)
        {
            vobjComboBox.cboControl.Items.Clear();
            vobjComboBox.cboControl.Items.Add(GalneRen.AutoEnrolment.EnumConversion.clsEnumConversion.GetPensionNumericTypeConstantFromEnum(PensionNumericType.All));
            foreach (PensionNumericType enmPensionNumericType in vdtEmployeePensionFund.Select(GetPensionNumericType).Distinct().OrderBy(enm => enm))
                vobjComboBox.cboControl.Items.Add(GalneRen.AutoEnrolment.EnumConversion.clsEnumConversion.GetPensionNumericTypeConstantFromEnum(enmPensionNumericType));
            vobjComboBox.cboControl.SelectedIndex = 0;
        }

        public void PopulateSections(clsComboBox vobjComboBox)
        {
            dstSection.tblSectionDataTable dtSection = new dstSection.tblSectionDataTable();
            new VALRAVAN.clsSection().GetSectionRows(ref dtSection);
            vobjComboBox.cboControl.DisplayMember = dtSection.strSectionColumn.ColumnName;
            vobjComboBox.cboControl.ValueMember = dtSection.lngPKSectionColumn.ColumnName;
            vobjComboBox.cboControl.DataSource = dtSection;
        }

        /// <summary>
        /// The company's payroll groups after an "All Payroll Groups" entry of value 0.
        /// </summary>
        public void PopulatePayrollGroupsWithAll(clsComboBox vobjComboBox, int vintFKCompany)
        {
            dstPayrollGroup.tblPayrollGroupDataTable dtPayrollGroup = new dstPayrollGroup.tblPayrollGroupDataTable();
            new VALRAVAN.clsPayrollGroup().GetRowsByFKCompany(vintFKCompany, ref dtPayrollGroup);
            PopulateWithAll(vobjComboBox, dtPayrollGroup, dtPayrollGroup.lngPKPayrollGroupColumn, dtPayrollGroup.strPayrollGroupNameColumn, "All Payroll Groups");
        }

        public void PopulatePaymentSource(clsComboBox vobjComboBox, int vintFKCompany)
        {
            dstPaymentSource.tblPaymentSourceDataTable dtPaymentSource = new dstPaymentSource.tblPaymentSourceDataTable();
            new VALRAVAN.clsPaymentSource().GetRowsByFKCompany(vintFKCompany, ref dtPaymentSource);
            vobjComboBox.cboControl.DisplayMember = dtPaymentSource.strPaymentSourceColumn.ColumnName;
            vobjComboBox.cboControl.ValueMember = dtPaymentSource.lngPKPaymentSourceColumn.ColumnName;
            vobjComboBox.cboControl.DataSource = dtPaymentSource;
        }

        /// <summary>
        /// The pay frequencies by the descriptions the payroll reads them back from, each valued by its key.
        /// </summary>
        public void PopulateLUPayFrequencys(clsComboBox vobjComboBox)
        {
            DataTable dtList = new DataTable();
            dtList.Columns.Add("lngPKLUPayFrequency", typeof(int));
            dtList.Columns.Add("strPayFrequency", typeof(string));
            for (GalneRen.Payroll.Enums.PayFrequency enmPayFrequency = GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly; enmPayFrequency <= GalneRen.Payroll.Enums.PayFrequency.PayFrequencyAnnually; enmPayFrequency++)
                dtList.Rows.Add((int)enmPayFrequency, GalneRen.Payroll.clsPayFrequency.GetPayFrequencyDescriptionFromEnum(enmPayFrequency));
            vobjComboBox.cboControl.DisplayMember = "strPayFrequency";
            vobjComboBox.cboControl.ValueMember = "lngPKLUPayFrequency";
            vobjComboBox.cboControl.DataSource = dtList;
        }

        /// <summary>
        /// Every tax week (1 to 52) of a weekly frequency, or tax month (1 to 12) of the others; the
        /// selection's start period, when one is given, is selected.
        /// </summary>
        public void PopulatePayPeriods(clsComboBox vobjComboBox, GalneRen.Payroll.Enums.PayFrequency venmPayFrequency, GalneRen.Payroll.clsSelection vobjSelection)
        {
            FillPayPeriods(vobjComboBox, venmPayFrequency, 1, vobjSelection);
        }

        /// <summary>
        /// The periods that end a pay period of the frequency: 2, 4 ... for 2-weekly, 3, 6, 9, 12 for quarterly.
        /// </summary>
        public void PopulatePayPeriodsInPayFrequencyIncrements(clsComboBox vobjComboBox, GalneRen.Payroll.Enums.PayFrequency venmPayFrequency, GalneRen.Payroll.clsSelection vobjSelection)
        {
            int intIncrement = 1;
            new GalneRen.Payroll.EnumConversion.clsEnumConversion().GetIncrementFromPayFrequencyEnum(venmPayFrequency, ref intIncrement);
            FillPayPeriods(vobjComboBox, venmPayFrequency, intIncrement, vobjSelection);
        }

        /// <summary>
        /// Selects the pay period that most of the company's employees of the selection's
        /// frequency are on (clsCompany.GetCompanyModePayPeriod); the list is left as it is when
        /// there is none.
        /// </summary>
        public void SetPopularPayPeriod(clsComboBox vobjComboBox, GalneRen.Payroll.clsSelection vobjSelection)
        {
            int intPayPeriod = 0;

            if (new VALRAVAN.clsCompany().GetCompanyModePayPeriod(vobjSelection.intFKCompany, vobjSelection.enmPayFrequency, ref intPayPeriod) && intPayPeriod > 0)
                vobjComboBox.cboControl.Text = intPayPeriod.ToString();
        }

        /// <summary>
        /// The report grouping levels by their constant texts, each valued by its level.
        /// </summary>
        public void PopulateReportGroupingLevels(clsComboBox vobjComboBox)
        {
            DataTable dtList = new DataTable();
            dtList.Columns.Add("lngenmGroupLevel", typeof(int));
            dtList.Columns.Add("strGroupLevel", typeof(string));
            foreach (GalneRen.Reports.Enums.ReportGroupingLevels enmLevel in System.Enum.GetValues(typeof(GalneRen.Reports.Enums.ReportGroupingLevels)))
                dtList.Rows.Add((int)enmLevel, GalneRen.Reports.EnumConversion.clsEnumConversion.GetReportGroupingLevelConstantFromEnum(enmLevel));
            vobjComboBox.cboControl.DisplayMember = "strGroupLevel";
            vobjComboBox.cboControl.ValueMember = "lngenmGroupLevel";
            vobjComboBox.cboControl.DataSource = dtList;
        }

        /// <summary>
        /// The company's payroll groups, its "(None)" group among them.
        /// </summary>
        public void PopulatePayrollGroups(clsComboBox vobjComboBox, int vintFKCompany)
        {
            dstPayrollGroup.tblPayrollGroupDataTable dtPayrollGroup = new dstPayrollGroup.tblPayrollGroupDataTable();
            new VALRAVAN.clsPayrollGroup().GetRowsByFKCompany(vintFKCompany, ref dtPayrollGroup);
            vobjComboBox.cboControl.DisplayMember = dtPayrollGroup.strPayrollGroupNameColumn.ColumnName;
            vobjComboBox.cboControl.ValueMember = dtPayrollGroup.lngPKPayrollGroupColumn.ColumnName;
            vobjComboBox.cboControl.DataSource = dtPayrollGroup;
        }

        /// <summary>
        /// "All Departments" of value 0, then the company's departments as GetDepartmentsByFKCompany gives them.
        /// </summary>
        public void PopulateDepartmentsWithAll(int vintFKCompany, clsComboBox vobjComboBox)
        {
            dstDepartment.tblDepartmentDataTable dtDepartment = new dstDepartment.tblDepartmentDataTable();
            new VALRAVAN.clsDepartment().GetDepartmentsByFKCompany(vintFKCompany, ref dtDepartment);
            PopulateWithAll(vobjComboBox, dtDepartment, dtDepartment.lngPKDepartmentColumn, dtDepartment.strDepartmentNameColumn, "All Departments");
        }

        /// <summary>
        /// "All Divisions" of value 0, then the company's divisions as GetDivisionsByFKCompany gives them.
        /// </summary>
        public void PopulateDivisionsWithAll(int vintFKCompany, clsComboBox vobjComboBox)
        {
            dstDivision.tblDivisionDataTable dtDivision = new dstDivision.tblDivisionDataTable();
            new VALRAVAN.clsDivision().GetDivisionsByFKCompany(vintFKCompany, ref dtDivision);
            PopulateWithAll(vobjComboBox, dtDivision, dtDivision.lngPKDivisionColumn, dtDivision.strDivisionNameColumn, "All Divisions");
        }

        /// <summary>
        /// "All Locations" of value 0, then the company's locations as GetLocationsByFKCompany gives them.
        /// </summary>
        public void PopulateLocationsWithAll(int vintFKCompany, clsComboBox vobjComboBox)
        {
            dstLocation.tblLocationDataTable dtLocation = new dstLocation.tblLocationDataTable();
            new VALRAVAN.clsLocation().GetLocationsByFKCompany(vintFKCompany, ref dtLocation);
            PopulateWithAll(vobjComboBox, dtLocation, dtLocation.lngPKLocationColumn, dtLocation.strLocationNameColumn, "All Locations");
        }

        private static void PopulateWithAll(clsComboBox vobjComboBox, DataTable vdtRows, DataColumn vdcKey, DataColumn vdcName, string vstrAll)
        {
            DataTable dtList = new DataTable();
            dtList.Columns.Add(vdcKey.ColumnName, typeof(int));
            dtList.Columns.Add(vdcName.ColumnName, typeof(string));
            dtList.Rows.Add(0, vstrAll);
            foreach (DataRow drRow in vdtRows.Rows)
                dtList.Rows.Add(drRow[vdcKey], drRow[vdcName]);
            vobjComboBox.cboControl.DisplayMember = vdcName.ColumnName;
            vobjComboBox.cboControl.ValueMember = vdcKey.ColumnName;
            vobjComboBox.cboControl.DataSource = dtList;
        }

        private static void FillPayPeriods(clsComboBox vobjComboBox, GalneRen.Payroll.Enums.PayFrequency venmPayFrequency, int vintIncrement, GalneRen.Payroll.clsSelection vobjSelection)
        {
            int intLastPeriod = GalneRen.Payroll.clsPayFrequency.GetWeekOrMonthDescriptionFromEnum(venmPayFrequency) == "Week" ? 52 : 12;
            vobjComboBox.cboControl.Items.Clear();
            for (int intPeriod = vintIncrement; intPeriod <= intLastPeriod; intPeriod += vintIncrement)
                vobjComboBox.cboControl.Items.Add(intPeriod.ToString());
            if (vobjSelection != null)
                vobjComboBox.cboControl.Text = vobjSelection.intStartPayPeriod.ToString();
        }

        private static PensionNumericType GetPensionNumericType(dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateRow vdrEmployeePensionFund)
        {
            if (vdrEmployeePensionFund.blnEmployeePercentage)
                return vdrEmployeePensionFund.blnEmployerPercentage ? PensionNumericType.Percentage : PensionNumericType.FixedAmountPercentage;
            return vdrEmployeePensionFund.blnEmployerPercentage ? PensionNumericType.PercentageFixedAmount : PensionNumericType.FixedAmount;
        }
    }
}
