using System;
using GalneRen.Payroll;
using GalneRen.Payroll.Enums;

namespace BRASAVEL
{
    public partial class clsPay
    {
        /// <summary>
        /// The tax week (weekly frequencies) or tax month (the others) that a payslip date falls in
        /// for the tax year starting on vdtmTaxYearStart. False, leaving rintPeriod as it was, for
        /// a date before that start.
        /// </summary>
        public bool GetTaxWMForNextYearFromPayslipDate(DateTime vdtmPayslipDate, DateTime vdtmTaxYearStart, PayFrequency venmPayFrequency, ref int rintPeriod)
        {
            if (vdtmPayslipDate.Date < vdtmTaxYearStart.Date)
            {
                return false;
            }

            if (clsPayFrequency.CheckPayFrequencyWeeklyIncrements((int)venmPayFrequency))
            {
                rintPeriod = (vdtmPayslipDate.Date - vdtmTaxYearStart.Date).Days / 7 + 1;
            }
            else
            {
                rintPeriod = (vdtmPayslipDate.Year - vdtmTaxYearStart.Year) * 12 + vdtmPayslipDate.Month - vdtmTaxYearStart.Month + 1;
                if (vdtmPayslipDate.Day < vdtmTaxYearStart.Day)
                {
                    rintPeriod--;
                }
            }
            return true;
        }
    }
}
