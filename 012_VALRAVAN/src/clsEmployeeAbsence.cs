using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen.Payroll.Enums;

namespace VALRAVAN
{
    /// <summary>
    /// Absences of employees.
    /// </summary>
    public class clsEmployeeAbsence
    {
        /// <summary>
        /// Records a statutory leave of the employee with the employer contribution of the
        /// pension membership as it stood before the leave, so that it can be put back when the
        /// leave ends. The new absence key comes back through rintPKRowJustInserted.
        /// </summary>
        // A leave recorded for its employer contribution is stored under the type's ForERPension code
        // (MaternityPay 1 -> MaternityPayForERPension 13, ... AdoptionPay 4 -> 16).
        private const int intER_PENSION_TYPE_OFFSET = AbsenceType.MaternityPayForERPension - AbsenceType.MaternityPay;

        public bool SaveERPensionContribution(dstEmployeePensionFund.tblEmployeePensionFundRow vdrEmployeePensionFund, AbsenceType venmAbsenceType,
            DateTime vdtmStartDate, DateTime vdtmEndDate, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            clsDALEmployeeAbsence objDALEmployeeAbsence = new clsDALEmployeeAbsence();
            clsEmployeeAbsenceValidate objValidate = new clsEmployeeAbsenceValidate();
            dstEmployeeAbsence.tblEmployeeAbsenceDataTable dtEmployeeAbsence = new dstEmployeeAbsence.tblEmployeeAbsenceDataTable();
            dstEmployeeAbsence.tblEmployeeAbsenceRow drEmployeeAbsence = dtEmployeeAbsence.NewtblEmployeeAbsenceRow();

            drEmployeeAbsence.lngFKEmployee = vdrEmployeePensionFund.lngFKEmployee;
            drEmployeeAbsence.lngenmAbsenceType = (int)venmAbsenceType + intER_PENSION_TYPE_OFFSET;
            drEmployeeAbsence.dtmAbsenceStartDate = vdtmStartDate;
            drEmployeeAbsence.dtmAbsenceEndDate = vdtmEndDate;
            drEmployeeAbsence.strAbsenceDescription = "";
            drEmployeeAbsence.blnERPensionPercentageBeforeStatutoryLeave = vdrEmployeePensionFund.blnEmployerPercentage;
            drEmployeeAbsence.dblERPensionContributionBeforeStatutoryLeave = vdrEmployeePensionFund.blnEmployerPercentage
                ? vdrEmployeePensionFund.dblErPercent : vdrEmployeePensionFund.dblMPER;
            drEmployeeAbsence.lngFKEmployeeAbsencePreviousYear = 0;

            return objValidate.ValidateEmployeeAbsence(drEmployeeAbsence, ref rlsBLLMessage) &&
                   objDALEmployeeAbsence.InsertRow(drEmployeeAbsence, ref rintPKRowJustInserted);
        }
    

        /// <summary>
        /// Validates, then inserts the row and returns its new key through rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstEmployeeAbsence.tblEmployeeAbsenceRow vdrEmployeeAbsence, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return new clsEmployeeAbsenceValidate().ValidateEmployeeAbsence(vdrEmployeeAbsence, ref rlsBLLMessage) && new clsDALEmployeeAbsence().InsertRow(vdrEmployeeAbsence, ref rintPKRowJustInserted);
        }

