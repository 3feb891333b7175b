/*
 * Reads portal P60 rows for a company or an employee through clsDALPortalP60, as the IPortalP60
 * implementation. Each call builds a fresh DAL object and an empty typed table, lets the DAL fill
 * that table through a ref argument and returns it. Nothing is shared between calls, and any
 * exception reaches the caller.
 */
using System;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;


namespace VALRAVAN
{
    public class clsPortalP60 : IPortalP60
    {
        #region Interface implementation
        
        public dstxPortalP60.spxSelectPortalP60sDataTable GetPortalP60RowsByCompany(int lngPKCompany)
        {
            clsDALPortalP60 objDALPortalP60 = new clsDALPortalP60();
            dstxPortalP60.spxSelectPortalP60sDataTable rdtPortalP60 = new dstxPortalP60.spxSelectPortalP60sDataTable();
            try
            {
                // The DAL fills rdtPortalP60 in place, so if it finds nothing the caller gets the
                // empty table created above rather than null.
                objDALPortalP60.SelectRowsByCompany(lngPKCompany, ref rdtPortalP60);
            }
            catch (System.Data.SqlClient.SqlException)
            {
                throw;
            }
            catch (Exception)
            {
                throw;
            }
            return rdtPortalP60;
        }

        public dstxPortalP60.spxSelectPortalP60sDataTable GetPortalP60RowsByEmployee(int lngPKEmployee)
        {
            clsDALPortalP60 objDALPortalP60 = new clsDALPortalP60();
            dstxPortalP60.spxSelectPortalP60sDataTable rdtPortalP60 = new dstxPortalP60.spxSelectPortalP60sDataTable();
            try
            {
                objDALPortalP60.SelectRowsByEmployee(lngPKEmployee, ref rdtPortalP60);
            }
            catch (System.Data.SqlClient.SqlException)
            {
                throw;
            }
            catch (Exception)
            {
                throw;
            }
            return rdtPortalP60;
        }
        #endregion
    }
}
