/*
 * Declares the end-of-year total portal contract: queries into vwPortalEOYTotalDataTable, moving a
 * portal view row into a tblEOYTotalRow, saving, setting defaults on a new row and marking rows as
 * submitted. Tables and rows are taken by ref, so the implementation may replace the caller's
 * objects. Pending-upload queries come in unscoped, parent-sent, company and W-company forms.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalEOYTotal
   {
      bool GetPortalEOYTotalRow(int vintPK, ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtPortalEOYTotal);

      bool GetPortalEOYTotalRows(ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtPortalEOYTotal);

      void ProcessEOYTotalResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage);

      bool UpdateEOYTotalWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      bool GetPortalEOYTotalRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtEOYTotal);
      bool GetPortalEOYTotalRowsPendingUploadWhereParentSent(PortalRowStatus enmPortalRowStatus, ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtEOYTotal);
      bool GetPortalEOYTotalRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtEOYTotal);

      /// <summary>
      /// Both rows are taken by ref, so either caller variable may refer to a new row afterwards.
      /// </summary>
      bool TransferPortalEOYTotalToEOYTotal(ref dstxPortalEOYTotal.vwPortalEOYTotalRow rdrEOYTotalPortal, ref dstEOYTotal.tblEOYTotalRow rdrEOYTotal);

      bool SavePortalEOYTotal(dstxPortalEOYTotal.vwPortalEOYTotalRow vdrPortalEOYTotal, ref List<clsBLLMessage> rlsBLLMessage);

      /// <summary>
      /// Takes the new row by ref; the caller's variable may be replaced.
      /// </summary>
      bool SetDefaultsForNewEOYTotal(ref dstEOYTotal.tblEOYTotalRow rdrEOYTotal);

      bool SetPortalEOYTotalAsSubmitted(int vlngPK, long vlngWPK, ref List<clsBLLMessage> rlsBLLMessage);

      /// <summary>
      /// The company key here is a long, while the other company-scoped queries in this interface
      /// take an int; pass the matching key type.
      /// </summary>
      bool GetPortalEOYTotalsRowsPendingUploadByWFKCompany(PortalRowStatus enmPortalRowStatus, long vlngWFKCompany, ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtPortalEOYTotals);

      bool GetPortalEOYTotalRowsByCompany(int vlngFKCompany, ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtEOYTotal);
      /// <summary>
      /// Returns the table directly, unlike the ref-table queries above.
      /// </summary>
      dstxPortalEOYTotal.vwPortalEOYTotalDataTable GetPortalEOYTotalRowsPendingUploadByCompanyWhereNotDoNothing(int vlngFKCompany);
   }
}
