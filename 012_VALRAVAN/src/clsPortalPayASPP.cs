/*
 * Read-only pass-through from the business layer to clsDALPortalPayASPP for the PortalPayASPP
 * view. Each call builds a new data-layer object, hands it the caller's typed table by ref to
 * fill, and returns the data layer's own result. Exceptions are caught only to be rethrown, so a
 * false return can only come from the data layer.
 */
using System;
using System.Data.SqlClient;
using System.Data.SqlTypes;

using GalneRen.Generic.Constants;
using IXVENOR;

namespace VALRAVAN
{
    public class clsPortalPayASPP
    {
        /// <summary>
        /// Fills rdtPortalPayASPP with the view row whose key is vintPK.
        /// </summary>
        public bool GetPortalPayASPPRow(int vintPK, ref IXVENOR.Datasets.Extended.dstxPortalPayASPP.vwPortalPayASPPDataTable rdtPortalPayASPP)
        {
            bool blnRtn = true;

            clsDALPortalPayASPP objDALPortalPayASPP = new clsDALPortalPayASPP();

            try
            {
                blnRtn = objDALPortalPayASPP.SelectRow(vintPK, ref rdtPortalPayASPP);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Fills rdtPortalPayASPP with every row SelectRows returns; no filter is applied at this
        /// layer.
        /// </summary>
        public bool GetPortalPayASPPRows(ref IXVENOR.Datasets.Extended.dstxPortalPayASPP.vwPortalPayASPPDataTable rdtPortalPayASPP)
        {
            bool blnRtn = true;

            clsDALPortalPayASPP objDALPortalPayASPP = new clsDALPortalPayASPP();

            try
            {
                blnRtn = objDALPortalPayASPP.SelectRows(ref rdtPortalPayASPP);
            }
            catch (SqlException exc)
            {
                blnRtn = false;

                throw exc;
            }
            catch (Exception exc)
            {
                blnRtn = false;

                throw exc;
            }

            return blnRtn;
        }

    }
}
