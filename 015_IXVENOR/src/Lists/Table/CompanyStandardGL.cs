/*
 * Holds a company's standard GL settings as one row of 46 Int32 values: its own identifier, a
 * company identifier, a previous-year identifier, 20 values with the BS_ prefix, 22 with PL_, and
 * lngFKPLSalarayExchange. Nothing here links, validates or looks up these numbers; each is a plain
 * stored integer. The constructor sets every one to 0, so a fresh instance reports 0 for any
 * setting not yet assigned.
 */
using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// The class stores values and nothing else; it has no clone or equality member, so copying one
    /// means copying all 46 properties, and two instances holding the same values still compare
    /// unequal by reference.
    /// </summary>
    public class CompanyStandardGL
    {
        /// <summary>
        /// Every field is Int32, so 0 is both the C# default and the constructor's value; a stored
        /// 0 cannot be told apart from a setting never assigned.
        /// </summary>
        private Int32 _lngPKCompanyStandardGL;
        private Int32 _lngFKCompany;
        /// <summary>
        /// The BS_ group starts here and runs through lngFKBS_LoanDeductions, then picks up again
        /// with the two ShPP entries placed after lngFKPLSalarayExchange.
        /// </summary>
        private Int32 _lngFKBS_TaxPaid;
        private Int32 _lngFKBS_NetEmployeeNI;
        private Int32 _lngFKBS_NetEmployerNI;
        private Int32 _lngFKBS_EmployeePension;
        private Int32 _lngFKBS_EmployerPension;
        private Int32 _lngFKBS_StudentLoan;
        private Int32 _lngFKBS_NetPay;
        private Int32 _lngFKBS_SSPRecovery;
        private Int32 _lngFKBS_SMPRecovery;
        private Int32 _lngFKBS_SMPCompensation;
        private Int32 _lngFKBS_SAPRecovery;
        private Int32 _lngFKBS_SAPCompensation;
        private Int32 _lngFKBS_SPPRecovery;
        private Int32 _lngFKBS_SPPCompensation;
        private Int32 _lngFKBS_ASPRecovery;
        private Int32 _lngFKBS_ASPCompensation;
        private Int32 _lngFKBS_AEODeductions;
        private Int32 _lngFKBS_LoanDeductions;
        /// <summary>
        /// The PL_ group runs from here to lngFKPL_ASPCompensation, with three more ShPP entries
        /// near the end. BS_ and PL_ are not mirror images: only BS_ has TaxPaid, NetEmployeeNI,
        /// EmployeePension, StudentLoan, NetPay, AEODeductions and LoanDeductions, and only PL_ has
        /// BasicPay, TotalGrossPay, AEOAdminCharges and the Paid entries.
        /// </summary>
        private Int32 _lngFKPL_BasicPay;
        private Int32 _lngFKPL_TotalGrossPay;
        private Int32 _lngFKPL_EmployerPension;
        private Int32 _lngFKPL_NetEmployerNI;
        private Int32 _lngFKPL_AEOAdminCharges;
        private Int32 _lngFKPL_SSPPaid;
        private Int32 _lngFKPL_SMPPaid;
        private Int32 _lngFKPL_SAPPaid;
        private Int32 _lngFKPL_SPPPaid;
        private Int32 _lngFKPL_ASPPaid;
        private Int32 _lngFKPL_SSPRecovery;
        private Int32 _lngFKPL_SMPRecovery;
        private Int32 _lngFKPL_SMPCompensation;
        private Int32 _lngFKPL_SAPRecovery;
        private Int32 _lngFKPL_SAPCompensation;
        private Int32 _lngFKPL_SPPRecovery;
        private Int32 _lngFKPL_SPPCompensation;
        private Int32 _lngFKPL_ASPRecovery;
        private Int32 _lngFKPL_ASPCompensation;
        /// <summary>
        /// Named without an underscore after PL, so a search on the lngFKPL_ prefix misses this
        /// field and its property.
        /// </summary>
        private Int32 _lngFKPLSalarayExchange;
        /// <summary>
        /// The five ShPP fields follow the same Recovery and Compensation pattern used for SMP,
        /// SAP, SPP and ASP, with a Paid entry only on the PL_ side.
        /// </summary>
        private Int32 _lngFKBS_ShPPRecovery;
        private Int32 _lngFKBS_ShPPCompensation;
        private Int32 _lngFKPL_ShPPRecovery;
        private Int32 _lngFKPL_ShPPCompensation;
        private Int32 _lngFKPL_ShPPPaid;
        /// <summary>
        /// Declared last, after the ShPP fields; it starts at 0 like the rest, and nothing in this
        /// class reads it.
        /// </summary>
        private Int32 _lngFKCompanyStandardGLPreviousYear;

        /// <summary>
        /// Each property reads and writes its same-named backing field with no check, so negative
        /// numbers or any other Int32 are stored as given.
        /// </summary>
        public Int32 lngPKCompanyStandardGL { get => _lngPKCompanyStandardGL; set => _lngPKCompanyStandardGL = value; }
        public Int32 lngFKCompany { get => _lngFKCompany; set => _lngFKCompany = value; }
        public Int32 lngFKBS_TaxPaid { get => _lngFKBS_TaxPaid; set => _lngFKBS_TaxPaid = value; }
        public Int32 lngFKBS_NetEmployeeNI { get => _lngFKBS_NetEmployeeNI; set => _lngFKBS_NetEmployeeNI = value; }
        public Int32 lngFKBS_NetEmployerNI { get => _lngFKBS_NetEmployerNI; set => _lngFKBS_NetEmployerNI = value; }
        public Int32 lngFKBS_EmployeePension { get => _lngFKBS_EmployeePension; set => _lngFKBS_EmployeePension = value; }
        public Int32 lngFKBS_EmployerPension { get => _lngFKBS_EmployerPension; set => _lngFKBS_EmployerPension = value; }
        public Int32 lngFKBS_StudentLoan { get => _lngFKBS_StudentLoan; set => _lngFKBS_StudentLoan = value; }
        public Int32 lngFKBS_NetPay { get => _lngFKBS_NetPay; set => _lngFKBS_NetPay = value; }
        public Int32 lngFKBS_SSPRecovery { get => _lngFKBS_SSPRecovery; set => _lngFKBS_SSPRecovery = value; }
        public Int32 lngFKBS_SMPRecovery { get => _lngFKBS_SMPRecovery; set => _lngFKBS_SMPRecovery = value; }
        public Int32 lngFKBS_SMPCompensation { get => _lngFKBS_SMPCompensation; set => _lngFKBS_SMPCompensation = value; }
        public Int32 lngFKBS_SAPRecovery { get => _lngFKBS_SAPRecovery; set => _lngFKBS_SAPRecovery = value; }
        public Int32 lngFKBS_SAPCompensation { get => _lngFKBS_SAPCompensation; set => _lngFKBS_SAPCompensation = value; }
        public Int32 lngFKBS_SPPRecovery { get => _lngFKBS_SPPRecovery; set => _lngFKBS_SPPRecovery = value; }
        public Int32 lngFKBS_SPPCompensation { get => _lngFKBS_SPPCompensation; set => _lngFKBS_SPPCompensation = value; }
        public Int32 lngFKBS_ASPRecovery { get => _lngFKBS_ASPRecovery; set => _lngFKBS_ASPRecovery = value; }
        public Int32 lngFKBS_ASPCompensation { get => _lngFKBS_ASPCompensation; set => _lngFKBS_ASPCompensation = value; }
        public Int32 lngFKBS_AEODeductions { get => _lngFKBS_AEODeductions; set => _lngFKBS_AEODeductions = value; }
        public Int32 lngFKBS_LoanDeductions { get => _lngFKBS_LoanDeductions; set => _lngFKBS_LoanDeductions = value; }
        public Int32 lngFKPL_BasicPay { get => _lngFKPL_BasicPay; set => _lngFKPL_BasicPay = value; }
        public Int32 lngFKPL_TotalGrossPay { get => _lngFKPL_TotalGrossPay; set => _lngFKPL_TotalGrossPay = value; }
        public Int32 lngFKPL_EmployerPension { get => _lngFKPL_EmployerPension; set => _lngFKPL_EmployerPension = value; }
        public Int32 lngFKPL_NetEmployerNI { get => _lngFKPL_NetEmployerNI; set => _lngFKPL_NetEmployerNI = value; }
        public Int32 lngFKPL_AEOAdminCharges { get => _lngFKPL_AEOAdminCharges; set => _lngFKPL_AEOAdminCharges = value; }
        public Int32 lngFKPL_SSPPaid { get => _lngFKPL_SSPPaid; set => _lngFKPL_SSPPaid = value; }
        public Int32 lngFKPL_SMPPaid { get => _lngFKPL_SMPPaid; set => _lngFKPL_SMPPaid = value; }
        public Int32 lngFKPL_SAPPaid { get => _lngFKPL_SAPPaid; set => _lngFKPL_SAPPaid = value; }
        public Int32 lngFKPL_SPPPaid { get => _lngFKPL_SPPPaid; set => _lngFKPL_SPPPaid = value; }
        public Int32 lngFKPL_ASPPaid { get => _lngFKPL_ASPPaid; set => _lngFKPL_ASPPaid = value; }
        public Int32 lngFKPL_SSPRecovery { get => _lngFKPL_SSPRecovery; set => _lngFKPL_SSPRecovery = value; }
        public Int32 lngFKPL_SMPRecovery { get => _lngFKPL_SMPRecovery; set => _lngFKPL_SMPRecovery = value; }
        public Int32 lngFKPL_SMPCompensation { get => _lngFKPL_SMPCompensation; set => _lngFKPL_SMPCompensation = value; }
        public Int32 lngFKPL_SAPRecovery { get => _lngFKPL_SAPRecovery; set => _lngFKPL_SAPRecovery = value; }
        public Int32 lngFKPL_SAPCompensation { get => _lngFKPL_SAPCompensation; set => _lngFKPL_SAPCompensation = value; }
        public Int32 lngFKPL_SPPRecovery { get => _lngFKPL_SPPRecovery; set => _lngFKPL_SPPRecovery = value; }
        public Int32 lngFKPL_SPPCompensation { get => _lngFKPL_SPPCompensation; set => _lngFKPL_SPPCompensation = value; }
        public Int32 lngFKPL_ASPRecovery { get => _lngFKPL_ASPRecovery; set => _lngFKPL_ASPRecovery = value; }
        public Int32 lngFKPL_ASPCompensation { get => _lngFKPL_ASPCompensation; set => _lngFKPL_ASPCompensation = value; }
        public Int32 lngFKPLSalarayExchange { get => _lngFKPLSalarayExchange; set => _lngFKPLSalarayExchange = value; }
        public Int32 lngFKBS_ShPPRecovery { get => _lngFKBS_ShPPRecovery; set => _lngFKBS_ShPPRecovery = value; }
        public Int32 lngFKBS_ShPPCompensation { get => _lngFKBS_ShPPCompensation; set => _lngFKBS_ShPPCompensation = value; }
        public Int32 lngFKPL_ShPPRecovery { get => _lngFKPL_ShPPRecovery; set => _lngFKPL_ShPPRecovery = value; }
        public Int32 lngFKPL_ShPPCompensation { get => _lngFKPL_ShPPCompensation; set => _lngFKPL_ShPPCompensation = value; }
        public Int32 lngFKPL_ShPPPaid { get => _lngFKPL_ShPPPaid; set => _lngFKPL_ShPPPaid = value; }
        public Int32 lngFKCompanyStandardGLPreviousYear { get => _lngFKCompanyStandardGLPreviousYear; set => _lngFKCompanyStandardGLPreviousYear = value; }

        /// <summary>
        /// An Int32 left out of this list would still start at 0 through C# field defaults, so
        /// removing a line here changes no value, but a new field with a non-zero start needs its
        /// own line.
        /// </summary>
        public CompanyStandardGL()
        {
            // Assignments go through the properties rather than the fields, so any check later
            // added to a setter also runs on construction.
            lngPKCompanyStandardGL = 0;
            lngFKCompany = 0;
            lngFKBS_TaxPaid = 0;
            lngFKBS_NetEmployeeNI = 0;
            lngFKBS_NetEmployerNI = 0;
            lngFKBS_EmployeePension = 0;
            lngFKBS_EmployerPension = 0;
            lngFKBS_StudentLoan = 0;
            lngFKBS_NetPay = 0;
            lngFKBS_SSPRecovery = 0;
            lngFKBS_SMPRecovery = 0;
            lngFKBS_SMPCompensation = 0;
            lngFKBS_SAPRecovery = 0;
            lngFKBS_SAPCompensation = 0;
            lngFKBS_SPPRecovery = 0;
            lngFKBS_SPPCompensation = 0;
            lngFKBS_ASPRecovery = 0;
            lngFKBS_ASPCompensation = 0;
            lngFKBS_AEODeductions = 0;
            lngFKBS_LoanDeductions = 0;
            lngFKPL_BasicPay = 0;
            lngFKPL_TotalGrossPay = 0;
            lngFKPL_EmployerPension = 0;
            lngFKPL_NetEmployerNI = 0;
            lngFKPL_AEOAdminCharges = 0;
            lngFKPL_SSPPaid = 0;
            lngFKPL_SMPPaid = 0;
            lngFKPL_SAPPaid = 0;
            lngFKPL_SPPPaid = 0;
            lngFKPL_ASPPaid = 0;
            lngFKPL_SSPRecovery = 0;
            lngFKPL_SMPRecovery = 0;
            lngFKPL_SMPCompensation = 0;
            lngFKPL_SAPRecovery = 0;
            lngFKPL_SAPCompensation = 0;
            lngFKPL_SPPRecovery = 0;
            lngFKPL_SPPCompensation = 0;
            lngFKPL_ASPRecovery = 0;
            lngFKPL_ASPCompensation = 0;
            lngFKPLSalarayExchange = 0;
            // The ShPP assignments follow lngFKPLSalarayExchange, matching the declaration order;
            // the 46 assignments cover each field exactly once.
            lngFKBS_ShPPRecovery = 0;
            lngFKBS_ShPPCompensation = 0;
            lngFKPL_ShPPRecovery = 0;
            lngFKPL_ShPPCompensation = 0;
            lngFKPL_ShPPPaid = 0;
            lngFKCompanyStandardGLPreviousYear = 0;
        }
    }
}
