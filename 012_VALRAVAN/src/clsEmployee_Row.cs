using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
    public partial class clsEmployee
    {
        /// <summary>
        /// Fills the caller's table with the row whose primary key is vintPK.
        /// </summary>
        public bool GetEmployeeRow(int vintPK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectRow(vintPK, ref rdtEmployee);
        }

        /// <summary>
        /// Fills the caller's table with the employees whose portal key is vlngWPK.
        /// </summary>
        public bool GetRowsByWPKEmployee(int vlngWPK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectByWPKEmployee(vlngWPK, ref rdtEmployee);
        }

        /// <summary>
        /// Fills the caller's table with the company's employees that have not left.
        /// </summary>
        public bool GetRowsByFKCompanyFilterActiveEmployees(int vintFK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectByFKCompanyFilterActiveEmployees(vintFK, ref rdtEmployee);
        }

        /// <summary>
        /// Validates, then inserts the row and returns its new key through rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstEmployee.tblEmployeeRow vdrEmployee, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return new clsEmployeeValidate().ValidateEmployee(vdrEmployee, ref rlsBLLMessage) && new clsDALEmployee().InsertRow(vdrEmployee, ref rintPKRowJustInserted);
        }

        /// <summary>
        /// Validates, then updates the row.
        /// </summary>
        public bool UpdateRow(dstEmployee.tblEmployeeRow vdrEmployee, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return new clsEmployeeValidate().ValidateEmployee(vdrEmployee, ref rlsBLLMessage) && new clsDALEmployee().UpdateRow(vdrEmployee);
        }

        /// <summary>
        /// Updates the row when its primary key is above zero, otherwise inserts it.
        /// </summary>
        public bool SaveRow(dstEmployee.tblEmployeeRow vdrEmployee, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return vdrEmployee.lngPKEmployee > 0 ? UpdateRow(vdrEmployee, ref rlsBLLMessage) : InsertRow(vdrEmployee, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }

        public bool GetRowsByFKCompany(int vintFK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectByFKCompany(vintFK, ref rdtEmployee);
        }

        public bool GetRowsByFKDivision(int vintFK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectByFKDivision(vintFK, ref rdtEmployee);
        }

        public bool GetRowsByFKDepartment(int vintFK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectByFKDepartment(vintFK, ref rdtEmployee);
        }

        public bool GetRowsByFKLocation(int vintFK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectByFKLocation(vintFK, ref rdtEmployee);
        }

        public bool GetRowsByFKPayrollGroup(int vintFK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectByFKPayrollGroup(vintFK, ref rdtEmployee);
        }

        /// <summary>
        /// The employees whose documents would be e-mailed without a password.
        /// </summary>
        public bool GetEmployeesWithNoPassword(ref dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable rdtEmployees)
        {
            return new clsDALEmployee().SelectEmployeesWithoutPassword(ref rdtEmployees);
        }

        /// <summary>
        /// True when the employee has a leaving date.
        /// </summary>
        public bool IsEmployeeLeaver(dstEmployee.tblEmployeeRow vdrEmployee)
        {
            return !vdrEmployee.IsdtmLeaveDateNull() && vdrEmployee.dtmLeaveDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING;
        }

        /// <summary>
        /// The forenames and surname, and the staff number, of employee vintPKEmployee; false,
        /// leaving both as they were, when there is no such employee.
        /// </summary>
        public static bool GetEmployeeNameandStaffNumber(int vintPKEmployee, ref string rstrEmployeeName, ref string rstrStaffNo)
        {
            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();

            if (!new clsEmployee().GetEmployeeRow(vintPKEmployee, ref dtEmployee) || dtEmployee.Count == 0)
            {
                return false;
            }
            rstrEmployeeName = dtEmployee[0].strForenames + " " + dtEmployee[0].strSurname;
            rstrStaffNo = dtEmployee[0].strStaffNo;
            return true;
        }

        /// <summary>
        /// The dates of the company's pay period vintPeriod in the employee's pay frequency.
        /// </summary>
        public bool GetStartAndEndPeriodByPeriodAndEmployee(int vintPKCompany, int vintPKEmployee, int vintPeriod, ref DateTime rdtmPeriodStart, ref DateTime rdtmPeriodEnd)
        {
            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();
            string strPayFrequency = "";

            return GetEmployeeRow(vintPKEmployee, ref dtEmployee) && dtEmployee.Count > 0
                && new clsLUPayFrequency().GetDescriptionFromPK(ref strPayFrequency, dtEmployee[0].lngFKLUPayFrequency)
                && new clsPay().GetStartAndEndOfPayPeriod(vintPKCompany, vintPeriod, strPayFrequency, ref rdtmPeriodStart, ref rdtmPeriodEnd);
        }

        /// <summary>
        /// Records on the employee, at the three-yearly re-enrolment, which case the employee was
        /// in (ThreeYearReenromentStatus): in the defined benefit transitional period, in a
        /// qualifying scheme since before staging, an active member of the auto-enrolment pension,
        /// else an eligible jobholder; then saves the employee.
        /// </summary>
        public bool Set3YearReenromentStatusForEmployee(dstEmployee.tblEmployeeRow vdrEmployee, bool vblnDBTransitionalPeriod)
        {
            List<clsBLLMessage> lsBLLMessage = new List<clsBLLMessage>();
            GalneRen.AutoEnrolment.Enums.ThreeYearReenromentStatus enmStatus = GalneRen.AutoEnrolment.Enums.ThreeYearReenromentStatus.EligibleJobholder;

            if (vblnDBTransitionalPeriod)
                enmStatus = GalneRen.AutoEnrolment.Enums.ThreeYearReenromentStatus.DBTransitionalPeriod;
            else if (vdrEmployee.blnEmpInQualifyingSchemePriorToStaging)
                enmStatus = GalneRen.AutoEnrolment.Enums.ThreeYearReenromentStatus.EmpInQualifyingSchemePriorToStaging;
            else if (vdrEmployee.blnActiveAEPension)
                enmStatus = GalneRen.AutoEnrolment.Enums.ThreeYearReenromentStatus.ActiveMemberQualifyingScheme;

            vdrEmployee.lngenm3YearReenromentStatus = (int)enmStatus;
            return UpdateRow(vdrEmployee, ref lsBLLMessage);
        }

        /// <summary>
        /// The AE category that an auto-enrolment history activity puts the employee in, by the
        /// activity numbers of the history (1 category 1, 2 category 2, 3 category 5); any other
        /// activity leaves the category given.
        /// </summary>
        public static int GetAECategoryFromAEHistoryEnum(GalneRen.AutoEnrolment.Enums.Activities venmActivity, int vintAECategory)
        {
            switch ((int)venmActivity)
            {
                case 1:
                    return (int)GalneRen.Pensions.Enums.AECategory.EntitledWorker;
                case 2:
                    return (int)GalneRen.Pensions.Enums.AECategory.NonEligibleJobholder;
                case 3:
                    return (int)GalneRen.Pensions.Enums.AECategory.Worker;
                default:
                    return vintAECategory;
            }
        }
    }
}