        public bool GetEmployeeAbsenceRow(int vintPK, ref dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
        {
            return new clsDALEmployeeAbsence().SelectRow(vintPK, ref rdtEmployeeAbsence);
        }

        public bool GetRowsByFKEmployee(int vintFK, ref dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
        {
            return new clsDALEmployeeAbsence().SelectByFKEmployee(vintFK, ref rdtEmployeeAbsence);
        }

        public bool UpdateRow(dstEmployeeAbsence.tblEmployeeAbsenceRow vdrEmployeeAbsence, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return new clsEmployeeAbsenceValidate().ValidateEmployeeAbsence(vdrEmployeeAbsence, ref rlsBLLMessage)
                && new clsDALEmployeeAbsence().UpdateRow(vdrEmployeeAbsence);
        }

        /// <summary>
        /// Updates the row when its primary key is above zero, otherwise inserts it.
        /// </summary>
        public bool SaveRow(dstEmployeeAbsence.tblEmployeeAbsenceRow vdrEmployeeAbsence, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return vdrEmployeeAbsence.lngPKEmployeeAbsence > 0 ? UpdateRow(vdrEmployeeAbsence, ref rlsBLLMessage) : InsertRow(vdrEmployeeAbsence, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }

        /// <summary>
        /// The employee's absences of the type that fall within the dates.
        /// </summary>
        public bool GetEmployeeAbsenceByDateRangeandEmployeeAndAbsenceType(int vintFKEmployee, AbsenceType venmAbsenceType, DateTime vdtmStartDate, DateTime vdtmEndDate,
            ref dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
        {
            return new clsDALEmployeeAbsence().SelectEmployeeAbsenceByDateRangeAndEmployeeAndAbsenceType(vintFKEmployee, venmAbsenceType, vdtmStartDate, vdtmEndDate, ref rdtEmployeeAbsence);
        }

        /// <summary>
        /// True when the employee has an absence of the type within the dates.
        /// </summary>
        public bool IsEmployeeAbsenceInDateRangeByEmployeeAndAbsenceType(int vintFKEmployee, AbsenceType venmAbsenceType, DateTime vdtmStartDate, DateTime vdtmEndDate)
        {
            dstEmployeeAbsence.tblEmployeeAbsenceDataTable dtEmployeeAbsence = new dstEmployeeAbsence.tblEmployeeAbsenceDataTable();

            return GetEmployeeAbsenceByDateRangeandEmployeeAndAbsenceType(vintFKEmployee, venmAbsenceType, vdtmStartDate, vdtmEndDate, ref dtEmployeeAbsence) && dtEmployeeAbsence.Count > 0;
        }

        /// <summary>
        /// The employee's absences that hold an employer pension contribution to put back on the
        /// date given.
        /// </summary>
        public bool GetEmployeeAbsenceERPensionByEmployeeAndDate(int vintFKEmployee, DateTime vdtmDate, ref dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
        {
            return new clsDALEmployeeAbsence().SelectEmployeeAbsenceERPensionByEmployeeAndDate(vintFKEmployee, vdtmDate, ref rdtEmployeeAbsence);
        }

        /// <summary>
        /// Deletes every absence in the table.
        /// </summary>
        public bool DeleteEmployeeAbsenceRowsfromDataTable(dstEmployeeAbsence.tblEmployeeAbsenceDataTable vdtEmployeeAbsence)
        {
            bool blnReturn = true;
            clsDALEmployeeAbsence objDALEmployeeAbsence = new clsDALEmployeeAbsence();

            foreach (dstEmployeeAbsence.tblEmployeeAbsenceRow drEmployeeAbsence in vdtEmployeeAbsence)
            {
                blnReturn = objDALEmployeeAbsence.DeleteRow(drEmployeeAbsence.lngPKEmployeeAbsence) && blnReturn;
            }
            return blnReturn;
        }

        /// <summary>
        /// The employer contribution the absence keeps from before the leave, as the user is shown
        /// it: a percentage, or an amount in pounds.
        /// </summary>
        public static string GetPensionContributionTextFromEmployeeAbsence(dstEmployeeAbsence.tblEmployeeAbsenceRow vdrEmployeeAbsence)
        {
            return vdrEmployeeAbsence.blnERPensionPercentageBeforeStatutoryLeave
                ? vdrEmployeeAbsence.dblERPensionContributionBeforeStatutoryLeave.ToString("0.00") + "%"
                : "£" + vdrEmployeeAbsence.dblERPensionContributionBeforeStatutoryLeave.ToString("0.00");
        }


        /// <summary>
        /// Puts the leave end date known from this pay on the employee's current absence of the
        /// type, the one that began last, and saves it. False when the employee has none.
        /// </summary>
        public bool UpdateEmployeeCurrentAbsenceWithThisPeriodEndDate(int vintPKCompany, int vintPKEmployee, int vintLastPayWM, AbsenceType venmAbsenceType,
            DateTime vdtmAbsenceEndDate, ref List<clsBLLMessage> rlsBLLMessage)
        {
            dstEmployeeAbsence.tblEmployeeAbsenceDataTable dtEmployeeAbsence = new dstEmployeeAbsence.tblEmployeeAbsenceDataTable();
            dstEmployeeAbsence.tblEmployeeAbsenceRow drEmployeeAbsence = GetRowsByFKEmployee(vintPKEmployee, ref dtEmployeeAbsence)
                ? dtEmployeeAbsence.Where(o => o.lngenmAbsenceType == (int)venmAbsenceType + intER_PENSION_TYPE_OFFSET).OrderByDescending(o => o.dtmAbsenceStartDate).FirstOrDefault() : null;

            if (drEmployeeAbsence == null)
            {
                return false;
            }
            drEmployeeAbsence.dtmAbsenceEndDate = vdtmAbsenceEndDate;
            return UpdateRow(drEmployeeAbsence, ref rlsBLLMessage);
        }

        /// <summary>
        /// For an employee not yet paid in the tax year: true when a statutory leave recorded with
        /// the employer contribution from before it ended before pay period 1 begins, so that the
        /// contribution is to be put back in this first period. The leave's type and dates come back.
        /// </summary>
        public static bool IsPensionChangeRequiredForAbsenceEndingInFirstPeriod(int vintPKCompany, int vintPKEmployee, ref AbsenceType renmAbsenceType,
            ref DateTime rdtmAbsenceStartDate, ref DateTime rdtmAbsenceEndDate)
        {
            DateTime dtmPeriodStart = DateTime.MinValue;
            DateTime dtmPeriodEnd = DateTime.MinValue;

            if (!new clsEmployee().GetStartAndEndPeriodByPeriodAndEmployee(vintPKCompany, vintPKEmployee, 1, ref dtmPeriodStart, ref dtmPeriodEnd))
            {
                return false;
            }
            return GetAbsenceEndedBetween(vintPKEmployee, DateTime.MinValue, dtmPeriodStart.AddDays(-1), ref renmAbsenceType, ref rdtmAbsenceStartDate, ref rdtmAbsenceEndDate);
        }

        /// <summary>
        /// True when a statutory leave recorded with the employer contribution from before it ended
        /// within the employee's last paid period vintLastPayWM, so that the contribution is to be
        /// put back in the period after. The leave's type comes back.
        /// </summary>
        public static bool IsPensionChangeRequiredForAbsenceEnding(int vintPKCompany, int vintPKEmployee, int vintLastPayWM, ref AbsenceType renmAbsenceType)
        {
            DateTime dtmPeriodStart = DateTime.MinValue;
            DateTime dtmPeriodEnd = DateTime.MinValue;
            DateTime dtmAbsenceStart = DateTime.MinValue;
            DateTime dtmAbsenceEnd = DateTime.MinValue;

            return new clsEmployee().GetStartAndEndPeriodByPeriodAndEmployee(vintPKCompany, vintPKEmployee, vintLastPayWM, ref dtmPeriodStart, ref dtmPeriodEnd)
                && GetAbsenceEndedBetween(vintPKEmployee, dtmPeriodStart, dtmPeriodEnd, ref renmAbsenceType, ref dtmAbsenceStart, ref dtmAbsenceEnd);
        }

        private static bool GetAbsenceEndedBetween(int vintPKEmployee, DateTime vdtmFrom, DateTime vdtmTo, ref AbsenceType renmAbsenceType,
            ref DateTime rdtmAbsenceStartDate, ref DateTime rdtmAbsenceEndDate)
        {
            dstEmployeeAbsence.tblEmployeeAbsenceDataTable dtEmployeeAbsence = new dstEmployeeAbsence.tblEmployeeAbsenceDataTable();
            dstEmployeeAbsence.tblEmployeeAbsenceRow drEmployeeAbsence = new clsEmployeeAbsence().GetRowsByFKEmployee(vintPKEmployee, ref dtEmployeeAbsence)
                ? dtEmployeeAbsence.Where(o => o.lngenmAbsenceType >= (int)AbsenceType.MaternityPayForERPension && o.dtmAbsenceEndDate.Date >= vdtmFrom && o.dtmAbsenceEndDate.Date <= vdtmTo).OrderByDescending(o => o.dtmAbsenceEndDate).FirstOrDefault() : null;

            if (drEmployeeAbsence == null)
            {
                return false;
            }
            renmAbsenceType = (AbsenceType)(drEmployeeAbsence.lngenmAbsenceType - intER_PENSION_TYPE_OFFSET);
            rdtmAbsenceStartDate = drEmployeeAbsence.dtmAbsenceStartDate;
            rdtmAbsenceEndDate = drEmployeeAbsence.dtmAbsenceEndDate;
            return true;
        }
    }
}
