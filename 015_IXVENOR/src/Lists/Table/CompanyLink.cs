/*
 * Carries its own key, a company key, the key of the company it is linked to and a previous-year
 * key, as read-write int properties over private fields with no checks.
 */
using System.Data.SqlClient;
using GalneRen.Generic;

namespace IXVENOR.Lists.Table
{
    public class CompanyLink
    {
        #region Variables
            private int  _lngPKCompanyLink                  = 0;
            private int  _lngFKCompany                      = 0;
            /// <summary>
            /// Nothing stops this from equalling _lngFKCompany, so a company can be recorded as
            /// linked to itself.
            /// </summary>
            private int  _lngFKCompanyLinkedTo              = 0;
            private int _lngFKCompanyLinkPreviousYear       = 0;
        #endregion

        #region Properties
            public int lngPKCompanyLink
            {
                get { return _lngPKCompanyLink; }
                set { _lngPKCompanyLink = value; }
            }
            public int lngFKCompany
            {
                get { return _lngFKCompany; }
                set { _lngFKCompany = value; }
            }
            public int lngFKCompanyLinkedTo
            {
                get { return _lngFKCompanyLinkedTo; }
                set { _lngFKCompanyLinkedTo = value; }
            }
            public int lngFKCompanyLinkPreviousYear
            {
                get { return _lngFKCompanyLinkPreviousYear; }
                set { _lngFKCompanyLinkPreviousYear = value; }
            }
        #endregion

        /// <summary>
        /// Resets all four keys to zero through the setters, matching the field initialisers.
        /// </summary>
        public CompanyLink()
        {
            lngPKCompanyLink = 0;
            lngFKCompany = 0;
            lngFKCompanyLinkedTo = 0;
            lngFKCompanyLinkPreviousYear = 0;
        }
    }
}
