/*
 * Declares the contract for passing addition and deduction data between the portal view dataset
 * and the standard tblAdditionDeduction dataset. Most members return a bool and take their table,
 * row or clsBLLMessage list by ref, so an implementation may assign a new object to the caller's
 * variable, not only fill the one passed. The interface itself sets no order for calling its
 * members.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalAdditionDeduction
   {
      bool GetPortalAdditionDeductionRow(int vintPK, ref dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction);

      bool GetPortalAdditionDeductionRows(ref dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction);

      void ProcessAdditionDeductionResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage);

      bool UpdateAdditionDeductionWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      /// <summary>
      /// Both rows are taken by ref, so either caller variable may point to a different row object
      /// afterwards.
      /// </summary>
      bool TransferPortalAdditionDeductionToAdditionDeduction(ref dstxPortalAdditionDeduction.vwPortalAdditionDeductionRow rdrAdditionDeductionPortal, ref dstAdditionDeduction.tblAdditionDeductionRow rdrAdditionDeduction);

      bool SavePortalAdditionDeduction(dstxPortalAdditionDeduction.vwPortalAdditionDeductionRow vdrPortalAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage);

      bool SetDefaultsForNewAdditionDeduction(ref dstAdditionDeduction.tblAdditionDeductionRow rdrAdditionDeduction);

      /// <summary>
      /// The first key is an int and the second a long, so the two keys are not interchangeable
      /// without a conversion.
      /// </summary>
      bool SetPortalAdditionDeductionAsSubmitted(int vlngPKAdditionDeduction, long vlngWPKAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage);

      bool GetPortalAdditionDeductionRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction);
      /// <summary>
      /// The status filter comes first, as in the other pending-upload queries here.
      /// </summary>
      bool GetPortalAdditionDeductionRowsPendingUploadWhereParentSent(PortalRowStatus enmPortalRowStatus, ref dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction);
      bool GetPortalAdditionDeductionRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction);

      bool GetPortalAdditionDeductionRowsByCompany(int vlngFKCompany, ref dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction);
      /// <summary>
      /// Unlike the other queries, this one returns the table directly instead of a bool plus a ref
      /// table.
      /// </summary>
      dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable GetPortalAdditionDeductionRowsPendingUploadByCompanyWhereNotDoNothing(int vlngFKCompany);
   }
}
