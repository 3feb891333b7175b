/*
 * Declares the department portal contract: pending-upload queries filtered by PortalRowStatus,
 * company-scoped queries, submit marking and clsResult handling. There is no transfer or save
 * member here.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalDepartment
   {
      void ProcessDepartmentResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage);

      bool UpdateDepartmentWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      bool SetPortalDepartmentAsSubmitted(int vlngPK, long vlngWPK, ref List<clsBLLMessage> rlsBLLMessage);

      /// <summary>
      /// These three queries share the same status-first argument order; only the last adds a
      /// company key.
      /// </summary>
      bool GetPortalDepartmentRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment);
      bool GetPortalDepartmentRowsPendingUploadWhereParentSent(PortalRowStatus enmPortalRowStatus, ref dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment);
      bool GetPortalDepartmentRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment);

      bool GetPortalDepartmentRowsByCompany(int vlngFKCompany, ref dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment);
      /// <summary>
      /// Returns the table directly, with no bool or ref table.
      /// </summary>
      dstxPortalDepartment.vwPortalDepartmentDataTable GetPortalDepartmentRowsPendingUploadByCompanyWhereNotDoNothing(int vlngFKCompany);
   }
}
