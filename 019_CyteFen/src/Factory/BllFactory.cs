using VALRAVAN;
using VALRAVAN.Abstract.Tables.Extended;

namespace CyteFen.Factory
{
    /// <summary>
    ///     Bll Factory class
    /// </summary>
    public class BllFactory : IBllFactory
    {
        /// <summary>
        ///     Initializes a new instance of the <see cref="CyteFen.Factory.BllFactory" /> class.
        /// </summary>
        public BllFactory()
        {
        }

        /// <summary>
        ///     Creates the portal beneficiary.
        /// </summary>
        /// <returns></returns>
        public IPortalBeneficiary CreatePortalBeneficiary()
        {
            // Each call returns a new instance, so callers never share state between two Create
            // calls and may keep or drop the object freely.
            return new clsPortalBeneficiary();
        }

        /// <summary>
        ///     Creates the portal company.
        /// </summary>
        /// <returns></returns>
        public IPortalCompany CreatePortalCompany()
        {
            // Every factory method returns the concrete class behind its interface, which lets the
            // services be tested by substituting another IBllFactory.
            return new clsPortalCompany();
        }

        /// <summary>
        ///     Creates the portal aegroup.
        /// </summary>
        /// <returns></returns>
        public IPortalAEGroup CreatePortalAEGroup()
        {
           // A fresh AE group object per call; CompanyService asks for one each time it builds the
           // AE group payload.
           return new clsPortalAEGroup();
        }

        /// <summary>
        ///     Creates the portal addition deduction.
        /// </summary>
        /// <returns></returns>
        public IPortalAdditionDeduction CreatePortalAdditionDeduction()
        {
           return new clsPortalAdditionDeduction();
        }

        /// <summary>
        ///     Creates the portal department.
        /// </summary>
        /// <returns></returns>
        public IPortalDepartment CreatePortalDepartment()
        {
            return new clsPortalDepartment();
        }

        /// <summary>
        ///     Creates the portal division.
        /// </summary>
        /// <returns></returns>
        public IPortalDivision CreatePortalDivision()
        {
            return new clsPortalDivision();
        }

        /// <summary>
        ///     Creates the portal eoytotal.
        /// </summary>
        /// <returns></returns>
        public IPortalEOYTotal CreatePortalEOYTotal()
        {
            return new clsPortalEOYTotal();
        }

        /// <summary>
        ///     Creates the portal location.
        /// </summary>
        /// <returns></returns>
        public IPortalLocation CreatePortalLocation()
        {
            return new clsPortalLocation();
        }

        /// <summary>
        ///     Creates the portal payroll group.
        /// </summary>
        /// <returns></returns>
        public IPortalPayrollGroup CreatePortalPayrollGroup()
        {
            return new clsPortalPayrollGroup();
        }

        /// <summary>
        ///     Creates the portal pension fund.
        /// </summary>
        /// <returns></returns>
        public IPortalPensionFund CreatePortalPensionFund()
        {
            // Used by CompanyService for company-level pension funds, which are separate from the
            // per-employee pension funds made below.
            return new clsPortalPensionFund();
        }

        /// <summary>
        ///     Creates the portal employee.
        /// </summary>
        /// <returns></returns>
        public IPortalEmployee CreatePortalEmployee()
        {
            // CompanyService and EmployeeService each call this on their own, so the employee
            // lookup and the employee payload build use different instances.
            return new clsPortalEmployee();
        }

        /// <summary>
        ///     Creates the portal employee pension fund.
        /// </summary>
        /// <returns></returns>
        public IPortalEmployeePensionFund CreatePortalEmployeePensionFund()
        {
            // EmployeeService uses this one to add each employee's pending pension fund rows under
            // that employee's DTO.
            return new clsPortalEmployeePensionFund();
        }

        /// <summary>
        ///     Creates the portal pay.
        /// </summary>
        /// <returns></returns>
        public IPortalPay CreatePortalPay()
        {
            // The pay-related creators from here on are not called by the company or employee
            // services shown.
            return new clsPortalPay();
        }

        /// <summary>
        ///     Creates the portal pay addition deduction.
        /// </summary>
        /// <returns></returns>
        public IPortalPayAdditionDeduction CreatePortalPayAdditionDeduction()
        {
            return new clsPortalPayAdditionDeduction();
        }

        /// <summary>
        ///     Creates the portal pay aeo.
        /// </summary>
        /// <returns></returns>
        public IPortalPayAEO CreatePortalPayAEO()
        {
            return new clsPortalPayAEO();
        }

        /// <summary>
        ///     Creates the portal pay holiday.
        /// </summary>
        /// <returns></returns>
        public IPortalPayHoliday CreatePortalPayHoliday()
        {
            return new clsPortalPayHoliday();
        }

        /// <summary>
        ///     Creates the portal pay ni.
        /// </summary>
        /// <returns></returns>
        public IPortalPayNI CreatePortalPayNI()
        {
            return new clsPortalPayNI();
        }

        /// <summary>
        ///     Creates the portal pay pension fund.
        /// </summary>
        /// <returns></returns>
        public IPortalPayPensionFund CreatePortalPayPensionFund()
        {
            return new clsPortalPayPensionFund();
        }

        /// <summary>
        ///     Creates the portal payment source.
        /// </summary>
        /// <returns></returns>
        public IPortalPaymentSource CreatePortalPaymentSource()
        {
            return new clsPortalPaymentSource();
        }

        /// <summary>
        ///     Creates the portal pay sap.
        /// </summary>
        /// <returns></returns>
        public IPortalPaySAP CreatePortalPaySAP()
        {
            return new clsPortalPaySAP();
        }

        /// <summary>
        ///     Creates the portal pay shared pl.
        /// </summary>
        /// <returns></returns>
        public IPortalPaySharedPL CreatePortalPaySharedPL()
        {
            return new clsPortalPaySharedPL();
        }

        /// <summary>
        ///     Creates the portal pay sick.
        /// </summary>
        /// <returns></returns>
        public IPortalPaySick CreatePortalPaySick()
        {
            return new clsPortalPaySick();
        }

        /// <summary>
        ///     Creates the portal pay smp.
        /// </summary>
        /// <returns></returns>
        public IPortalPaySMP CreatePortalPaySMP()
        {
            return new clsPortalPaySMP();
        }

        /// <summary>
        ///     Creates the portal pay spp.
        /// </summary>
        /// <returns></returns>
        public IPortalPaySPP CreatePortalPaySPP()
        {
            return new clsPortalPaySPP();
        }

        /// <summary>
        ///     Creates the portal p45.
        /// </summary>
        /// <returns></returns>
        public IPortalP45 CreatePortalP45()
        {
            // P45 and P60 objects are created the same way as the rest, with no arguments and no
            // shared state.
            return new clsPortalP45();
        }

        /// <summary>
        ///     Creates the portal p60.
        /// </summary>
        /// <returns></returns>
        public IPortalP60 CreatePortalP60()
        {
            return new clsPortalP60();
        }
    }
}
