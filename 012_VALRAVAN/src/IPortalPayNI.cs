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
    /// National Insurance lines on a pay, staged for the portal. Getters fill the ref table and
    /// return a bool for success.
    /// </summary>
    public interface IPortalPayNI
    {
        bool GetPortalPayNIRow(int vintPK, ref dstxPortalPayNI.vwPortalPayNIDataTable rdtPortalPayNI);
        /// <summary>
        /// Filters by the parent pay key rather than the row key.
        /// </summary>
        bool GetPortalPayNIRowByPay(int vintFK, ref dstxPortalPayNI.vwPortalPayNIDataTable rdtPortalPayNI);
        bool GetPortalPayNIRows(ref dstxPortalPayNI.vwPortalPayNIDataTable rdtPortalPayNI);
        /// <summary>
        /// Copies a staged view row onto the standard row. Both rows are passed by ref.
        /// </summary>
        bool TransferPortalPayNIToPayNI(ref dstxPortalPayNI.vwPortalPayNIRow rdrPayNIPortal, ref dstPayNI.tblPayNIRow rdrPayNI);
        bool SavePortalPayNI(dstxPortalPayNI.vwPortalPayNIRow vdrPortalPayNI, ref List<clsBLLMessage> rlsBLLMessage);
        bool SetDefaultsForNewPayNI(ref dstPayNI.tblPayNIRow rdrPayNI);
        /// <summary>
        /// Pending rows for the pay, skipping those flagged do-nothing.
        /// </summary>
        dstxPortalPayNI.vwPortalPayNIDataTable GetPortalPayNIRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay);
    }
}
