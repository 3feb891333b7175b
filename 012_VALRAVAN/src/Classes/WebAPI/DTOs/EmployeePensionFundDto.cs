/*
 * Copies one vwPortalEmployeePensionFundRow into a plain object of scalar properties. The row's
 * integer keys, string ids, contribution amounts, percentage flags and its status column all carry
 * across. The same class can also gather a list of such objects through AddEmployeePensionFund, so
 * one instance can hold a whole set of rows.
 */
using System.Collections.Generic;
using static IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund;

namespace VALRAVAN.Classes.WebAPI.DTOs
{
    public class EmployeePensionFundDto
    {
        /// <summary>
        /// Leaves every property at its type default and the EmployeePensionFund list null.
        /// </summary>
        public EmployeePensionFundDto()
        {

        }

        /// <summary>
        /// Copies each column one for one. The strID column lands in strId, where the name's casing
        /// differs.
        /// </summary>
        public EmployeePensionFundDto(vwPortalEmployeePensionFundRow drEmployeePensionFundRow)
        {
            lngWPKEmployeePensionFund = drEmployeePensionFundRow.lngWPKEmployeePensionFund;
            lngWFKEmployee = drEmployeePensionFundRow.lngWFKEmployee;
            lngWFKPensionFund = drEmployeePensionFundRow.lngWFKPensionFund;
            strEmployeeSchemeRef = drEmployeePensionFundRow.strEmployeeSchemeRef;
            decMPEE = drEmployeePensionFundRow.decMPEE;
            decMPER = drEmployeePensionFundRow.decMPER;
            blnEmployeePercentage = drEmployeePensionFundRow.blnEmployeePercentage;
            blnEmployerPercentage = drEmployeePensionFundRow.blnEmployerPercentage;
            decEePercent = drEmployeePensionFundRow.decEePercent;
            decErPercent = drEmployeePensionFundRow.decErPercent;
            blnAEPension = drEmployeePensionFundRow.blnAEPension;
            dtmPensionEndDate = drEmployeePensionFundRow.dtmPensionEndDate;
            blnEeAVCPercentage = drEmployeePensionFundRow.blnEeAVCPercentage;
            decEmpAVCValue = drEmployeePensionFundRow.decEmpAVCValue;
            decEEPerAVCValue = drEmployeePensionFundRow.decEEPerAVCValue;
            blnSalaryExchange = drEmployeePensionFundRow.blnSalaryExchange;
            decErNICReinvestment = drEmployeePensionFundRow.decErNICReinvestment;
            lngWFKAEGroup = drEmployeePensionFundRow.lngWFKAEGroup;
            lngWFKPaymentSource = drEmployeePensionFundRow.lngWFKPaymentSource;
            strId = drEmployeePensionFundRow.strID;
            strEmployeeId = drEmployeePensionFundRow.strEmployeeId;
            strPensionFundId = drEmployeePensionFundRow.strPensionFundId;
            strAEGroupId = drEmployeePensionFundRow.strAEGroupId;
            strPaymentSourceId = drEmployeePensionFundRow.strPaymentSourceId;
            // A plain numeric cast into the enum with no range check. A status number with no
            // matching enum member is kept as that raw number.
            lngenmDatabaseOperation = (GalneRen.Portal.Enums.DatabaseOperation)drEmployeePensionFundRow.lngenmPortalRowStatus;
        }

        public int lngWPKEmployeePensionFund { get; set; }

        public int lngWFKEmployee { get; set; }

        public int lngWFKPensionFund { get; set; }

        public string strEmployeeSchemeRef { get; set; }

        public decimal decMPEE { get; set; }

        public decimal decMPER { get; set; }

        public bool blnEmployeePercentage { get; set; }

        public bool blnEmployerPercentage { get; set; }

        public decimal decEePercent { get; set; }

        public decimal decErPercent { get; set; }

        public bool blnAEPension { get; set; }

        /// <summary>
        /// A non-nullable DateTime, so this property cannot hold an absent end date.
        /// </summary>
        public System.DateTime dtmPensionEndDate { get; set; }

        public bool blnEeAVCPercentage { get; set; }

        public decimal decEmpAVCValue { get; set; }

        public decimal decEEPerAVCValue { get; set; }

        public bool blnSalaryExchange { get; set; }

        public decimal decErNICReinvestment { get; set; }

        public int lngWFKAEGroup { get; set; }

        public int lngWFKPaymentSource { get; set; }

        public string strId { get; set; }

        public string strEmployeeId { get; set; }

        public string strPensionFundId { get; set; }

        public string strAEGroupId { get; set; }

        public string strPaymentSourceId { get; set; }

        public GalneRen.Portal.Enums.DatabaseOperation lngenmDatabaseOperation { get; set; }

        /// <summary>
        /// Stays null until AddEmployeePensionFund is first called. Callers reading it must allow
        /// for null when no rows were added.
        /// </summary>
        public List<EmployeePensionFundDto> EmployeePensionFund { get; set; }

        /// <summary>
        /// Builds a new DTO from the row and appends it, creating the list on first use. The new
        /// item's own EmployeePensionFund list stays null. Adding the same row twice adds two
        /// separate copies.
        /// </summary>
        public void AddEmployeePensionFund(vwPortalEmployeePensionFundRow drPortalEmployeePensionFundRow)
        {
            var item = new EmployeePensionFundDto(drPortalEmployeePensionFundRow);
            if (EmployeePensionFund == null)
                EmployeePensionFund = new List<EmployeePensionFundDto>();
            EmployeePensionFund.Add(item);
        }
    }
}
