using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GalneRen.Generic;
using GalneRen.Payroll;
using IXVENOR.Lists.StoredProcedure;
using TelreNia.GenderPayGapData;

namespace TelreNia
{
    /// <summary>
    /// Shows the gender pay gap results of a company for the current tax year and saves them as CSV
    /// files in the GenderPayGap folder of the working directory.
    /// </summary>
    public partial class frmGenderPayGapResults : Form
    {
        public const string gstr_CSV_DIRECTORY = "GenderPayGap";

        public int PKCompany { get; set; }

        private List<clsGenderPayGapDataOutput> mlsData = new List<clsGenderPayGapDataOutput>();
        private clsGenderPayGapCalculationOutput mobjResults;

        public frmGenderPayGapResults()
        {
            InitializeComponent();
        }

        private void frmGenderPayGapResults_Load(object sender, EventArgs e)
        {
            List<GenderPayGapEmployee> lsEmployee = new List<GenderPayGapEmployee>();
            VALRAVAN.clsGenderPayGap objGenderPayGap = new VALRAVAN.clsGenderPayGap();
            clsGenderPayGapCalculation objCalculation = new clsGenderPayGapCalculation();

            try
            {
                if (!objGenderPayGap.GetRowsGenderPayGapEmployee(ref lsEmployee, PKCompany, clsConstTaxYear.clsDates.dtmTaxYearEnd))
                {
                    lblMessage.Text = "There is no pay data for a gender pay gap calculation in this company.";
                    return;
                }

                mlsData = clsGenderPayGapEmployeeConversion.GetGenderPayGapDataOutput(lsEmployee);
                mobjResults = objCalculation.GetAllGenderPayGapResultsForCompany(mlsData);
                if (objCalculation.CalculationErrorMessages.Count > 0)
                {
                    lblMessage.Text = objCalculation.CalculationErrorMessages[0].MessageDescription;
                    return;
                }

                ShowResults(mobjResults);
                btnSave.Enabled = true;
            }
            catch (Exception ex)
            {
                // The form stays open to show why there are no results (no database, no pay data).
                lblMessage.Text = ex.Message;
            }
        }

        private void ShowResults(clsGenderPayGapCalculationOutput objResults)
        {
            AddResult("Mean gender pay gap for hourly pay (%)", objResults.MeanGenderPayGapForHourlyPay);
            AddResult("Mean hourly pay rate for men", objResults.MeanHourlyPayRateForMen);
            AddResult("Mean hourly pay rate for women", objResults.MeanHourlyPayRateForWomen);
            AddResult("Median gender pay gap for hourly pay (%)", objResults.MedianGenderPayGapForHourlyPay);
            AddResult("Median hourly pay rate for men", objResults.MedianHourlyPayRateForMen);
            AddResult("Median hourly pay rate for women", objResults.MedianHourlyPayRateForWomen);
            AddResult("Men receiving bonus pay (%)", objResults.ProportionOfMenReceivingBonusPayments);
            AddResult("Women receiving bonus pay (%)", objResults.ProportionOfWomenReceivingBonusPayments);
            AddResult("Mean gender pay gap for bonus pay (%)", objResults.MeanBonusPayGenderPayGap);
            AddResult("Median gender pay gap for bonus pay (%)", objResults.MedianBonusPayGenderPayGap);
            AddResult("Lower quartile: men / women (%)", objResults.Quartile1MalePercentage, objResults.Quartile1FemalePercentage);
            AddResult("Lower middle quartile: men / women (%)", objResults.Quartile2MalePercentage, objResults.Quartile2FemalePercentage);
            AddResult("Upper middle quartile: men / women (%)", objResults.Quartile3MalePercentage, objResults.Quartile3FemalePercentage);
            AddResult("Upper quartile: men / women (%)", objResults.Quartile4MalePercentage, objResults.Quartile4FemalePercentage);
        }

        private void AddResult(string strFigure, params decimal[] adecValues)
        {
            lvwResults.Items.Add(new ListViewItem(new[] { strFigure, string.Join(" / ", adecValues) }));
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            clsGenderPayGapCalculation.WriteGenderPayGapCalculationCSVFile(mobjResults, gstr_CSV_DIRECTORY, "GenderPayGapResults");
            clsGenderPayGapCalculation.WriteGenderPayGapDataCSVFile(mlsData, gstr_CSV_DIRECTORY, "GenderPayGapData");
            clsGenderPayGapCalculation.WriteGenderPayGapDataCSVFileForGapSquare(mlsData, gstr_CSV_DIRECTORY, "GenderPayGapDataForGapSquare");
            MessageBox.Show("The gender pay gap files are saved in " + System.IO.Path.Combine(Environment.CurrentDirectory, gstr_CSV_DIRECTORY) + ".", Text);
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
