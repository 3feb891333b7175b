/*
 * Holds one clsResult for the employee and a list of clsResult for its pension funds. This matches
 * the Employee and EmployeePensionFunds layout of EmployeeComplete, so each part carries its own
 * result.
 */
using System.Collections.Generic;
using VALRAVAN.Classes.WebAPI.Responses;
namespace VALRAVAN.Classes.WebAPI.Complex
{
    public class EmployeeCompleteResult
    {
        private clsResult _objEmployee;
        private List<clsResult> _vdthEmployeePensionFunds;

        public clsResult Employee { get => _objEmployee; set => _objEmployee = value; }
        public List<clsResult> EmployeePensionFunds { get => _vdthEmployeePensionFunds; set => _vdthEmployeePensionFunds = value; }

    }
}
