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
    /// Additions and deductions on a pay, staged for the portal. Save takes the view row by value
    /// and reports problems through the ref message list. Read the returned bool together with that
    /// list.
    /// </summary>
    public interface IPortalPayAdditionDeduction
    {
        bool GetPortalPayAdditionDeductionRow(int vintPK, ref dstxPortalPayAdditionDeduction.vwPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction);
        bool GetPortalPayAdditionDeductionRowByPay(int vintFK, ref dstxPortalPayAdditionDeduction.vwPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction);
        bool GetPortalPayAdditionDeductionRows(ref dstxPortalPayAdditionDeduction.vwPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction);
        /// <summary>
        /// Maps a staged view row onto the standard pay row. Both rows are passed by ref, so
        /// changes show in the caller's objects.
        /// </summary>
        bool TransferPortalPayAdditionDeductionToPayAdditionDeduction(ref dstxPortalPayAdditionDeduction.vwPortalPayAdditionDeductionRow rdrPayAdditionDeductionPortal, ref dstPayAdditionDeduction.tblPayAdditionDeductionRow rdrPayAdditionDeduction);
        bool SavePortalPayAdditionDeduction(dstxPortalPayAdditionDeduction.vwPortalPayAdditionDeductionRow vdrPortalPayAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage);
        /// <summary>
        /// Fills defaults on a freshly created pay row before any transfer or save writes real
        /// values onto it.
        /// </summary>
        bool SetDefaultsForNewPayAdditionDeduction(ref dstPayAdditionDeduction.tblPayAdditionDeductionRow rdrPayAdditionDeduction);
        /// <summary>
        /// Pending rows for one pay, leaving out rows marked as needing no action.
        /// </summary>
        dstxPortalPayAdditionDeduction.vwPortalPayAdditionDeductionDataTable GetPortalPayAdditionDeductionRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay);
    }
}
