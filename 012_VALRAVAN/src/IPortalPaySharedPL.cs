using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using QPAYE1819.Data.Standard;
using QPAYE1819.Data.Portal;
using QPAYE1819.Properties;
using QPAYE1819.Portal.Logic;
using QPAYE1819.Portal.Bundling.Logic;
using QPAYE1819.Staging.Portal.Import.Logic;
using System.Windows.Forms;
using QPAYE1819.Portal.Base;
using QPAYE1819.Portal.Webservice.Methods;
using QPAYE1819.Portal.Webservice.Methods.Interfaces;
using QPAYE1819.Portal.Webservice.Methods.Parameters;
using QPAYE1819.Portal.Webservice.Methods.Responses;
using QPAYE1819.Portal.Base.Converter.EnumMapping;
using QPAYE1819.Portal.Bundling.Base;
using QPAYE1819.ServiceReference;

namespace VALRAVAN
{
    /// <summary>
    /// Shared parental leave rows. The contract only allows lookup by pay and a pending-upload
    /// query.
    /// </summary>
    public interface IPortalPaySharedPL
    {
        bool GetPortalPaySharedPLByPay(int vintFK, ref dstxPortalPaySharedPL.vwPortalPaySharedPLDataTable rdtPortalPaySharedPL);
        /// <summary>
        /// Pending rows for the pay, excluding those flagged do-nothing.
        /// </summary>
        dstxPortalPaySharedPL.vwPortalPaySharedPLDataTable GetPortalPaySharedPLRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay);
    }
}
