using System;
using System.Linq;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen.AutoEnrolment.Enums;

namespace VALRAVAN
{
    /// <summary>
    /// The auto-enrolment history of employees.
    /// </summary>
    public class clsAutoEnrolHistory
    {
        public bool GetRowsByFKEmployee(int vintFK, ref dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable rdtAutoEnrolHistory)
        {
            return new clsDALAutoEnrolHistory().SelectByFKEmployee(vintFK, ref rdtAutoEnrolHistory);
        }

        /// <summary>
        /// The employee's latest history row (by its date) of the activity; false when there is none.
        /// </summary>
        public bool GetMostRecentAutoEnrolHistoryRowByFKEmployeeAndType(int vintFKEmployee, ref dstAutoEnrolHistory.tblAutoEnrolHistoryRow rdrAutoEnrolHistory, Activities venmActivity)
        {
            dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable dtAutoEnrolHistory = new dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable();
            dstAutoEnrolHistory.tblAutoEnrolHistoryRow drAutoEnrolHistory = GetRowsByFKEmployee(vintFKEmployee, ref dtAutoEnrolHistory)
                ? dtAutoEnrolHistory.Where(o => o.lngAutoEnrolType == (int)venmActivity).OrderByDescending(o => o.dtmTypeDate).FirstOrDefault() : null;

            if (drAutoEnrolHistory == null)
            {
                return false;
            }
            rdrAutoEnrolHistory = drAutoEnrolHistory;
            return true;
        }

        /// <summary>
        /// The date of the employee's latest history row of type 2, the row that starts the
        /// auto-enrolment pension again after it was ended (type 6); the default date when there is none.
        /// </summary>
        public DateTime GetDateAEPensionRestartedByFKEmployee(int vintFKEmployee)
        {
            const int intAutoEnrolTypePensionRestarted = 2;
            dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable dtAutoEnrolHistory = new dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable();

            if (!GetRowsByFKEmployee(vintFKEmployee, ref dtAutoEnrolHistory))
            {
                return GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            }
            return dtAutoEnrolHistory.Where(o => o.lngAutoEnrolType == intAutoEnrolTypePensionRestarted)
                .Select(o => o.dtmTypeDate).DefaultIfEmpty(GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING).Max();
        }
    }
}
