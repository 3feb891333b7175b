/*
 * Declares read-only P45 queries that return view tables by company or by employee.
 */
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
   public interface IPortalP45
   {
      /// <summary>
      /// Besides the company key, callers must supply two more int arguments.
      /// </summary>
      dstxPortalP45.vwPortalP45DataTable GetPortalP45RowsByCompany(int lngPKCompany, int lngFKLUPayFrequency, int lngTaxWM);
      dstxPortalP45.vwPortalP45DataTable GetPortalP45RowsByEmployee(int lngPKEmployee);
   }
}
