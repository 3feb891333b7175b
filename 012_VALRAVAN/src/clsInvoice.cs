using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen.Invoicing.Enums;

namespace VALRAVAN
{
    /// <summary>
    /// Invoices raised to companies.
    /// </summary>
    public class clsInvoice
    {
        // The UK standard rate of VAT, charged where the company is set up as VAT applicable.
        private const double dbl_VAT_RATE = 20;

        /// <summary>
        /// Fills the caller's table with the invoice numbered vstrInvoiceNumber.
        /// </summary>
        public bool GetInvoiceByInvoiceNumber(string vstrInvoiceNumber, ref dstInvoice.tblInvoiceDataTable rdtInvoice)
        {
            return new clsDALInvoice().SelectByInvoiceNumber(vstrInvoiceNumber, ref rdtInvoice);
        }

        /// <summary>
        /// Fills the caller's table with the invoices, their company and amounts.
        /// </summary>
        public bool GetInvoiceDashboardRows(ref IXVENOR.Datasets.Extended.dstxInvoiceDashboard.vwInvoiceDashboardDataTable rdtInvoiceDashboard)
        {
            return new clsDALInvoice().SelectInvoiceDashboard(ref rdtInvoiceDashboard);
        }

        /// <summary>
        /// Fills the caller's table with the companies that invoicing is enabled for and their
        /// pays not yet invoiced.
        /// </summary>
        public bool GetCompanyInvoiceStatusRows(ref IXVENOR.Datasets.Extended.dstxCompanyInvoiceStatus.vwCompanyInvoiceStatusDataTable rdtCompanyInvoiceStatus)
        {
            return new clsDALInvoice().SelectCompanyInvoiceStatus(ref rdtCompanyInvoiceStatus);
        }

