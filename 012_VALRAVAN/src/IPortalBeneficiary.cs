/*
 * Declares the beneficiary counterpart of the portal contracts here: fetching portal view rows,
 * transferring a portal row into a tblBeneficiaryRow, saving, marking rows as submitted and
 * handling clsResult lists. Results flow back through bool returns and ref parameters.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalBeneficiary
   {
      bool GetPortalBeneficiaryRow(int vintPK, ref dstxPortalBeneficiary.vwPortalBeneficiaryDataTable rdtPortalBeneficiary);

      bool GetPortalBeneficiaryRows(ref dstxPortalBeneficiary.vwPortalBeneficiaryDataTable rdtPortalBeneficiary);

      void ProcessBeneficiaryResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage);

      bool UpdateBeneficiaryWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      /// <summary>
      /// Both rows are taken by ref, so the implementation may replace either caller variable.
      /// </summary>
      bool TransferPortalBeneficiaryToBeneficiary(ref dstxPortalBeneficiary.vwPortalBeneficiaryRow rdrBeneficiaryPortal, ref dstBeneficiary.tblBeneficiaryRow rdrBeneficiary);

      bool SavePortalBeneficiary(dstxPortalBeneficiary.vwPortalBeneficiaryRow vdrPortalBeneficiary, ref List<clsBLLMessage> rlsBLLMessage);

      bool SetDefaultsForNewBeneficiary(ref dstBeneficiary.tblBeneficiaryRow rdrBeneficiary);

      /// <summary>
      /// The first key is an int and the second a long.
      /// </summary>
      bool SetPortalBeneficiaryAsSubmitted(int vlngPK, long vlngWPK, ref List<clsBLLMessage> rlsBLLMessage);

      bool GetPortalBeneficiaryRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalBeneficiary.vwPortalBeneficiaryDataTable rdtPortalBeneficiary);
      /// <summary>
      /// Takes no company or employee key, so it is not scoped the way the company-scoped queries
      /// in sibling interfaces are.
      /// </summary>
      dstxPortalBeneficiary.vwPortalBeneficiaryDataTable GetPortalBeneficiaryRowsWhereNotDoNothing();
   }
}
