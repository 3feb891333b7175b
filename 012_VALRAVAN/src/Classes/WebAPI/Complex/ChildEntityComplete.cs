/*
 * Two property-only containers for a web API payload. ChildEntityComplete holds eleven lists, one
 * per kind of child entity, such as settings, departments, locations and pension funds.
 * ChildEntityCompleteResult has the same eleven property names, but each holds a list of clsResult
 * instead of entities. Neither class has logic, so every list starts as null until something
 * assigns it.
 */
using System.Collections.Generic;
using VALRAVAN.Classes.WebAPI.Standard;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN.Classes.WebAPI.Complex
{   
    /// <summary>
    /// Any list may be null or empty. Consumers must check each property on its own.
    /// </summary>
    public class ChildEntityComplete
    {
        public List<CompanySetting> CompanySettings { get; set; }

        public List<AdditionDeduction> AdditionDeductions { get; set; }

        public List<AEGroup> AEGroups { get; set; }

        public List<Department> Departments { get; set; }

        public List<Division> Divisions { get; set; }

        public List<EmployeePensionFund> EmployeePensionFunds { get; set; }

        public List<EOYTotal> EOYTotals { get; set; }

        public List<Location> Locations { get; set; }

        public List<PayrollGroup> PayrollGroups { get; set; }

        public List<PaymentSource> PaymentSources { get; set; }

        public List<PensionFund> PensionFunds { get; set; }
        
    }

    /// <summary>
    /// The property names match ChildEntityComplete one for one, so a result list can be found
    /// under the same name as the entity list.
    /// </summary>
    public class ChildEntityCompleteResult
    {
        public List<clsResult> CompanySettings { get; set; }

        public List<clsResult> AdditionDeductions { get; set; }

        public List<clsResult> AEGroups { get; set; }

        public List<clsResult> Departments { get; set; }

        public List<clsResult> Divisions { get; set; }

        public List<clsResult> EmployeePensionFunds { get; set; }

        public List<clsResult> EOYTotals { get; set; }

        public List<clsResult> Locations { get; set; }

        public List<clsResult> PayrollGroups { get; set; }

        public List<clsResult> PaymentSources { get; set; }

        public List<clsResult> PensionFunds { get; set; }

    }
}
