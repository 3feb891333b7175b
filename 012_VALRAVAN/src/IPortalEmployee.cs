/*
 * Declares the employee portal contract: single-row and multi-row queries on
 * vwPortalEmployeeDataTable, pending-upload queries scoped by section, employee or company, a
 * transfer into a tblEmployeeRow, and saving. Saving related tables takes the caller's
 * SqlConnection and SqlTransaction. Most members return bool and take their results by ref.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended.dstxPortalEmployeeTableAdapters;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard.dstEmployeeTableAdapters;
using IXVENOR.Datasets.Standard;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
   public interface IPortalEmployee
   {
      bool GetPortalEmployeeRow(int vintPK, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee);
      /// <summary>
      /// Overload that returns the row; the other overload fills a ref table and returns a bool.
      /// </summary>
      dstxPortalEmployee.vwPortalEmployeeRow GetPortalEmployeeRow(int vintPK);

      bool GetPortalEmployeeRows(ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee);
      
      bool GetPortalEmployeeRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee);

      bool UpdateEmployeeWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage);

      bool TransferPortalEmployeeValuesToEmployee(ref dstxPortalEmployee.vwPortalEmployeeRow rdrEmployeePortal, ref dstEmployee.tblEmployeeRow rdrEmployee);

      bool SavePortalEmployee(dstxPortalEmployee.vwPortalEmployeeRow vdrPortalEmployee, ref List<clsBLLMessage> rlsBLLMessage);
      /// <summary>
      /// Takes only the int key plus the caller's connection and transaction by ref, so its work
      /// can share that transaction.
      /// </summary>
      bool SavePortalEmployeeRelatedTables(int vintPKEmployee, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrnEmployee);

      bool SetDefaultsForNewEmployee(ref dstEmployee.tblEmployeeRow rdrEmployee);

      bool GetPortalEmployeeRowsPendingUploadBySection(PortalRowStatus enmPortalRowStatus, int vlngFKSection, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee);
      bool GetPortalEmployeeRowsPendingUploadByEmployee(PortalRowStatus enmPortalRowStatus, int vlngFKEmployee, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee);
      /// <summary>
      /// This overload takes a PortalRowStatus ahead of the company key; the overload below takes
      /// the company key alone.
      /// </summary>
      bool GetPortalEmployeeRowsByCompany(PortalRowStatus enmPortalRowStatus, int vlngPKCompany, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee);

      bool GetPortalEmployeeRowsByCompany(int vlngPKCompany, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee);
      bool GetPortalEmployeeRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee);
      /// <summary>
      /// Returns the table directly, with no bool result.
      /// </summary>
      dstxPortalEmployee.vwPortalEmployeeDataTable GetPortalEmployeeRowsPendingUploadByCompanyWhereNotDoNothing(int vlngFKCompany);
   }
}
