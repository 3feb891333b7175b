using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 ApprenticeLevy table.
    /// </summary>
    public class clsApprenticeLevy
    {
        public bool GetRowsForApprenticeLevyNIGrsByCompany(int vlngPKCompany, ref DORVAVO.Datasets.Extended.dstxApprenticeLevyNIGrsByCompany.vwApprenticeLevyNIGrsByCompanyDataTable rdtApprenticeLevyNIGrsByCompany)
        {
            return new clsDALApprenticeLevy().SelectRowsForApprenticeLevyNIGrsByCompany(vlngPKCompany, ref rdtApprenticeLevyNIGrsByCompany);
        }

        /// <summary>
        /// A company whose NI gross pay bill is above 3,000,000 pays the apprenticeship levy.
        /// </summary>
        public bool IsCompanyLiableForApprenticeLevy(double dblNIGrs)
        {
            return dblNIGrs > 3000000;
        }
    }
}
