/*
 * Gathers portal employee and pay rows from the data-access classes and shapes them into the
 * complete objects of the web API, and starts the addition and deduction upload. Employee lookups
 * fill a typed employee table. GetEmployeeCompleteList then turns each row into an
 * EmployeeComplete with its pension funds and a UK residency default. Pay lookups pass each pay
 * row to AddPayRecordToPaymentList, which attaches ten kinds of child rows and builds an encoded
 * XML band string for each NI row. CreateAdditionDeductions reads pending additions and
 * deductions, submits them, and hands the results to the data-access class whichever way the
 * submission goes.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using VALRAVAN.Classes.WebAPI.Complex;
using GalneRen.Portal.Enums;
using VALRAVAN.Classes.WebAPI.Responses;
using System.Xml.Serialization;
using System.Xml;
using System.Web;
using static IXVENOR.Datasets.Extended.dstxPortalEmployee;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.Standard;
using static IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund;
using static IXVENOR.Datasets.Extended.dstxPortalPay;
using static IXVENOR.Datasets.Extended.dstxPortalPayPensionFund;
using static IXVENOR.Datasets.Extended.dstxPortalPayNI;
using static IXVENOR.Datasets.Extended.dstxPortalPaySAP;
using System.Linq;
using static IXVENOR.Datasets.Extended.dstxPortalPaySharedPL;
using static IXVENOR.Datasets.Extended.dstxPortalPaySick;
using static IXVENOR.Datasets.Extended.dstxPortalPaySMP;
using static IXVENOR.Datasets.Extended.dstxPortalPaySPP;
using static IXVENOR.Datasets.Extended.dstxPortalPayHoliday;
using static IXVENOR.Datasets.Extended.dstxPortalPayAdditionDeduction;
using static IXVENOR.Datasets.Extended.dstxPortalPayAEO;

namespace CyteFen.Complex
{
    public partial class Sync
    {
        /// <summary>
        /// Fills rlsEmployeeComplex with one EmployeeComplete for each employee row of the company
        /// that has the given portal status, and loads pension funds filtered by the same status.
        /// Returns false only when the employee lookup returns false, and then the caller's list is
        /// left as it was. On success the list is replaced, not appended to.
        /// </summary>
        private bool GetComplexEmployeePendingUploadByCompany(int vlngFKCompany, PortalRowStatus enmPortalRowStatus, ref List<EmployeeComplete> rlsEmployeeComplex)
        {
            bool functionReturnValue = true;
            clsPortalEmployee clsObj = new clsPortalEmployee();
            // Filled by the lookup through ref; the lookup's bool decides both the return value
            // and whether any conversion runs.
            vwPortalEmployeeDataTable dtEmployee = new vwPortalEmployeeDataTable();
            if (clsObj.GetPortalEmployeeRowsPendingUploadByCompany(enmPortalRowStatus, vlngFKCompany, ref dtEmployee))
                rlsEmployeeComplex = GetEmployeeCompleteList(enmPortalRowStatus, dtEmployee);
            else
                functionReturnValue = false;
            return functionReturnValue;
        }

        /// <summary>
        /// Same shape as the pending-upload variant but with no status filter. Every employee row
        /// of the company is loaded, and the status-free overload of GetEmployeeCompleteList takes
        /// every pension fund row of each employee.
        /// </summary>
        private bool GetComplexEmployeeByCompany(int vlngFKCompany, ref List<EmployeeComplete> rlsEmployeeComplex)
        {
            bool functionReturnValue = true;
            clsPortalEmployee clsObj = new clsPortalEmployee();
            vwPortalEmployeeDataTable dtEmployee = new vwPortalEmployeeDataTable();
            if (clsObj.GetPortalEmployeeRowsByCompany(vlngFKCompany, ref dtEmployee))
                rlsEmployeeComplex = GetEmployeeCompleteList(dtEmployee);
            else
                functionReturnValue = false;
            return functionReturnValue;
        }

        /// <summary>
        /// Single-employee form of the pending-upload lookup, keyed by vlngPKEmployee. The
        /// replacing list holds as many entries as the lookup returns rows for that key.
        /// </summary>
        private bool GetComplexEmployeePendingUploadByEmployee(int vlngPKEmployee, PortalRowStatus enmPortalRowStatus, ref List<EmployeeComplete> rlsEmployeeComplex)
        {
            bool functionReturnValue = true;
            clsPortalEmployee clsObj = new clsPortalEmployee();
            vwPortalEmployeeDataTable dtEmployee = new vwPortalEmployeeDataTable();
            if (clsObj.GetPortalEmployeeRowsPendingUploadByEmployee(enmPortalRowStatus, vlngPKEmployee, ref dtEmployee))
                rlsEmployeeComplex = GetEmployeeCompleteList(enmPortalRowStatus, dtEmployee);
            else
                functionReturnValue = false;
            return functionReturnValue;
        }

        /// <summary>
        /// Converts each employee row into an EmployeeComplete. The row becomes a standard
        /// Employee, that employee's pension fund rows with the given status become
        /// EmployeePensionFunds, and the residency default is applied before the Employee is
        /// attached. An empty table yields an empty list, and output order follows dtEmployee.Rows.
        /// </summary>
        private List<EmployeeComplete> GetEmployeeCompleteList(PortalRowStatus enmPortalRowStatus, vwPortalEmployeeDataTable dtEmployee)
        {
            List<EmployeeComplete> rlsEmployeeComplex = new List<EmployeeComplete>();
            // One pension fund table is shared by every iteration. It is cleared after its rows
            // are converted so one employee's rows are not carried into the next conversion.
            vwPortalEmployeePensionFundDataTable dtEmployeePensionFund = new vwPortalEmployeePensionFundDataTable();
            // This instance supplies GetType() for the first row only. Each row then replaces the
            // variable with the object returned by the conversion, and later rows take their
            // target type from that result.
            VALRAVAN.Classes.WebAPI.Standard.Employee objEmployeeStandard = new VALRAVAN.Classes.WebAPI.Standard.Employee();
            VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund objEmpPension = new VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund();
            clsPortalEmployeePensionFund clsPEPF = new clsPortalEmployeePensionFund();
            EmployeeComplete objEmployeeComplex;
            List<VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund> lsEmployeePensionFund;
            foreach (IXVENOR.Datasets.Extended.dstxPortalEmployee.vwPortalEmployeeRow drEmployee in dtEmployee.Rows)
            {
                objEmployeeComplex = new EmployeeComplete();
                objEmployeeStandard = (VALRAVAN.Classes.WebAPI.Standard.Employee)clsConversion.PopulateObjectFromDataRow(drEmployee, objEmployeeStandard.GetType(), true);
                // When this lookup returns false, EmployeePensionFunds is not assigned and keeps
                // whatever value a new EmployeeComplete has.
                if (clsPEPF.GetPortalEmployeePensionFundRowsPendingUploadByEmployee(enmPortalRowStatus, drEmployee.lngPKEmployee, ref dtEmployeePensionFund))
                {
                    // The typed table is copied to a plain DataTable and converted to a list of
                    // the standard pension fund type.
                    lsEmployeePensionFund = (List<VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund>)clsConversion.PopulateObjectListFromDataTable(dtEmployeePensionFund.CopyToDataTable(), objEmpPension.GetType(), true);
                    objEmployeeComplex.EmployeePensionFunds = lsEmployeePensionFund;
                    dtEmployeePensionFund.Clear();
                }
                // Applied before the Employee is stored, so the stored object already carries the
                // residency flag.
                SetEmployeesUKResidentialStatusForPortal(ref objEmployeeStandard);
                objEmployeeComplex.Employee = objEmployeeStandard;
                rlsEmployeeComplex.Add(objEmployeeComplex);
            }
            return rlsEmployeeComplex;
        }

        /// <summary>
        /// Differs from the status overload only in the pension fund lookup, which takes every row
        /// for the employee rather than those with a given status.
        /// </summary>
        private List<EmployeeComplete> GetEmployeeCompleteList(vwPortalEmployeeDataTable dtEmployee)
        {
            List<EmployeeComplete> rlsEmployeeComplex = new List<EmployeeComplete>();
            vwPortalEmployeePensionFundDataTable dtEmployeePensionFund = new vwPortalEmployeePensionFundDataTable();
            VALRAVAN.Classes.WebAPI.Standard.Employee objEmployeeStandard = new VALRAVAN.Classes.WebAPI.Standard.Employee();
            VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund objEmpPension = new VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund();
            clsPortalEmployeePensionFund clsPEPF = new clsPortalEmployeePensionFund();
            EmployeeComplete objEmployeeComplex;
            List<VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund> lsEmployeePensionFund;
            foreach (IXVENOR.Datasets.Extended.dstxPortalEmployee.vwPortalEmployeeRow drEmployee in dtEmployee.Rows)
            {
                objEmployeeComplex = new EmployeeComplete();
                objEmployeeStandard = (VALRAVAN.Classes.WebAPI.Standard.Employee)clsConversion.PopulateObjectFromDataRow(drEmployee, objEmployeeStandard.GetType(), true);
                if (clsPEPF.GetPortalEmployeePensionFundRowsByEmployee(drEmployee.lngPKEmployee, ref dtEmployeePensionFund))
                {
                    lsEmployeePensionFund = (List<VALRAVAN.Classes.WebAPI.Standard.EmployeePensionFund>)clsConversion.PopulateObjectListFromDataTable(dtEmployeePensionFund.CopyToDataTable(), objEmpPension.GetType(), true);
                    objEmployeeComplex.EmployeePensionFunds = lsEmployeePensionFund;
                    dtEmployeePensionFund.Clear();
                }
                SetEmployeesUKResidentialStatusForPortal(ref objEmployeeStandard);
                objEmployeeComplex.Employee = objEmployeeStandard;
                rlsEmployeeComplex.Add(objEmployeeComplex);
            }
            return rlsEmployeeComplex;
        }

        /// <summary>
        /// Sets blnIsUkResident to true when strForeignCountry is empty. A non-empty country leaves
        /// the flag as it was populated from the row, so this method never sets it to false. For
        /// example, "" gives true, and any other text keeps the existing value. A null employee
        /// raises ArgumentNullException, and strForeignCountry must be non-null for the Length
        /// check.
        /// </summary>
        private void SetEmployeesUKResidentialStatusForPortal(ref VALRAVAN.Classes.WebAPI.Standard.Employee objEmployeeStandard)
        {
            if (objEmployeeStandard == null)
                throw new ArgumentNullException();

            if (objEmployeeStandard.strForeignCountry.Length == 0)
                objEmployeeStandard.blnIsUkResident = true;
        }

        /// <summary>
        /// Appends one PayComplete for each pay row of the company with the given status. Unlike
        /// the employee methods, it adds to the caller's list rather than replacing it, so several
        /// calls can build one list. Returns false when the pay lookup returns false, and then
        /// nothing is added.
        /// </summary>
        private bool GetComplexPayUploadByCompany(int vlngFKCompany, PortalRowStatus enmPortalRowStatus, ref List<PayComplete> rlsPayComplex)
        {
            bool functionReturnValue = true;
            clsPortalPay clsObj = new clsPortalPay();
            vwPortalPayDataTable dtPay = new vwPortalPayDataTable();
            // The pay table is filled through ref; each row is turned into a PayComplete with all
            // of its child rows.
            if (clsObj.GetPortalPayPendingUploadByCompany(enmPortalRowStatus, vlngFKCompany, ref dtPay))
            {
                foreach (vwPortalPayRow drPay in dtPay.Rows)
                    AddPayRecordToPaymentList(drPay, ref rlsPayComplex);
                // Cleared only after the loop, because clearing inside the foreach would change
                // the collection being enumerated.
                dtPay.Rows.Clear();
            }
            else
            {
                functionReturnValue = false;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Employee-keyed form of the company method above; the same append and false-return rules
        /// apply.
        /// </summary>
        private bool GetComplexPayUploadByEmployee(int vlngFKEmployee, PortalRowStatus enmPortalRowStatus, ref List<PayComplete> rlsPayComplex)
        {
            bool functionReturnValue = true;
            clsPortalPay clsObj = new clsPortalPay();
            vwPortalPayDataTable dtPay = new vwPortalPayDataTable();
            if (clsObj.GetPortalPayPendingUploadByEmployee(enmPortalRowStatus, vlngFKEmployee, ref dtPay))
            {
                foreach (vwPortalPayRow drPay in dtPay.Rows)
                    AddPayRecordToPaymentList(drPay, ref rlsPayComplex);
                dtPay.Rows.Clear();
            }
            else
            {
                functionReturnValue = false;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Narrows the company lookup to one tax period and pay frequency, passing intTaxPeriod and
        /// enmPayFrequency straight to the data-access call. Results are appended as in the other
        /// pay methods.
        /// </summary>
        private bool GetComplexPayUploadByCompanyAndTaxPeriod(int vlngFKCompany, int intTaxPeriod, GalneRen.Payroll.Enums.PayFrequency enmPayFrequency, PortalRowStatus enmPortalRowStatus, ref List<PayComplete> rlsPayComplex)
        {
            bool functionReturnValue = true;
            clsPortalPay clsObj = new clsPortalPay();
            vwPortalPayDataTable dtPay = new vwPortalPayDataTable();
            if (clsObj.GetPortalPayPendingUploadByCompanyAndTaxPeriod(enmPortalRowStatus, vlngFKCompany, intTaxPeriod, enmPayFrequency, ref dtPay))
            {
                foreach (vwPortalPayRow drPay in dtPay.Rows)
                    AddPayRecordToPaymentList(drPay, ref rlsPayComplex);
                dtPay.Rows.Clear();
            }
            else
            {
                functionReturnValue = false;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Employee and tax-period form; the same append and false-return rules apply.
        /// </summary>
        private bool GetComplexPayUploadByEmployeeAndTaxPeriod(int vlngFKEmployee, int intTaxPeriod, GalneRen.Payroll.Enums.PayFrequency enmPayFrequency, PortalRowStatus enmPortalRowStatus, ref List<PayComplete> rlsPayComplex)
        {
            bool functionReturnValue = true;
            clsPortalPay clsObj = new clsPortalPay();
            vwPortalPayDataTable dtPay = new vwPortalPayDataTable();
            if (clsObj.GetPortalPayPendingUploadByEmployeeAndTaxPeriod(enmPortalRowStatus, vlngFKEmployee, intTaxPeriod, enmPayFrequency, ref dtPay))
            {
                foreach (vwPortalPayRow drPay in dtPay.Rows)
                    AddPayRecordToPaymentList(drPay, ref rlsPayComplex);
                dtPay.Rows.Clear();
            }
            else
            {
                functionReturnValue = false;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Add the pay record and it's related child rows to the payment list object
        /// </summary>
        /// <param name="drPay"></param>
        /// <param name="rlsPayComplex"></param>
        /// <remarks></remarks>
        private void AddPayRecordToPaymentList(vwPortalPayRow drPay, ref List<PayComplete> rlsPayComplex)
        {
            // Builds one PayComplete from a pay row and appends it. There is one data-access
            // object for each child kind, and each is queried with the pay's key lngPKPay.
            clsPortalPayAdditionDeduction clsPPA = new clsPortalPayAdditionDeduction();
            clsPortalPayAEO clsPAEO = new clsPortalPayAEO();
            clsPortalPayHoliday clsPH = new clsPortalPayHoliday();
            clsPortalPaySAP clsPSAP = new clsPortalPaySAP();
            clsPortalPaySMP clsPSMP = new clsPortalPaySMP();
            clsPortalPayNI clsPNI = new clsPortalPayNI();
            clsPortalPayPensionFund clsPPF = new clsPortalPayPensionFund();
            clsPortalPaySPP clsPSPP = new clsPortalPaySPP();
            clsPortalPaySharedPL clsPSPL = new clsPortalPaySharedPL();
            clsPortalPaySick clsPSICK = new clsPortalPaySick();
            // These instances only supply the target type for each list conversion below.
            VALRAVAN.Classes.WebAPI.Standard.PayAdditionDeduction objPayAD = new VALRAVAN.Classes.WebAPI.Standard.PayAdditionDeduction();
            VALRAVAN.Classes.WebAPI.Standard.PayAEO objPayAEO = new VALRAVAN.Classes.WebAPI.Standard.PayAEO();
            VALRAVAN.Classes.WebAPI.Standard.PayHoliday objPayHoliday = new VALRAVAN.Classes.WebAPI.Standard.PayHoliday();
            VALRAVAN.Classes.WebAPI.Standard.PayNI objPayNI = new VALRAVAN.Classes.WebAPI.Standard.PayNI();
            VALRAVAN.Classes.WebAPI.Standard.PayPensionFund objPayPensionFund = new VALRAVAN.Classes.WebAPI.Standard.PayPensionFund();
            VALRAVAN.Classes.WebAPI.Standard.PaySAP objPaySAP = new VALRAVAN.Classes.WebAPI.Standard.PaySAP();
            VALRAVAN.Classes.WebAPI.Standard.PaySharedPL objPaySL = new VALRAVAN.Classes.WebAPI.Standard.PaySharedPL();
            VALRAVAN.Classes.WebAPI.Standard.PaySick objPaySick = new VALRAVAN.Classes.WebAPI.Standard.PaySick();
            VALRAVAN.Classes.WebAPI.Standard.PaySMP objPaySMP = new VALRAVAN.Classes.WebAPI.Standard.PaySMP();
            VALRAVAN.Classes.WebAPI.Standard.PaySPP objPaySPP = new VALRAVAN.Classes.WebAPI.Standard.PaySPP();
            // The child tables are local to this call, so each pay record starts with empty
            // tables.
            vwPortalPayAdditionDeductionDataTable dtPayAdditionDeductions = new vwPortalPayAdditionDeductionDataTable();
            vwPortalPayAEODataTable dtPayAEOs = new vwPortalPayAEODataTable();
            vwPortalPayHolidayDataTable dtPayHolidays = new vwPortalPayHolidayDataTable();
            vwPortalPaySAPDataTable dtPayStatutoryAdoptions = new vwPortalPaySAPDataTable();
            vwPortalPaySMPDataTable dtPayStatutoryMaternities = new vwPortalPaySMPDataTable();
            vwPortalPayNIDataTable dtPayNI = new vwPortalPayNIDataTable();
            vwPortalPayPensionFundDataTable dtPayPensionFunds = new vwPortalPayPensionFundDataTable();
            vwPortalPaySPPDataTable dtPayStatutoryParentals = new vwPortalPaySPPDataTable();
            vwPortalPaySharedPLDataTable dtPaySharedParentalLeave = new vwPortalPaySharedPLDataTable();
            vwPortalPaySickDataTable dtPaySicks = new vwPortalPaySickDataTable();
            VALRAVAN.Classes.WebAPI.Standard.Pay objPay = new VALRAVAN.Classes.WebAPI.Standard.Pay();
            // The pay row itself becomes the Pay part. Child lists are attached afterwards, and
            // any kind whose lookup returns false stays unassigned on PayComplete.
            objPay = (VALRAVAN.Classes.WebAPI.Standard.Pay)clsConversion.PopulateObjectFromDataRow(drPay, objPay.GetType(), true);
            PayComplete objPayComplex = new PayComplete();
            objPayComplex.Pay = objPay;
            //Are there any pay AdditionDeduction records for this pay
            if (clsPPA.GetPortalPayAdditionDeductionRowByPay(drPay.lngPKPay, ref dtPayAdditionDeductions))
            {
                // Each child kind follows the same pattern: copy the typed table, convert it to a
                // list of the standard type, assign the list, then clear the rows.
                List<VALRAVAN.Classes.WebAPI.Standard.PayAdditionDeduction> lsPayAdditionDeduction = (List<VALRAVAN.Classes.WebAPI.Standard.PayAdditionDeduction>)clsConversion.PopulateObjectListFromDataTable(dtPayAdditionDeductions.CopyToDataTable(), objPayAD.GetType(), true);
                objPayComplex.PayAdditionDeductions = lsPayAdditionDeduction;
                dtPayAdditionDeductions.Rows.Clear();
            }
            //Are there any pay AEO records for this pay record
            if (clsPAEO.GetPortalPayAEORowByPay(drPay.lngPKPay, ref dtPayAEOs))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PayAEO> lsPayAEO = (List<VALRAVAN.Classes.WebAPI.Standard.PayAEO>)clsConversion.PopulateObjectListFromDataTable(dtPayAEOs.CopyToDataTable(), objPayAEO.GetType(), true);
                objPayComplex.PayAEOs = lsPayAEO;
                dtPayAEOs.Rows.Clear();
            }
            //Are there any pay holiday records for this pay record
            if (clsPH.GetPortalPayHolidayRowByPay(drPay.lngPKPay, ref dtPayHolidays))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PayHoliday> lsPayHoliday = (List<VALRAVAN.Classes.WebAPI.Standard.PayHoliday>)clsConversion.PopulateObjectListFromDataTable(dtPayHolidays.CopyToDataTable(), objPayHoliday.GetType(), true);
                objPayComplex.PayHolidays = lsPayHoliday;
                dtPayHolidays.Rows.Clear();
            }
            //Are there any pay ni records for this pay record
            if (clsPNI.GetPortalPayNIRowByPay(drPay.lngPKPay, ref dtPayNI))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PayNI> lsPayNI = (List<VALRAVAN.Classes.WebAPI.Standard.PayNI>)clsConversion.PopulateObjectListFromDataTable(dtPayNI.CopyToDataTable(), objPayNI.GetType(), true);
                // Must run while dtPayNI still holds its rows, because the XML builder reads the
                // table by position. Clearing first would leave no rows to index.
                SetDynamicPayNIXmlFromDataTable(ref lsPayNI, dtPayNI);
                objPayComplex.PayNIs = lsPayNI;
                dtPayNI.Rows.Clear();
            }
            //Are there any pay pension fund records for this pay record
            if (clsPPF.GetPortalPayPensionFundRowByPay(drPay.lngPKPay, ref dtPayPensionFunds))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PayPensionFund> lsPayPensionFund = (List<VALRAVAN.Classes.WebAPI.Standard.PayPensionFund>)clsConversion.PopulateObjectListFromDataTable(dtPayPensionFunds.CopyToDataTable(), objPayPensionFund.GetType(), true);
                objPayComplex.PayPensionFunds = lsPayPensionFund;
                dtPayPensionFunds.Rows.Clear();
            }
            //Are there any pay SAP records for this pay record
            if (clsPSAP.GetPortalPaySAPRowByPay(drPay.lngPKPay, ref dtPayStatutoryAdoptions))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PaySAP> lsPaySAP = (List<VALRAVAN.Classes.WebAPI.Standard.PaySAP>)clsConversion.PopulateObjectListFromDataTable(dtPayStatutoryAdoptions.CopyToDataTable(), objPaySAP.GetType(), true);
                objPayComplex.PaySAPs = lsPaySAP;
                dtPayStatutoryAdoptions.Rows.Clear();
            }
            //Are there any pay Shared PL records for this pay record
            if (clsPSPL.GetPortalPaySharedPLByPay(drPay.lngPKPay, ref dtPaySharedParentalLeave))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PaySharedPL> lsPaySharedPL = (List<VALRAVAN.Classes.WebAPI.Standard.PaySharedPL>)clsConversion.PopulateObjectListFromDataTable(dtPaySharedParentalLeave.CopyToDataTable(), objPaySL.GetType(), true);
                objPayComplex.PaySharedPLs = lsPaySharedPL;
                dtPaySharedParentalLeave.Rows.Clear();
            }
            //Are there any pay Sick records for this pay record
            if (clsPSICK.GetPortalPaySickRowByPay(drPay.lngPKPay, ref dtPaySicks))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PaySick> lsPaySick = (List<VALRAVAN.Classes.WebAPI.Standard.PaySick>)clsConversion.PopulateObjectListFromDataTable(dtPaySicks.CopyToDataTable(), objPaySick.GetType(), true);
                objPayComplex.PaySicks = lsPaySick;
                dtPaySicks.Rows.Clear();
            }
            //Are there any pay SMP records for this pay record
            if (clsPSMP.GetPortalPaySMPRowByPay(drPay.lngPKPay, ref dtPayStatutoryMaternities))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PaySMP> lsPaySMP = (List<VALRAVAN.Classes.WebAPI.Standard.PaySMP>)clsConversion.PopulateObjectListFromDataTable(dtPayStatutoryMaternities.CopyToDataTable(), objPaySMP.GetType(), true);
                objPayComplex.PaySMPs = lsPaySMP;
                dtPayStatutoryMaternities.Rows.Clear();
            }
            //Are there any pay SPP records for this pay record
            if (clsPSPP.GetPortalPaySPPRowByPay(drPay.lngPKPay, ref dtPayStatutoryParentals))
            {
                List<VALRAVAN.Classes.WebAPI.Standard.PaySPP> lsPaySPP = (List<VALRAVAN.Classes.WebAPI.Standard.PaySPP>)clsConversion.PopulateObjectListFromDataTable(dtPayStatutoryParentals.CopyToDataTable(), objPaySPP.GetType(), true);
                objPayComplex.PaySPPs = lsPaySPP;
                dtPayStatutoryParentals.Rows.Clear();
            }
            // Added only after every child kind has been looked up, so the list receives the
            // record with all of its child lists already attached.
            rlsPayComplex.Add(objPayComplex);
        }

        /// <summary>
        /// Creates the dynamic xml element string for each pay NI record pulled from the database to be sent to the desktop when rendering payment uploads to csv
        /// </summary>
        /// <param name="lsPayNI"></param>
        /// <param name="dtPayNI"></param>
        /// <remarks></remarks>
        private void SetDynamicPayNIXmlFromDataTable(ref List<VALRAVAN.Classes.WebAPI.Standard.PayNI> lsPayNI, vwPortalPayNIDataTable dtPayNI)
        {
            // Pairs each PayNI with the table row at the same position, so it relies on the list
            // having been built from dtPayNI in row order with no more items than rows. intRow
            // links the current item to dtPayNI[intRow] and advances once per item. Each PayNI
            // gets its own NICBands holding one NICBand, serialized and stored HTML-encoded in
            // xmlNicBands.
            int intRow = 0;
            foreach (VALRAVAN.Classes.WebAPI.Standard.PayNI objPayNI in lsPayNI)
            {
                VALRAVAN.Classes.WebAPI.Standard.NICBands objNicBands = new VALRAVAN.Classes.WebAPI.Standard.NICBands();
                VALRAVAN.Classes.WebAPI.Standard.NICBand objNicBand = new VALRAVAN.Classes.WebAPI.Standard.NICBand();
                List<VALRAVAN.Classes.WebAPI.Standard.NICBand> lsNicBands = new List<VALRAVAN.Classes.WebAPI.Standard.NICBand>();
                // These eleven values are copied from the row. Note that the column
                // decBFPriTToSecTEarn feeds the property decBFPritToSecTEarn.
                objNicBand.decAboveUELEarn = dtPayNI[intRow].decAboveUELEarn;
                objNicBand.decBFAboveUELEarn = dtPayNI[intRow].decBFAboveUELEarn;
                objNicBand.decBFLELToPriTEarn = dtPayNI[intRow].decBFLELToPriTEarn;
                objNicBand.decBFPritToSecTEarn = dtPayNI[intRow].decBFPriTToSecTEarn;
                objNicBand.decBFSecT2UEL = dtPayNI[intRow].decBFSecT2UEL;
                objNicBand.decBFUP2LELEarn = dtPayNI[intRow].decBFUP2LELEarn;
                objNicBand.decLELToPriTEarn = dtPayNI[intRow].decLELToPriTEarn;
                objNicBand.decPriTToSecTEarn = dtPayNI[intRow].decPriTToSecTEarn;
                objNicBand.decSecT2UEL = dtPayNI[intRow].decSecT2UEL;
                objNicBand.decUP2LELEarn = dtPayNI[intRow].decUP2LELEarn;
                objNicBand.decNIEE = dtPayNI[intRow].decNIEE;
                lsNicBands.Add(objNicBand);
                // The wrapper always holds exactly one band, built from the current row.
                objNicBands.lsPayPayNicBand = lsNicBands;
                // A new serializer and writer are built for each item, so each xmlNicBands string
                // is a separate XML document.
                var serializer = new XmlSerializer(typeof(VALRAVAN.Classes.WebAPI.Standard.NICBands));
                XmlSerializerNamespaces xmlns = new XmlSerializerNamespaces();
                StringWriter sw = new StringWriter();
                XmlWriterSettings settings = new XmlWriterSettings();
                // Indented output without an XML declaration, so the string starts directly with
                // the root element.
                settings.Indent = true;
                settings.OmitXmlDeclaration = true;
                XmlWriter writer = XmlWriter.Create(sw, settings);
                // Mapping the empty prefix to the empty namespace stops XmlSerializer from adding
                // its default xsi and xsd namespace declarations to the root.
                xmlns.Add("", "");
                serializer.Serialize(writer, objNicBands, xmlns);
                // HtmlEncode escapes the markup, so for example '<' is stored as '&lt;' and '&' as
                // '&amp;'. A reader has to decode the string before parsing it as XML.
                objPayNI.xmlNicBands = HttpUtility.HtmlEncode(sw.ToString());
                intRow += 1;
            }
        }

        /// <summary>
        /// Reads AdditionDeductions from the database and submits them to the web service - if submission fails,
        /// false is returned and processing should halt
        /// </summary>
        /// <param name="intPKCompany">
        /// Primary key value of the selected company
        /// </param>
        /// <param name="intFKSoftwareSubmittingUser">
        /// Foreign key to related software user row
        /// </param>
        /// <param name="lsBLLMessage"></param>
        /// <returns>
        /// Boolean:
        /// True  - Upload succeeded or there is nothing to upload - carry on to next block
        /// False - Upload failed, halt processing
        /// </returns>
        /// <remarks></remarks>
        private bool CreateAdditionDeductions(int intPKCompany, int intFKSoftwareSubmittingUser, ref List<clsBLLMessage> lsBLLMessage)
        {
            // Passed by ref to GetAdditionDeductions, which fills it with rows in PendingUpload
            // status.
            List<VALRAVAN.Classes.WebAPI.Standard.AdditionDeduction> lsAdditionDeductionStandard = new List<VALRAVAN.Classes.WebAPI.Standard.AdditionDeduction>();
            clsPortalAdditionDeduction clsObj = new clsPortalAdditionDeduction();
            List<clsResult> lsResult = new List<clsResult>();

            //First read records to be sent into list for processing
            if (!GetAdditionDeductions(intPKCompany, PortalRowStatus.PendingUpload, ref lsAdditionDeductionStandard))
                return true;

            // A false result from GetAdditionDeductions has already returned true above, so
            // reaching this point means the read succeeded. lsResult is filled by the submission
            // and read in both branches below.
            if (!SubmitAdditionDeductions(intFKSoftwareSubmittingUser, PortalRowStatus.PendingUpload, lsAdditionDeductionStandard, ref lsResult, ref lsBLLMessage))
            {
                // Results are processed even when the submission fails, so outcomes gathered
                // before the failure are still handled and their messages added to lsBLLMessage
                // before false is returned.
                clsObj.ProcessAdditionDeductionResults(lsResult, ref lsBLLMessage);
                return false;
            }
            else
            {
                // Success path: the same result processing, then true so the caller carries on.
                clsObj.ProcessAdditionDeductionResults(lsResult, ref lsBLLMessage);
                return true;
            }
        }
    }
}
