/*
 * Carries one SAP amount for a pay to the web API, built either empty or from a portal view row
 * whose status integer is cast to DatabaseOperation.
 */
using IXVENOR.Datasets.Extended;
using GalneRen.Portal.Enums;
using System;

namespace VALRAVAN.Classes.WebAPI.DTOs
{
    public class PaySAPDto
    {
        /// <summary>
        /// Leaves every property at its default: zero keys and amount, null strings and the enum's
        /// zero value.
        /// </summary>
        public PaySAPDto()
        {

        }

        /// <summary>
        /// Only the pay key, amount, pay ID and status are copied, so lngWPKPaySAP stays 0 and
        /// strId stays null until a caller sets them.
        /// </summary>
        public PaySAPDto(dstxPortalPaySAP.vwPortalPaySAPRow drPortalPaySAPRow)
        {
            lngWFKPay = drPortalPaySAPRow.lngWFKPay;
            decSAPAmount = drPortalPaySAPRow.decSAPAmount;
            strPayID = drPortalPaySAPRow.strPayID;
            lngenmDatabaseOperation = (DatabaseOperation)drPortalPaySAPRow.lngenmPortalRowStatus;
        }

        public Int64 lngWPKPaySAP { get; set; }
        public Int64 lngWFKPay { get; set; }
        public decimal decSAPAmount { get; set; }
        public string strId { get; set; }
        public string strPayID { get; set; }
        public DatabaseOperation lngenmDatabaseOperation { get; set; }
    }
}
