/*
 * Bundles the data for one company: a single clsResult for the company, one for its setting, a
 * list of clsResult for each kind of related record (AE groups, divisions, departments, locations,
 * payroll groups, EOY totals, additions and deductions, payment sources and pension funds), and a
 * list of EmployeeCompleteResult with one nested composite per employee. The class has no logic.
 * Each property reads or writes its backing field directly, so every member stays null until
 * something assigns it, and nothing checks that the lists are consistent with each other or with
 * Company.
 */
namespace VALRAVAN.Classes.WebAPI.Complex
{
    using VALRAVAN.Classes.WebAPI.Responses;
    using System.Collections.Generic;
    
    public class CompanyCompleteResult
    {
        /// <summary>
        /// Holds the result for the company itself; no constructor sets it, so it is null until
        /// Company is assigned.
        /// </summary>
        private VALRAVAN.Classes.WebAPI.Responses.clsResult mCompany;

        private VALRAVAN.Classes.WebAPI.Responses.clsResult mCompanySetting;

        /// <summary>
        /// Every list field from here on starts null, so code that adds to or loops over one must
        /// assign it first or check for null.
        /// </summary>
        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mAEGroups;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mDivisions;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mDepartments;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mLocations;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mPayrollGroups;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mEOYTotals;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mAdditionDeductions;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mPaymentSources;

        private System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> mPensionFunds;

        /// <summary>
        /// Unlike the other lists, this one holds EmployeeCompleteResult rather than clsResult, so
        /// each employee entry is itself a composite object.
        /// </summary>
        private System.Collections.Generic.List<EmployeeCompleteResult> mEmployees;

        /// <summary>
        /// The getter and setter pass the reference straight through, with no validation or null
        /// check.
        /// </summary>
        public VALRAVAN.Classes.WebAPI.Responses.clsResult Company
        {
            get
            {
                return this.mCompany;
            }
            set
            {
                this.mCompany = value;
            }
        }

        public VALRAVAN.Classes.WebAPI.Responses.clsResult CompanySetting
        {
            get
            {
                return this.mCompanySetting;
            }
            set
            {
                this.mCompanySetting = value;
            }
        }

        /// <summary>
        /// The getter returns the stored List itself, so Add or Remove on the returned list changes
        /// this object's contents. The setter keeps the caller's list by reference and does not
        /// copy it, so later changes the caller makes are seen here too.
        /// </summary>
        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> AEGroups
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

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> Divisions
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

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> Departments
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

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> Locations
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

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> PayrollGroups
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

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> EOYTotals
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

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> AdditionDeductions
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

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> PaymentSources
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

        public System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Responses.clsResult> PensionFunds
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

        /// <summary>
        /// Assigning null is accepted and simply clears the employee collection. Readers of
        /// Employees must allow for that.
        /// </summary>
        public System.Collections.Generic.List<EmployeeCompleteResult> Employees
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
    }
}