        /// <summary>
        /// Builds the company's invoices, one for each pay period (pay frequency and period) whose
        /// pays are not yet invoiced: the number of pays charged at the value of the band of the
        /// company's price list that holds that number, less the company's discount, plus VAT where
        /// it applies. The invoice is numbered by the company's prefix, the first free number from
        /// its seed and its suffix, dated on the day it is built or on the period's pay date as the
        /// company's invoice date option says, and waits for approval; the period's pays take its
        /// status. A period whose price list has no band for its number of pays is told of in
        /// rlsBLLMessage and left to invoice later. Returns the number of invoices built.
        /// </summary>
        public int BuildInvoicesForCompany(int vintFKCompany, ref List<clsBLLMessage> rlsBLLMessage)
        {
            dstCompany.tblCompanyDataTable dtCompany = new dstCompany.tblCompanyDataTable();
            DataTable dtPayPeriods = new DataTable();
            clsDALInvoice objDALInvoice = new clsDALInvoice();
            int intInvoices = 0;
            int intNextNumber;

            if (!new clsCompany().GetCompanyRow(vintFKCompany, ref dtCompany))
                return 0;
            dstCompany.tblCompanyRow drCompany = dtCompany[0];
            intNextNumber = Math.Max(drCompany.lngInvoiceNumberSeed, 1);
            objDALInvoice.SelectUninvoicedPayPeriodsByCompany(vintFKCompany, ref dtPayPeriods);

            foreach (DataRow drPeriod in dtPayPeriods.Rows)
            {
                int intFKLUPayFrequency = Convert.ToInt32(drPeriod["lngFKLUPayFrequency"]);
                int intPayWM = Convert.ToInt32(drPeriod["lngPayWM"]);
                double dblQuantity = Convert.ToDouble(drPeriod["lngPays"]);
                dstPriceListBand.tblPriceListBandDataTable dtBand = new dstPriceListBand.tblPriceListBandDataTable();

                if (!new clsPriceListBand().GetPriceListBandByFrequencyAndQuantity(vintFKCompany, intFKLUPayFrequency, dblQuantity, ref dtBand))
                {
                    rlsBLLMessage.Add(new clsBLLMessage(drCompany.strCompanyName + ": no price list band for " + dblQuantity + " pay(s) of period " + intPayWM + ".", clsEnum.enmMessageType.Critical));
                    continue;
                }

                dstInvoice.tblInvoiceDataTable dtInvoice = new dstInvoice.tblInvoiceDataTable();
                dstInvoice.tblInvoiceRow drInvoice = dtInvoice.NewtblInvoiceRow();
                double dblGross = Math.Round(dblQuantity * dtBand[0].dblValue, 2);
                int intPKInvoice = 0;

                drInvoice.lngPKInvoice = 0;
                drInvoice.lngFKCompany = vintFKCompany;
                drInvoice.lngenmStatus = (int)InvoiceStatus.WaitingForApproval;
                drInvoice.lngenmInvoiceType = (int)InvoiceType.Invoice;
                drInvoice.strInvoicePrefix = drCompany.strInvoicePrefix;
                drInvoice.strInvoiceSuffix = drCompany.strInvoiceSuffix;
                drInvoice.dblTotalGross = dblGross;
                drInvoice.dblDiscountAmount = Math.Min(drCompany.dblInvoiceDiscountAmount, dblGross);
                drInvoice.dblVATRate = drCompany.blnVATApplicable ? dbl_VAT_RATE : 0;
                drInvoice.dblVAT = Math.Round((dblGross - drInvoice.dblDiscountAmount) * drInvoice.dblVATRate / 100, 2);
                drInvoice.dblTotalNet = dblGross - drInvoice.dblDiscountAmount + drInvoice.dblVAT;
                drInvoice.dtmInvoiceDate = drCompany.lngenmInvoiceDateOption == (int)InvoiceDateOption.LastDayOfPeriod
                    || drCompany.lngenmInvoiceDateOption == (int)InvoiceDateOption.LastDayOfPeriodUnlessWithinPeriod
                    ? Convert.ToDateTime(drPeriod["dtmPayDate"]).Date : DateTime.Today;
                drInvoice.dtmPaymentDueDate = drInvoice.dtmInvoiceDate.AddDays(drCompany.lngInvoiceDueDays);
                drInvoice.dtmDateCreated = DateTime.Now;
                // The first number from the seed that ValidateInvoice finds free.
                List<clsBLLMessage> lsNumberTaken = new List<clsBLLMessage>();
                do
                {
                    lsNumberTaken.Clear();
                    drInvoice.strInvoiceNumber = drCompany.strInvoicePrefix + intNextNumber++ + drCompany.strInvoiceSuffix;
                } while (!new clsInvoiceValidate().ValidateInvoice(drInvoice, ref lsNumberTaken));

                objDALInvoice.InsertRow(drInvoice, ref intPKInvoice);

                dstInvoiceItem.tblInvoiceItemDataTable dtItem = new dstInvoiceItem.tblInvoiceItemDataTable();
                dstInvoiceItem.tblInvoiceItemRow drItem = dtItem.NewtblInvoiceItemRow();
                int intPKInvoiceItem = 0;
                new clsInvoiceItem().SetRowDefaults(ref drItem);
                drItem.lngPKInvoiceItem = 0;
                drItem.lngFKInvoice = intPKInvoice;
                drItem.strName = dtBand[0].strBandName;
                drItem.dblRate = dtBand[0].dblValue;
                drItem.dblQuantity = dblQuantity;
                drItem.dblAmount = dblGross;
                drItem.dblSubTotal = dblGross;
                drItem.dblVATRate = drInvoice.dblVATRate;
                drItem.dblVAT = drInvoice.dblVAT;
                drItem.blnDiscountable = true;
                new clsInvoiceItem().SaveRow(drItem, ref intPKInvoiceItem, ref rlsBLLMessage);

                objDALInvoice.UpdatePayInvoiceStatusByCompanyAndPeriod(vintFKCompany, intFKLUPayFrequency, intPayWM, drInvoice.lngenmStatus);
                intInvoices++;
            }
            return intInvoices;
        }
    }
}
