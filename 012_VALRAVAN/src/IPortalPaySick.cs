using GalneRen.Portal.Enums;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using QPAYE1819.Data.Standard;
using QPAYE1819.Data.Portal;
using System.Collections.Generic;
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
    /// Sickness rows on a pay, staged for the portal. The members match the other writable pay-item
    /// contracts.
    /// </summary>
    public interface IPortalPaySick
    {
        bool GetPortalPaySickRow(int vintPK, ref dstxPortalPaySick.vwPortalPaySickDataTable rdtPortalPaySick);
        /// <summary>
        /// Filters by the owning pay key.
        /// </summary>
        bool GetPortalPaySickRowByPay(int vintFK, ref dstxPortalPaySick.vwPortalPaySickDataTable rdtPortalPaySick);
        bool GetPortalPaySickRows(ref dstxPortalPaySick.vwPortalPaySickDataTable rdtPortalPaySick);
        bool TransferPortalPaySickToPaySick(ref dstxPortalPaySick.vwPortalPaySickRow rdrPaySickPortal, ref dstPaySick.tblPaySickRow rdrPaySick);
        /// <summary>
        /// Writes the staged row and reports problems through the ref message list.
        /// </summary>
        bool SavePortalPaySick(dstxPortalPaySick.vwPortalPaySickRow vdrPortalPaySick, ref List<clsBLLMessage> rlsBLLMessage);
        bool SetDefaultsForNewPaySick(ref dstPaySick.tblPaySickRow rdrPaySick);
        /// <summary>
        /// Pending rows for the pay, excluding those flagged do-nothing.
        /// </summary>
        dstxPortalPaySick.vwPortalPaySickDataTable GetPortalPaySickRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay);
    }
}
