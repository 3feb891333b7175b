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
    /// Holiday entries on a pay, staged for the portal. It follows the same read, transfer, save
    /// and default pattern as the other pay-item contracts.
    /// </summary>
    public interface IPortalPayHoliday
    {
        bool GetPortalPayHolidayRow(int vintPK, ref dstxPortalPayHoliday.vwPortalPayHolidayDataTable rdtPortalPayHoliday);
        /// <summary>
        /// The key here is the owning pay's key, not the holiday row's own key.
        /// </summary>
        bool GetPortalPayHolidayRowByPay(int vintFK, ref dstxPortalPayHoliday.vwPortalPayHolidayDataTable rdtPortalPayHoliday);
        bool GetPortalPayHolidayRows(ref dstxPortalPayHoliday.vwPortalPayHolidayDataTable rdtPortalPayHoliday);
        bool TransferPortalPayHolidayToPayHoliday(ref dstxPortalPayHoliday.vwPortalPayHolidayRow rdrPayHolidayPortal, ref dstPayHoliday.tblPayHolidayRow rdrPayHoliday);
        bool SavePortalPayHoliday(dstxPortalPayHoliday.vwPortalPayHolidayRow vdrPortalPayHoliday, ref List<clsBLLMessage> rlsBLLMessage);
        /// <summary>
        /// Prepares a new standard row with defaults so a later transfer can overwrite them.
        /// </summary>
        bool SetDefaultsForNewPayHoliday(ref dstPayHoliday.tblPayHolidayRow rdrPayHoliday);
        /// <summary>
        /// Rows for the pay awaiting upload, excluding those marked do-nothing.
        /// </summary>
        dstxPortalPayHoliday.vwPortalPayHolidayDataTable GetPortalPayHolidayRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay);
    }
}
