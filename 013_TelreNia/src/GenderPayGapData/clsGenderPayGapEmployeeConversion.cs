using System.Collections.Generic;
using System.Linq;
using GalneRen.Payroll.Enums;
using IXVENOR.Lists.StoredProcedure;

namespace TelreNia.GenderPayGapData
{
    /// <summary>
    /// Turns the gender pay gap rows of the data layer (one per employee, pay record and ordinary pay
    /// addition) into one clsGenderPayGapDataOutput per employee, in the order the employees first appear.
    /// </summary>
    public class clsGenderPayGapEmployeeConversion
    {
        public static List<clsGenderPayGapDataOutput> GetGenderPayGapDataOutput(List<GenderPayGapEmployee> ls)
        {
            List<clsGenderPayGapDataOutput> lsResult = new List<clsGenderPayGapDataOutput>();

            foreach (IGrouping<int, GenderPayGapEmployee> lsEmployee in ls.GroupBy(o => o.lngPKEmployee))
            {
                // Basic pay, basic hours and statutory payments belong to the pay record, so each
                // pay record counts once however many addition rows it has. A salaried pay with no
                // basic hours counts the standard hours of the employee's pay history for its period.
                List<GenderPayGapEmployee> lsPay = lsEmployee.GroupBy(o => o.lngPKPay).Select(o => o.First()).ToList();
                decimal decHours = lsPay.Sum(o => (decimal)(o.dblBasicHrs == 0 && o.dblPayHistoryForPeriodSalaried ? o.dblPayHistoryForPeriodStdHours : o.dblBasicHrs))
                    + lsEmployee.Where(o => o.blnHours).Sum(o => (decimal)o.dblNumberOfHours);
                decimal decPay = lsPay.Sum(o => (decimal)o.dblBasicPay) + lsEmployee.Sum(o => (decimal)o.dblAmount);

                lsResult.Add(new clsGenderPayGapDataOutput
                {
                    Gender = lsEmployee.First().lngGender == (int)Gender.Female ? "F" : "M",
                    HoursWorked = decHours,
                    TotalPayInPeriod = decPay,
                    HourlyRate = decHours > 0 ? decPay / decHours : 0,
                    // The bonus is the employee's total for the year, repeated on each row.
                    TotalBonusInPeriod = (decimal)lsEmployee.First().dblBonus,
                    // Paid at a reduced rate for leave (maternity, sickness, paternity, adoption) in the period.
                    FullPayRelevantEmployee = lsPay.Sum(o => o.dblSMP + o.dblSSP + o.dblSPP + o.dblSAP) == 0
                });
            }

            return lsResult;
        }
    }
}
