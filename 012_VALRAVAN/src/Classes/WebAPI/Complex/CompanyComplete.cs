/*
 * Holds one company's full data in a single object. The company and its settings are single
 * objects, while groups, divisions, departments, locations and the other child records are lists.
 * Employees nest as EmployeeComplete objects.
 */
using System.Collections.Generic;

namespace VALRAVAN.Classes.WebAPI.Complex
{
    public class CompanyComplete
    {
        public Standard.Company Company { get; set; }

        public Standard.CompanySetting CompanySetting { get; set; }

        public List<Standard.AEGroup> AEGroups { get; set; }

        public List<Standard.Division> Divisions { get; set; }

        public List<Standard.Department> Departments { get; set; }

        public List<Standard.Location> Locations { get; set; }

        public List<Standard.PayrollGroup> PayrollGroups { get; set; }

        public List<Standard.EOYTotal> EOYTotals { get; set; }

        public List<Standard.AdditionDeduction> AdditionDeductions { get; set; }

        public List<Standard.PaymentSource> PaymentSources { get; set; }

        public List<Standard.PensionFund> PensionFunds { get; set; }

        /// <summary>
        /// Each employee carries its own nested data, so this object can grow large for big
        /// companies.
        /// </summary>
        public List<EmployeeComplete> Employees { get; set; }
    }
}
