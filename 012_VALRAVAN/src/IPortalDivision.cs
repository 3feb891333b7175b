/*
 * Declares the division portal contract, which has the same shape as the department contract but
 * without a member for updating a key from a clsResult.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalDivision
   {
      void ProcessDivisionResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage);

      /// <summary>
      /// The first key is an int and the second a long.
      /// </summary>
      bool SetPortalDivisionAsSubmitted(int vlngPK, long vlngWPK, ref List<clsBLLMessage> rlsBLLMessage);

      bool GetPortalDivisionRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalDivision.vwPortalDivisionDataTable rdtPortalDivision);
      bool GetPortalDivisionRowsPendingUploadWhereParentSent(PortalRowStatus enmPortalRowStatus, ref dstxPortalDivision.vwPortalDivisionDataTable rdtPortalDivision);
      bool GetPortalDivisionRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref dstxPortalDivision.vwPortalDivisionDataTable rdtPortalDivision);

      bool GetPortalDivisionRowsByCompany(int vlngFKCompany, ref dstxPortalDivision.vwPortalDivisionDataTable rdtPortalDivision);
      /// <summary>
      /// Returns the table directly instead of filling a ref argument.
      /// </summary>
      dstxPortalDivision.vwPortalDivisionDataTable GetPortalDivisionRowsPendingUploadByCompanyWhereNotDoNothing(int vlngFKCompany);
   }
}
