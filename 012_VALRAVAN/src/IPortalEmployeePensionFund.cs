/*
 * Declares the employee pension fund portal contract: queries into
 * vwPortalEmployeePensionFundDataTable, saving, defaults for a new tblEmployeePensionFundRow,
 * submit marking and clsResult handling. Pending-upload queries can be scoped by employee or by
 * company, and the direct-return query is keyed by employee. Unlike several sibling contracts, it
 * has no member for transferring a portal row into a standard row.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalEmployeePensionFund
   {
      bool GetPortalEmployeePensionFundRow(int vintPK, ref dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund);

      bool GetPortalEmployeePensionFundRows(ref dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund);

      void ProcessEmployeePensionFundResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage);

      bool UpdateEmployeePensionFundWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      /// <summary>
      /// The portal row is passed by value, so only the message list can be replaced for the
      /// caller.
      /// </summary>
      bool SavePortalEmployeePensionFund(dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundRow vdrPortalEmployeePensionFund, ref List<clsBLLMessage> rlsBLLMessage);

      bool SetDefaultsForNewEmployeePensionFund(ref dstEmployeePensionFund.tblEmployeePensionFundRow rdrEmployeePensionFund);

      bool SetPortalEmployeePensionFundAsSubmitted(int vlngPK, long vlngWPK, ref List<clsBLLMessage> rlsBLLMessage);

      bool GetPortalEmployeePensionFundRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund);
      bool GetPortalEmployeePensionFundRowsPendingUploadWhereParentSent(PortalRowStatus enmPortalRowStatus, ref dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund);
      /// <summary>
      /// Takes status and an employee key; the query two lines down takes the employee key without
      /// a status.
      /// </summary>
      bool GetPortalEmployeePensionFundRowsPendingUploadByEmployee(PortalRowStatus enmPortalRowStatus, int vlngFKEmployee, ref dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund);

      bool GetPortalEmployeePensionFundRowsByEmployee(int vlngFKEmployee, ref dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund);
      /// <summary>
      /// Scoped by company, while the direct-return query below is scoped by employee.
      /// </summary>
      bool GetPortalEmployeePensionFundRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund);
      /// <summary>
      /// Returns the table directly, with no bool or ref argument.
      /// </summary>
      dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable GetPortalEmployeePensionFundRowsPendingUploadByEmployeeWhereNotDoNothing(int vlngFKEmployee);
   }
}
