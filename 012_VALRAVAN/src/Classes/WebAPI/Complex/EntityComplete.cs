/*
 * Holds collections of the Standard entity types side by side: companies, company settings, AE
 * groups, divisions, departments, locations, payroll groups, EOY totals, additions and deductions,
 * payment sources, pension funds, employees and employee pension funds. Every member is a plain
 * list property over a private field. Nothing is created in a constructor, so each list is null
 * until assigned. The class does not link entries across lists by key or position, so any relation
 * between, say, an employee and its pension funds has to be worked out by the code that reads
 * these lists.
 */
namespace VALRAVAN.Classes.WebAPI.Complex
{
    using VALRAVAN.Classes.WebAPI.Standard;
    using System.Collections.Generic;

    public class EntityComplete
    {
        /// <summary>
        /// Held as a list named Companys, so one instance can carry several companies.
        /// CompanyCompleteResult, by contrast, holds exactly one company.
        /// </summary>
        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Company> mCompanys;

        /// <summary>
        /// Also a list, so there is no fixed pairing between a setting and a company by index here.
        /// </summary>
        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.CompanySetting> mCompanySettings;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.AEGroup> mAEGroups;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Division> mDivisions;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Department> mDepartments;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Location> mLocations;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.PayrollGroup> mPayrollGroups;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.EOYTotal> mEOYTotals;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.AdditionDeduction> mAdditionDeductions;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.PaymentSource> mPaymentSources;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.PensionFund> mPensionFunds;

        /// <summary>
        /// Employees and EmployeePensionFunds are separate flat lists, and this class does no
        /// pairing between them.
        /// </summary>
        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Employee> mEmployees;

        /// <summary>
        /// This list has no counterpart in CompanyCompleteResult, which has only company-level
        /// PensionFunds.
        /// </summary>
        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund> mEmployeePensionFunds;

        /// <summary>
        /// The getter hands out the stored List instance, so changes made through the returned list
        /// change this object. The setter stores the given reference without copying it.
        /// </summary>
        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Company> Companys
        {
            get
            {
                return this.mCompanys;
            }
            set
            {
                this.mCompanys = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.CompanySetting> CompanySettings
        {
            get
            {
                return this.mCompanySettings;
            }
            set
            {
                this.mCompanySettings = value;
            }
        }

        /// <summary>
        /// Each property is independent: setting one list never touches another, so the lists can
        /// differ in length and order.
        /// </summary>
        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.AEGroup> AEGroups
        {
            get
            {
                return this.mAEGroups;
            }
            set
            {
                this.mAEGroups = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Division> Divisions
        {
            get
            {
                return this.mDivisions;
            }
            set
            {
                this.mDivisions = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Department> Departments
        {
            get
            {
                return this.mDepartments;
            }
            set
            {
                this.mDepartments = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Location> Locations
        {
            get
            {
                return this.mLocations;
            }
            set
            {
                this.mLocations = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.PayrollGroup> PayrollGroups
        {
            get
            {
                return this.mPayrollGroups;
            }
            set
            {
                this.mPayrollGroups = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.EOYTotal> EOYTotals
        {
            get
            {
                return this.mEOYTotals;
            }
            set
            {
                this.mEOYTotals = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.AdditionDeduction> AdditionDeductions
        {
            get
            {
                return this.mAdditionDeductions;
            }
            set
            {
                this.mAdditionDeductions = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.PaymentSource> PaymentSources
        {
            get
            {
                return this.mPaymentSources;
            }
            set
            {
                this.mPaymentSources = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.PensionFund> PensionFunds
        {
            get
            {
                return this.mPensionFunds;
            }
            set
            {
                this.mPensionFunds = value;
            }
        }

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Employee> Employees
        {
            get
            {
                return this.mEmployees;
            }
            set
            {
                this.mEmployees = value;
            }
        }

        /// <summary>
        /// Assigning null is accepted and leaves this collection empty of any list at all. Readers
        /// must check for null before iterating.
        /// </summary>
        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund> EmployeePensionFunds
        {
            get
            {
                return this.mEmployeePensionFunds;
            }
            set
            {
                this.mEmployeePensionFunds = value;
            }
        }
    }
}
