/*
 * Declares the pay portal contract, which works with two different dstxPortalPay types: the
 * Extended one imported by the using directive, for view tables, and the Multitables one, named in
 * full, for tblPortalPayRow data. Pending-upload queries can be scoped by employee, company,
 * section or tax period together with a PayFrequency. Row-status updates are keyed the same way.
 * Most members return a bool and take their results by ref.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;
using GalneRen.Payroll.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalPay
   {
      bool GetPortalPayRow(int vintPK, ref dstxPortalPay.vwPortalPayDataTable rdtPortalPay);
      /// <summary>
      /// Overload that returns the row directly; the overload above fills a ref table.
      /// </summary>
      dstxPortalPay.vwPortalPayRow GetPortalPayRow(int vintPK);

      bool GetPortalPayRows(ref dstxPortalPay.vwPortalPayDataTable rdtPortalPay);

      bool UpdatePayWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      void ProcessAdditionDeductionResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage);

      /// <summary>
      /// Takes one int key and three longs, so the argument order must be kept when calling it.
      /// </summary>
      bool SetPortalPayAsSubmitted(int vlngPKPay, long vlngWPKPay, long vlngWFKPortalRegistration, long vlngWFKEmployee, ref List<clsBLLMessage> rlsBLLMessage);

      bool GetPortalPayPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalPay.vwPortalPayDataTable rdstxPortalPay);
      bool GetPortalPayPendingUploadByEmployee(PortalRowStatus enmPortalRowStatus, int vintFKEmployee, ref dstxPortalPay.vwPortalPayDataTable rdstxPortalPay);
      bool GetPortalPayPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vintFKCompany, ref dstxPortalPay.vwPortalPayDataTable rdstxPortalPay);
      /// <summary>
      /// Tax period and PayFrequency are passed together, so both are needed to pick the rows.
      /// </summary>
      bool GetPortalPayPendingUploadByCompanyAndTaxPeriod(PortalRowStatus enmPortalRowStatus, int intFKCompany, int intTaxPeriod, PayFrequency enmPayFrequency, ref dstxPortalPay.vwPortalPayDataTable rdstxPortalPay);
      bool GetPortalPayPendingUploadBySection(PortalRowStatus enmPortalRowStatus, int vintFKSection, ref dstxPortalPay.vwPortalPayDataTable rdstxPortalPay);
      bool GetPortalPayPendingUploadWhereParentSent(PortalRowStatus enmPortalRowStatus, ref dstxPortalPay.vwPortalPayDataTable rdstxPortalPay);
      /// <summary>
      /// Unlike the other pending-upload queries, the company key comes before the status here, so
      /// positional calls must follow this order.
      /// </summary>
      bool GetPortalPayPendingUploadWhereParentSentByCompany(int lngPKCompany, PortalRowStatus enmPortalRowStatus, ref dstxPortalPay.vwPortalPayDataTable rdstxPortalPay);
      bool GetPortalPayPendingUploadByEmployeeAndTaxPeriod(PortalRowStatus enmPortalRowStatus, int intFKEmployee, int intTaxPeriod, PayFrequency enmPayFrequency, ref dstxPortalPay.vwPortalPayDataTable rdstxPortalPay);

      /// <summary>
      /// Takes the same key, tax period and PayFrequency combination as the matching pending-upload
      /// query.
      /// </summary>
      bool UpdateRowStatusByCompanyAndTaxPeriod(PortalRowStatus enmPortalRowStatus, int lngWFKCompany, int intTaxPeriod, PayFrequency enmPayFrequency);
      bool UpdateRowStatusByEmployeeAndTaxPeriod(PortalRowStatus enmPortalRowStatus, int lngWFKEmployee, int intTaxPeriod, PayFrequency enmPayFrequency);

      /// <summary>
      /// The full namespace is needed because the imported dstxPortalPay name refers to the
      /// Extended dataset.
      /// </summary>
      bool GetPortalPayByCompany(int vlngPKCompany, ref IXVENOR.Datasets.Multitables.dstxPortalPay rdstxPortalPay);
      bool GetPortalPayByEmployee(int vlngFKEmployee, ref IXVENOR.Datasets.Multitables.dstxPortalPay rdstxPortalPay);

      /// <summary>
      /// The source row comes from the Multitables dataset, not from the view table the queries
      /// return.
      /// </summary>
      bool TransferPortalPayValuesToPay(ref IXVENOR.Datasets.Multitables.dstxPortalPay.tblPortalPayRow rdrPayPortal, ref dstPay.tblPayRow rdrPay);

      /// <summary>
      /// Reports a key back through the ref int, and messages through the ref list.
      /// </summary>
      bool SaveRow(IXVENOR.Datasets.Multitables.dstxPortalPay.tblPortalPayRow vdrPortalPay, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage);

      /// <summary>
      /// Returns the table directly and is keyed by employee only.
      /// </summary>
      dstxPortalPay.vwPortalPayDataTable GetPortalPayRowsPendingUploadByEmployeeWhereNotDoNothing(int vlngFKEmployee);
   }
}
