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
    /// Pay-level auto-enrolment rows staged for the portal. Transfer copies a staged view row onto
    /// the standard pay row. Both rows are passed by ref, so the callee writes into the caller's
    /// objects.
    /// </summary>
    public interface IPortalPayAEO
    {
        bool GetPortalPayAEORow(int vintPK, ref dstxPortalPayAEO.vwPortalPayAEODataTable rdtPortalPayAEO);
        /// <summary>
        /// Looks up by the parent pay key, not the row's own key. The result lands in the ref
        /// table.
        /// </summary>
        bool GetPortalPayAEORowByPay(int vintFK, ref dstxPortalPayAEO.vwPortalPayAEODataTable rdtPortalPayAEO);
        bool GetPortalPayAEORows(ref dstxPortalPayAEO.vwPortalPayAEODataTable rdtPortalPayAEO);
        bool TransferPortalPayAEOToPayAEO(ref dstxPortalPayAEO.vwPortalPayAEORow rdrPayAEOPortal, ref dstPayAEO.tblPayAEORow rdrPayAEO);
        bool SavePortalPayAEO(dstxPortalPayAEO.vwPortalPayAEORow vdrPortalPayAEO, ref List<clsBLLMessage> rlsBLLMessage);
        bool SetDefaultsForNewPayAEO(ref dstPayAEO.tblPayAEORow rdrPayAEO);
        /// <summary>
        /// Returns the pay's rows still awaiting upload. Rows whose status says nothing needs doing
        /// are excluded.
        /// </summary>
        dstxPortalPayAEO.vwPortalPayAEODataTable GetPortalPayAEORowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay);
    }
}
