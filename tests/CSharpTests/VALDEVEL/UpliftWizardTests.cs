using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using GalneRen.AutoEnrolment.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using VALDEVEL;
using Xunit;

namespace CSharpTests.VALDEVEL
{
    /// <summary>
    /// The AE uplift wizard and the employee pension rate editor, opened under Xvfb. There is no
    /// SQL Server here, so the steps that read or write it end in the wizard's own error message;
    /// the steps are driven as the wizard drives them, over a table the test fills.
    /// </summary>
    public class UpliftWizardTests
    {
        internal static object Call(object vobjTarget, string vstrMethod, params object[] varrArguments)
        {
            return vobjTarget.GetType().GetMethod(vstrMethod, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(vobjTarget, varrArguments);
        }

        internal static T Field<T>(object vobjTarget, string vstrField)
        {
            return (T)vobjTarget.GetType().GetField(vstrField, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(vobjTarget);
        }

        internal static void SetField(object vobjTarget, string vstrField, object vobjValue)
        {
            vobjTarget.GetType().GetField(vstrField, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(vobjTarget, vobjValue);
        }

        /// <summary>
        /// Runs the action while a timer closes each message dialog it opens; returns their messages.
        /// </summary>
        internal static List<string> CloseMessagesDuring(Action vactAction)
        {
            List<string> lsMessages = new List<string>();
            Timer tmrClose = new Timer { Interval = 100 };
            tmrClose.Tick += (sender, e) =>
            {
                foreach (frmDisplayMessage frmMessage in Application.OpenForms.OfType<frmDisplayMessage>().Where(frm => frm.Visible).ToList())
                {
                    lsMessages.Add(frmMessage.strMessage);
                    frmMessage.Close();
                }
            };
            tmrClose.Start();
            try { vactAction(); }
            finally { tmrClose.Dispose(); }
            return lsMessages;
        }

        private static dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable NewEmployeePensions(int vintRows)
        {
            var dtPensions = new dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable();
            for (int intRow = 1; intRow <= vintRows; intRow++)
            {
                var drPension = dtPensions.NewspxSelectEmployeePensionFundByPensionFundAndUpliftStateRow();
                drPension["lngPKEmployeePensionFund"] = intRow;
                drPension.strForenames = "Ann" + intRow;
                drPension.strSurname = "Lee";
                drPension.dblEePercent = 1; drPension.dblErPercent = 1; drPension.dblMPEE = 0; drPension.dblMPER = 0;
                drPension.blnEmployeePercentage = true;
                drPension.blnEmployerPercentage = intRow % 3 != 0;
                dtPensions.AddspxSelectEmployeePensionFundByPensionFundAndUpliftStateRow(drPension);
            }
            return dtPensions;
        }

        [Fact]
        public void TheWizardOpensAndGoesThroughItsSteps()
        {
            using (frmAEUpliftPercentages frmWizard = new frmAEUpliftPercentages(7))
            {
                // Filling the fund list needs the server, so opening ends in the error message.
                Assert.NotEmpty(CloseMessagesDuring(() => frmWizard.Show()));
                SetField(frmWizard, "mblnPopulated", true);
                Call(frmWizard, "EnableControls");
                Assert.True(Field<Panel>(frmWizard, "pnlPensionFund").Visible);
                Assert.False(Field<Button>(frmWizard, "btnMainAction").Enabled);
                Assert.False(Field<Button>(frmWizard, "btnBack").Enabled);

                SetField(frmWizard, "mlngenmUpliftWizardNavigation", UpliftWizardNavigation.ResetOnBackButton);
                Field<RadioButton>(frmWizard, "radOwnDefinedContribution").Checked = true;
                Assert.True(Field<Panel>(frmWizard, "pnlUpliftOptions").Visible);
                Assert.True(Field<Panel>(frmWizard, "pnlOwnContributions").Visible);
                Assert.Equal("Uplift", Field<Button>(frmWizard, "btnMainAction").Text);

                // The list step over 30 pensions, 25 a page: page 2 holds the last 5.
                SetField(frmWizard, "_dtEmployeePensionFundByPensionFundAndUpliftState", NewEmployeePensions(30));
                DataGridView dgvPensions = Field<DataGridView>(frmWizard, "dgvEmployeesRequiringUplift");
                clsDataGridView objDataGridView = new clsDataGridView(global::GalneRen.PL.DataGridView.Enums.DataGridViewType.EmployeesRequiringPensionUplift, dgvPensions, Field<Panel>(frmWizard, "pnlPaging"), 1);
                objDataGridView.PopulateEmployeesRequiringUpliftDataGrid(objDataGridView, Field<dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable>(frmWizard, "_dtEmployeePensionFundByPensionFundAndUpliftState"));
                SetField(frmWizard, "mlngenmUpliftWizardNavigation", UpliftWizardNavigation.DisplayInformationPanel);
                Call(frmWizard, "PopulateCombos");
                Call(frmWizard, "EnableControls");
                Assert.Equal("Edit", Field<Button>(frmWizard, "btnMainAction").Text);
                Assert.Equal(new[] { "All", "Percentage", "Employee Percentage, Employer Fixed Amount" }, Field<ComboBox>(frmWizard, "cboPensionNumericType").Items.Cast<string>());

                Call(frmWizard, "btnPage2_Click", Field<Button>(frmWizard, "btnPage2"), EventArgs.Empty);
                Assert.Equal(5, dgvPensions.Rows.Count);
                Assert.Equal(26, dgvPensions.Rows[0].Cells["lngPKEmployeePensionFund"].Value);
                Assert.False(Field<Button>(frmWizard, "btnNext").Enabled);
                Assert.False(Field<Button>(frmWizard, "btnPage3").Enabled);

                // Export writes the page shown into the program's Datafiles folder.
                string strFolder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
                string strCurrentDirectory = Environment.CurrentDirectory;
                Directory.CreateDirectory(Path.Combine(strFolder, "Datafiles"));
                Environment.CurrentDirectory = strFolder;
                try
                {
                    Assert.StartsWith("Successfully exported to ", CloseMessagesDuring(() => Call(frmWizard, "btnExport_Click", null, EventArgs.Empty)).Single());
                    string[] arrLines = File.ReadAllLines(Directory.GetFiles(Path.Combine(strFolder, "Datafiles")).Single());
                    Assert.Equal(new[] { "Forenames,Surname,Employee %,Employer %,Employee Amount,Employer Amount", "Ann26,Lee,1,1,0,0" }, arrLines.Take(2));
                    Assert.Equal(6, arrLines.Length);
                }
                finally
                {
                    Environment.CurrentDirectory = strCurrentDirectory;
                    Directory.Delete(strFolder, true);
                }

                // The highlighted rows are the ones handed to the rate editor.
                dgvPensions.ClearSelection();
                dgvPensions.Rows[1].Selected = true;
                Call(frmWizard, "PopulateEmployeePensionFundListFromDGV");
                Assert.Equal(new List<int> { 27 }, Field<List<int>>(frmWizard, "_lstPKEmployeePensionFund"));

                // Back goes to the step before by the order of the steps.
                Assert.Equal(UpliftWizardNavigation.ResetOnBackButton, Field<UpliftWizardNavigation>(frmWizard, "mlngenmUpliftWizardNavigation") - 1);
                frmWizard.Close();
            }
        }

        [Fact]
        public void EachUpliftOptionTakesTheRatesOfItsPhase()
        {
            using (frmAEUpliftPercentages frmWizard = new frmAEUpliftPercentages(7))
            {
                Field<RadioButton>(frmWizard, "rad5PercentTotalContribution").Checked = true;
                Assert.Equal("12 employee and 1 company pensions uplifted from 1% to 3% employee and 1% to 2% employer contributions.",
                    Call(frmWizard, "ReturnUpliftStateText", 12, 1, AERateUpliftState.EmployeeMinimum5PercentC5PercentER));

                // A relief at source fund takes 80% of the employee rate.
                SetField(frmWizard, "mlngenmPensionCalculationOperation", PensionCalculationOperation.OneDecimalPlace);
                Field<RadioButton>(frmWizard, "rad8PercentTotalContribution").Checked = true;
                Assert.Equal("2 employee and 0 company pensions uplifted from 0.8% to 4% employee and 1% to 3% employer contributions.",
                    Call(frmWizard, "ReturnUpliftStateText", 2, 0, AERateUpliftState.EmployeeMinimum8PercentC3PercentER));

                Field<TextBox>(frmWizard, "txtEEPensionContributionTo").Text = "4.50";
                Field<RadioButton>(frmWizard, "radOwnDefinedContribution").Checked = true;
                object[] arrRates = { 0.0, 0.0, 0.0, 0.0 };
                Call(frmWizard, "ReturnPensionContributions", arrRates);
                Assert.Equal(new object[] { 1.0, 4.5, 1.0, 2.0 }, arrRates);
                Assert.Equal(AERateUpliftState.OwnDefinedContribution, Call(frmWizard, "ReturnAERateUpliftState"));

                Field<RadioButton>(frmWizard, "radNotUpliftedFromMigration").Checked = true;
                Assert.Equal(AERateUpliftState.ManuallyUpdate, Call(frmWizard, "ReturnAERateUpliftState"));
            }
        }

        [Fact]
        public void TheRateEditorWritesTheColumnsOfThePensionsKind()
        {
            using (frmUpdateEmployeePensionFund frmEditor = new frmUpdateEmployeePensionFund(new List<int> { 4, 5 }))
            {
                // The business layer names this kind EmployeePensionPercentageAndEmployerPensionAmount.
                frmEditor._lngenmPensionNumericType = PensionNumericType.EmployeePensionPercentageAndEmployerPensionAmount;
                CloseMessagesDuring(() => frmEditor.Show());
                Assert.Equal("Employee Percentage", Field<Label>(frmEditor, "lblEmployeeRate").Text);
                Assert.Equal("Employer Fixed Amount", Field<Label>(frmEditor, "lblEmployerRate").Text);
                Assert.Equal("0.00", Field<TextBox>(frmEditor, "txtEmployeeRate").Text);

                Field<TextBox>(frmEditor, "txtEmployeeRate").Text = "5.25";
                Field<TextBox>(frmEditor, "txtEmployerRate").Text = "40.00";
                Assert.True(Field<Button>(frmEditor, "btnMainAction").Enabled);

                var dtPension = new dstEmployeePensionFund.tblEmployeePensionFundDataTable();
                var drPension = dtPension.NewtblEmployeePensionFundRow();
                drPension.dblEePercent = 1; drPension.dblErPercent = 1; drPension.dblMPEE = 0; drPension.dblMPER = 0;
                object[] arrRow = { drPension };
                Call(frmEditor, "PopulateEmployeePensionFundDataRowByPensionNumericType", arrRow);
                Assert.Equal(5.25, drPension.dblEePercent);
                Assert.Equal(40, drPension.dblMPER);
                Assert.Equal(1, drPension.dblErPercent);
                Assert.Equal(0, drPension.dblMPEE);
                Assert.Equal(1, drPension.lngenmAERateUpliftState);
                frmEditor.Close();
            }
        }

        [Fact]
        public void ARateBoxLeftHoldingOnlyAPointIsTakenWithoutAnError()
        {
            using (frmAEUpliftPercentages frmWizard = new frmAEUpliftPercentages(7))
            {
                Field<TextBox>(frmWizard, "txtERPensionContributionTo").Text = ".";
                Call(frmWizard, "txtERPensionContributionTo_Leave", null, EventArgs.Empty);
                Assert.Equal("0.00", Field<TextBox>(frmWizard, "txtERPensionContributionTo").Text);
            }
            using (frmUpdateEmployeePensionFund frmEditor = new frmUpdateEmployeePensionFund(new List<int> { 4 }))
            {
                Field<TextBox>(frmEditor, "txtEmployeeRate").Text = ".";
                Call(frmEditor, "txtEEPercentage_Leave", null, EventArgs.Empty);
                Assert.Equal(".", Field<TextBox>(frmEditor, "txtEmployeeRate").Text);
            }
        }
    }
}
