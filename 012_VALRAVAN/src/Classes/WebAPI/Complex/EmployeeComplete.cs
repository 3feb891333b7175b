/*
 * Pairs one Employee with its list of EmployeePensionFund records so that both travel as a single
 * object. The properties only read and write their backing fields.
 */
using VALRAVAN.Classes.WebAPI.Standard;
using System.Collections.Generic;

namespace VALRAVAN.Classes.WebAPI.Complex
{
    public class EmployeeComplete
    {
        private Employee _objEmployee;
        private List<EmployeePensionFund> _vdthEmployeePensionFund;

        public Employee Employee { get => _objEmployee; set => _objEmployee = value; }
        public List<EmployeePensionFund> EmployeePensionFunds { get => _vdthEmployeePensionFund; set => _vdthEmployeePensionFund = value; }

    }
}
