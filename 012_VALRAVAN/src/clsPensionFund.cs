using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using System.Linq;
using IXVENOR.Datasets.Standard;
using GalneRen.AutoEnrolment.Enums;

namespace VALRAVAN
{
    /// <summary>
    /// Pension funds (schemes) of the payroll.
    /// </summary>
    public class clsPensionFund
    {
        /// <summary>
        /// Fills the caller's table with the row whose primary key is vintPK.
        /// </summary>
        public bool GetPensionFundRow(int vintPK, ref dstPensionFund.tblPensionFundDataTable rdtPensionFund)
        {
            return new clsDALPensionFund().SelectRow(vintPK, ref rdtPensionFund);
        }

        /// <summary>
        /// Fills the caller's table with the row whose global id is strGlobalId.
        /// </summary>
        public bool GetPensionFundRowByGlobalId(string strGlobalId, ref dstPensionFund.tblPensionFundDataTable rdtPensionFund)
        {
            return new clsDALPensionFund().SelectPensionFundByGlobalId(strGlobalId, ref rdtPensionFund);
        }

        /// <summary>
        /// Inserts the row and returns its new key through rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstPensionFund.tblPensionFundRow vdrPensionFund, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return new clsDALPensionFund().InsertRow(vdrPensionFund, ref rintPKRowJustInserted);
        }

