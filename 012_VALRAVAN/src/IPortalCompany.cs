/*
 * Declares the company portal contract, the only one of these files that passes a SqlConnection
 * and SqlTransaction through its members. It pairs view-row queries and pending-upload queries
 * with transfer, save and submit operations. Tables, rows and message lists are taken by ref.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalCompany
   {
      bool GetPortalCompanyRow(int vintPK, ref dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany);
      /// <summary>
      /// Overload that returns the row itself; the other overload fills a caller-supplied table and
      /// returns a bool.
      /// </summary>
      dstxPortalCompany.vwPortalCompanyRow GetPortalCompanyRow(int vintPK);

      bool GetPortalCompanyRows(ref dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany);

      bool UpdateCompanyWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      /// <summary>
      /// Takes the caller's connection and transaction by ref, so this work can run on that
      /// connection inside that transaction instead of opening its own.
      /// </summary>
      bool SavePortalCompanyRelatedTables(int vintPKCompany, int vintWPKCompany, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrnCompany);

      bool TransferPortalCompanyValuesToCompany(ref dstxPortalCompany.vwPortalCompanyRow rdrCompanyPortal, ref dstCompany.tblCompanyRow rdrCompany);

      /// <summary>
      /// Takes three keys: an int and two longs.
      /// </summary>
      bool SetPortalCompanyAsSubmitted(int vlngPKCompany, long vlngWPKCompany, long vlngWFKPortalRegistration, ref List<clsBLLMessage> rlsBLLMessage);

      bool SavePortalCompany(dstxPortalCompany.vwPortalCompanyRow vdrPortalCompany, ref List<clsBLLMessage> rlsBLLMessage);

      bool GetPortalCompanyRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany);
      bool GetPortalCompanyRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngPKCompany, ref dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany);
      /// <summary>
      /// Has no PortalRowStatus argument, unlike the overload above it.
      /// </summary>
      bool GetPortalCompanyRowsPendingUploadByCompany(int vlngPKCompany, ref dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany);
      bool GetPortalCompanyRowsPendingUploadBySection(PortalRowStatus enmPortalRowStatus, int vlngFKSection, ref dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany);
      dstxPortalCompany.vwPortalCompanyDataTable GetPortalCompanyRowsPendingUploadWhereNotDoNothing();
   }
}
