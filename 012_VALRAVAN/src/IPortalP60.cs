/*
 * Declares read-only P60 queries returning spxSelectPortalP60s tables.
 */
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
   public interface IPortalP60
   {
      dstxPortalP60.spxSelectPortalP60sDataTable GetPortalP60RowsByCompany(int lngPKCompany);
      dstxPortalP60.spxSelectPortalP60sDataTable GetPortalP60RowsByEmployee(int lngPKEmployee);
   }
}
