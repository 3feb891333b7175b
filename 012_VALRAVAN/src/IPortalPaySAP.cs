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
    /// This contract is read-only. It has no transfer, save or default members, so SAP rows cannot
    /// be written through it.
    /// </summary>
    public interface IPortalPaySAP
    {
        bool GetPortalPaySAPRow(int vintPK, ref dstxPortalPaySAP.vwPortalPaySAPDataTable rdtPortalPaySAP);
        /// <summary>
        /// Filters by the owning pay key.
        /// </summary>
        bool GetPortalPaySAPRowByPay(int vintFK, ref dstxPortalPaySAP.vwPortalPaySAPDataTable rdtPortalPaySAP);
        bool GetPortalPaySAPRows(ref dstxPortalPaySAP.vwPortalPaySAPDataTable rdtPortalPaySAP);
        /// <summary>
        /// Pending rows for the pay, excluding those flagged do-nothing.
        /// </summary>
        dstxPortalPaySAP.vwPortalPaySAPDataTable GetPortalPaySAPRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay);
    }
}
