/*
 * Carries one shared PL record for a pay to the web API: this period's shared PL amount and split
 * days taken, with the pay key, pay ID and row status.
 */
using IXVENOR.Datasets.Extended;
using GalneRen.Portal.Enums;
using System;

namespace VALRAVAN.Classes.WebAPI.DTOs
{
    public class PaySharedPLDto
    {
        /// <summary>
        /// Builds an instance with every property at its default, so the keys and decimals are 0
        /// and the strings null.
        /// </summary>
        public PaySharedPLDto()
        {

        }

        /// <summary>
        /// Copies five columns from the view row; lngWPKPaySharedPL and strId are not set here and
        /// keep their defaults.
        /// </summary>
        public PaySharedPLDto(dstxPortalPaySharedPL.vwPortalPaySharedPLRow drPaySharedPlRow)
        {
            lngWFKPay = drPaySharedPlRow.lngWFKPay;
            decSharedPLThisPeriodAmount = drPaySharedPlRow.decSharedPLThisPeriodAmount;
            decSplitDaysTakenThisPeriod = drPaySharedPlRow.decSplitDaysTakenThisPeriod;
            strPayID = drPaySharedPlRow.strPayId;
            // Any status integer passes the cast unchecked, including one that matches no
            // DatabaseOperation member.
            lngenmDatabaseOperation = (DatabaseOperation)drPaySharedPlRow.lngenmPortalRowStatus;
        }

        public Int64 lngWPKPaySharedPL { get; set; }
        public Int64 lngWFKPay { get; set; }
        public decimal decSharedPLThisPeriodAmount { get; set; }
        public decimal decSplitDaysTakenThisPeriod { get; set; }
        public string strId { get; set; }
        public string strPayID { get; set; }
        public DatabaseOperation lngenmDatabaseOperation { get; set; }
    }
}
