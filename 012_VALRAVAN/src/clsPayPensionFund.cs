using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen.Payroll.Enums;
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
    /// <summary>
    /// Pension fund lines of pays.
    /// </summary>
    public class clsPayPensionFund
    {
        /// <summary>
        /// Fills the caller's table with the row whose primary key is vintPK.
        /// </summary>
        public bool GetPayPensionFundRow(int vintPK, ref dstPayPensionFund.tblPayPensionFundDataTable rdtPayPensionFund)
        {
            return new clsDALPayPensionFund().SelectRow(vintPK, ref rdtPayPensionFund);
        }

        /// <summary>
        /// Validates, then inserts the row and returns its new key through rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstPayPensionFund.tblPayPensionFundRow vdrPayPensionFund, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            return new clsPayPensionFundValidate().ValidatePayPensionFund(vdrPayPensionFund, ref rlsBLLMessage) && new clsDALPayPensionFund().InsertRow(vdrPayPensionFund, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
        }

        /// <summary>
        /// Validates, then updates the row.
        /// </summary>
        public bool UpdateRow(dstPayPensionFund.tblPayPensionFundRow vdrPayPensionFund, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            return new clsPayPensionFundValidate().ValidatePayPensionFund(vdrPayPensionFund, ref rlsBLLMessage) && new clsDALPayPensionFund().UpdateRow(vdrPayPensionFund, ref rcnn, ref rtrn);
        }

        /// <summary>
        /// Updates the row when its primary key is above zero, otherwise inserts it.
        /// </summary>
        public bool SaveRow(dstPayPensionFund.tblPayPensionFundRow vdrPayPensionFund, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            return vdrPayPensionFund.lngPKPayPensionFund > 0 ? UpdateRow(vdrPayPensionFund, ref rlsBLLMessage, ref rcnn, ref rtrn) : InsertRow(vdrPayPensionFund, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }

        /// <summary>
        /// The pay the employer's auto-enrolment contribution is worked on: the pay limited to the
        /// qualifying earnings band of the frequency when the employee's scheme works the employer
        /// contribution between the AE lower and upper limits, otherwise the pay as it is.
        /// </summary>
        public static double GetPensionablePay(int vlngFKEmployee, PayFrequency venmPayFrequency, double vdblPensionablePay)
        {
            double dblPensionablePay = vdblPensionablePay;
            clsEmployeePensionFund objEmployeePensionFund = new clsEmployeePensionFund();
            clsPensionFund objPensionFund = new clsPensionFund();
            dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable dtEmployeeAEPension = new dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable();
            dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();

            if (objEmployeePensionFund.GetEmployeeAEPension(vlngFKEmployee, ref dtEmployeeAEPension) && dtEmployeeAEPension.Count > 0 &&
                objPensionFund.GetPensionFundRow(dtEmployeeAEPension[0].lngFKPensionFund, ref dtPensionFund) && dtPensionFund.Count > 0 &&
                dtPensionFund[0].blnErCalcBetweenAELowerAndUpper)
            {
                dblPensionablePay = clsPay.ReturnPensionablePayByLimits(vdblPensionablePay, venmPayFrequency, 1);
            }

            return dblPensionablePay;
        }

        /// <summary>
        /// The employer's auto-enrolment contribution on the pay: its percentage of the pay, rounded
        /// to pence, or its fixed amount. 0 when the employee has no auto-enrolment pension.
        /// </summary>
        public static double GetERPensionContribution(int vlngFKEmployee, double vdblPensionablePay)
        {
            double dblERPensionContribution = 0;
            clsEmployeePensionFund objEmployeePensionFund = new clsEmployeePensionFund();
            dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable dtEmployeeAEPension = new dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable();

            if (objEmployeePensionFund.GetEmployeeAEPension(vlngFKEmployee, ref dtEmployeeAEPension) && dtEmployeeAEPension.Count > 0)
            {
                dblERPensionContribution = dtEmployeeAEPension[0].blnEmployerPercentage
                    ? Math.Round(vdblPensionablePay * Convert.ToDouble(dtEmployeeAEPension[0].dblErPercent) / 100, 2)
                    : Convert.ToDouble(dtEmployeeAEPension[0].dblMPER);
            }

            return dblERPensionContribution;
        }


        /// <summary>
        /// The addition and deduction amounts that the employee's pensions are worked on: the
        /// pensionable ones for an occupational (not auto-enrolment) pension, and for the
        /// auto-enrolment pension the qualifying ones where its fund takes the qualifying earnings
        /// definition for pensionable pay, else the pensionable ones. 0 for a kind of pension the
        /// employee does not have.
        /// </summary>
        public bool GetPensionableAdditionDeductions(int vintPKEmployee, double vdblAdditionDeductionsQualifying, double vdblAdditionDeductionsPensionable,
            ref double rdblOccupationalPensionableAdditionDeduction, ref double rdblAEPensionableAdditionDeduction)
        {
            dstEmployeePensionFund.tblEmployeePensionFundDataTable dtEmployeePensionFund = new dstEmployeePensionFund.tblEmployeePensionFundDataTable();
            clsPensionFund objPensionFund = new clsPensionFund();

            rdblOccupationalPensionableAdditionDeduction = 0;
            rdblAEPensionableAdditionDeduction = 0;
            if (!new clsEmployeePensionFund().GetRowsByFKEmployee(vintPKEmployee, ref dtEmployeePensionFund))
            {
                return false;
            }

            foreach (dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund in dtEmployeePensionFund)
            {
                if (!drEmployeePensionFund.blnAEPension)
                {
                    rdblOccupationalPensionableAdditionDeduction = vdblAdditionDeductionsPensionable;
                    continue;
                }
                dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();
                rdblAEPensionableAdditionDeduction = objPensionFund.GetPensionFundRow(drEmployeePensionFund.lngFKPensionFund, ref dtPensionFund) && dtPensionFund.Count > 0
                    && dtPensionFund[0].blnUseQEDefinitionForPensionablePay ? vdblAdditionDeductionsQualifying : vdblAdditionDeductionsPensionable;
            }
            return true;
        }

        /// <summary>
        /// One message for each auto-enrolment pension line of the pay whose scheme is still being
        /// set up with the provider (PensionSchemeStatus.InProgress), naming the employee and the
        /// fund. True when there is such a line.
        /// </summary>
        public bool GetListOfPayPensionIssuesByFKPay(int vintFKPay, string vstrEmployee, ref List<string> rlsMessages)
        {
            dstPayPensionFund.tblPayPensionFundDataTable dtPayPensionFund = new dstPayPensionFund.tblPayPensionFundDataTable();
            clsPensionFund objPensionFund = new clsPensionFund();

            if (!new clsDALPayPensionFund().SelectByFKPay(vintFKPay, ref dtPayPensionFund))
            {
                return false;
            }

            foreach (dstPayPensionFund.tblPayPensionFundRow drPayPensionFund in dtPayPensionFund)
            {
                dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();
                if (drPayPensionFund.blnAEPension && drPayPensionFund.lngenmPensionSchemeStatus == (int)GalneRen.Pensions.Enums.PensionSchemeStatus.InProgress
                    && objPensionFund.GetPensionFundRow(drPayPensionFund.lngFKPensionFund, ref dtPensionFund) && dtPensionFund.Count > 0)
                {
                    rlsMessages.Add(vstrEmployee + ": the scheme of pension fund " + dtPensionFund[0].strPensionFundName + " is still being set up with the provider.");
                }
            }
            return rlsMessages.Count > 0;
        }
    }
}