        /// <summary>
        /// Inserts the row and returns its new key through rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstPensionFund.tblPensionFundRow vdrPensionFund, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            return new clsDALPensionFund().InsertRow(vdrPensionFund, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
        }

        /// <summary>
        /// Updates the row.
        /// </summary>
        public bool UpdateRow(dstPensionFund.tblPensionFundRow vdrPensionFund, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return new clsDALPensionFund().UpdateRow(vdrPensionFund);
        }

        /// <summary>
        /// Updates the row.
        /// </summary>
        public bool UpdateRow(dstPensionFund.tblPensionFundRow vdrPensionFund, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            return new clsDALPensionFund().UpdateRow(vdrPensionFund, ref rcnn, ref rtrn);
        }

        /// <summary>
        /// Updates the row when its primary key is above zero, otherwise inserts it.
        /// </summary>
        public bool SaveRow(dstPensionFund.tblPensionFundRow vdrPensionFund, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return vdrPensionFund.lngPKPensionFund > 0 ? UpdateRow(vdrPensionFund, ref rlsBLLMessage) : InsertRow(vdrPensionFund, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }

        /// <summary>
        /// Updates the row when its primary key is above zero, otherwise inserts it.
        /// </summary>
        public bool SaveRow(dstPensionFund.tblPensionFundRow vdrPensionFund, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            return vdrPensionFund.lngPKPensionFund > 0 ? UpdateRow(vdrPensionFund, ref rlsBLLMessage, ref rcnn, ref rtrn) : InsertRow(vdrPensionFund, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
    

        /// <summary>
        /// Fills the caller's table with the rows carried over from row vintFK of last year.
        /// </summary>
        public bool GetRowsByFKPensionFundPreviousYear(int vintFK, ref dstPensionFund.tblPensionFundDataTable rdtPensionFund)
        {
            return new clsDALPensionFund().SelectByFKPensionFundPreviousYear(vintFK, ref rdtPensionFund);
        }

        /// <summary>
        /// Fills the caller's table with the company's funds that qualify for auto-enrolment.
        /// </summary>
        public bool GetAEPensionFundsByCompany(int vintFKCompany, ref dstPensionFund.tblPensionFundDataTable rdtPensionFund)
        {
            dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();

            if (!new clsDALPensionFund().SelectByFKCompany(vintFKCompany, ref dtPensionFund))
            {
                return false;
            }

            foreach (dstPensionFund.tblPensionFundRow drPensionFund in dtPensionFund.Where(r => r.blnQualifyingScheme))
            {
                rdtPensionFund.ImportRow(drPensionFund);
            }

            return rdtPensionFund.Count > 0;
        }

        /// <summary>
        /// How the fund's contributions are taken: by salary exchange, under a net pay arrangement,
        /// or from net pay (relief at source) otherwise.
        /// </summary>
        public static PensionCalculationOperation GetPensionCalculationOperation(int vintPKPensionFund)
        {
            dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();

            if (new clsPensionFund().GetPensionFundRow(vintPKPensionFund, ref dtPensionFund) && dtPensionFund.Count > 0)
            {
                if (dtPensionFund[0].blnSalaryExchange)
                    return PensionCalculationOperation.SalaryDeduction;
                if (dtPensionFund[0].blnNetPayArrangement)
                    return PensionCalculationOperation.NetPayArrangement;
            }

            return PensionCalculationOperation.StandardNonTaxReliefNonRebateable;
        }

        /// <summary>
        /// Moves the fund's employee and employer rates to the new auto-enrolment rates where they
        /// still stand at the old ones. rintRowsAffected is 1 when the fund changed, else 0.
        /// </summary>
        public static void UpdatePensionFundAERate(double vdblEEFrom, double vdblEETo, double vdblERFrom, double vdblERTo, int vintPKPensionFund, ref int rintRowsAffected)
        {
            dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();
            List<clsBLLMessage> lsBLLMessage = new List<clsBLLMessage>();
            rintRowsAffected = 0;

            if (!new clsPensionFund().GetPensionFundRow(vintPKPensionFund, ref dtPensionFund) || dtPensionFund.Count == 0)
            {
                return;
            }

            dstPensionFund.tblPensionFundRow drPensionFund = dtPensionFund[0];
            bool blnChanged = false;

            if (drPensionFund.dblEePercentage == vdblEEFrom)
            {
                drPensionFund.dblEePercentage = vdblEETo;
                blnChanged = true;
            }

            if (drPensionFund.dblErPercentage == vdblERFrom)
            {
                drPensionFund.dblErPercentage = vdblERTo;
                blnChanged = true;
            }

            if (blnChanged && new clsPensionFund().UpdateRow(drPensionFund, ref lsBLLMessage))
            {
                rintRowsAffected = 1;
            }
        }
    

        /// <summary>
        /// Sets every column of a new pension fund row to a neutral value: numbers 0, flags false,
        /// strings empty and dates the default date.
        /// </summary>
        public bool SetRowDefaults(ref dstPensionFund.tblPensionFundRow rdrPensionFund)
        {
            clsConversion.SetRowDefaults(rdrPensionFund);
            return true;
        }

        /// <summary>
        /// The company's pension funds whose beneficiary is of the type described ("Nest",
        /// "Legal &amp; General" ...).
        /// </summary>
        public bool GetPensionFundByBeneficiaryTypeDescriptionAndCompany(string vstrBeneficiaryType, int vintFKCompany, ref dstPensionFund.tblPensionFundDataTable rdtPensionFund)
        {
            return new clsDALPensionFund().SelectPensionFundByBeneficiaryTypeDescriptionAndCompany(vstrBeneficiaryType, vintFKCompany, ref rdtPensionFund);
        }

        /// <summary>
        /// True when the company has a pension fund with the provider (beneficiary type) named.
        /// </summary>
        public bool IsPensionProviderInThisCompany(string vstrBeneficiaryType, int vintFKCompany)
        {
            dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();

            return GetPensionFundByBeneficiaryTypeDescriptionAndCompany(vstrBeneficiaryType, vintFKCompany, ref dtPensionFund) && dtPensionFund.Count > 0;
        }

        /// <summary>
        /// The pay reference period of a pay (clsPay.GetPayReferencePeriod). The PRP type TaxPeriod,
        /// or a period that tops up past the end of the tax year and so lies beyond the company's pay
        /// calendar, takes the tax period itself.
        /// </summary>
        public bool GetPayReferencePeriod(DateTime vdtmPayDate, ref DateTime rdtmPayReferencePeriodStart, ref DateTime rdtmPayReferencePeriodEnd,
            int vintFKLUPayFrequency, int vintTaxWM, int vintFKEmployee, int vintPRPDefinition, PayPeriodPRPType venmPayPeriodPRPType, int vintPKCompany,
            bool vblnTopUpPeriodNeeded = false)
        {
            int intPRPDefinition = venmPayPeriodPRPType == PayPeriodPRPType.TaxPeriod || vblnTopUpPeriodNeeded ? clsCompany.intPRPDefinitionTaxPeriod : vintPRPDefinition;

            return new clsPay().GetPayReferencePeriod(vdtmPayDate, ref rdtmPayReferencePeriodStart, ref rdtmPayReferencePeriodEnd,
                vintFKLUPayFrequency, vintTaxWM, vintFKEmployee, intPRPDefinition, vintPKCompany);
        }
    }
}
