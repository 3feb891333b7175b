/*
 * Declares the location portal contract: pending-upload and company-scoped queries, key updates
 * from clsResult, submit marking and result-list handling.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalLocation
   {
      void ProcessLocationResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage);

      bool UpdateLocationWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      bool SetPortalLocationAsSubmitted(int vlngPK, long vlngWPK, ref List<clsBLLMessage> rlsBLLMessage);

      /// <summary>
      /// The status comes first and the company key second, as in the sibling interfaces.
      /// </summary>
      bool GetPortalLocationRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref dstxPortalLocation.vwPortalLocationDataTable rdtPortalLocation);
      bool GetPortalLocationRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalLocation.vwPortalLocationDataTable rdtPortalLocation);
      bool GetPortalLocationRowsPendingUploadWhereParentSent(PortalRowStatus enmPortalRowStatus, ref dstxPortalLocation.vwPortalLocationDataTable rdtPortalLocation);

      bool GetPortalLocationRowsByCompany(int vlngFKCompany, ref dstxPortalLocation.vwPortalLocationDataTable rdtPortalLocation);
      /// <summary>
      /// Returns the table directly instead of a bool and a ref table.
      /// </summary>
      dstxPortalLocation.vwPortalLocationDataTable GetPortalLocationRowsPendingUploadByCompanyWhereNotDoNothing(int vlngFKCompany);
   }
}
