using System;

namespace VALRAVAN.Classes.WebAPI.DTOs
{
    /// <summary>
    /// A DTO to represent a PaySPP entity
    /// </summary>
    public class PaySPPDto
    {

        /// <summary>
        /// The row constructor does not set this, so it stays 0 unless assigned afterwards.
        /// </summary>
        private Int64 _lngWPKPaySPP;
        /// <summary>
        /// PK
        /// </summary>
        public Int64 lngWPKPaySPP
        {
            get => _lngWPKPaySPP;
            set => _lngWPKPaySPP = value;
        }


        private Int64 _lngWFKPay;
        /// <summary>
        /// Pay FK
        /// </summary>
        public Int64 lngWFKPay { get => _lngWFKPay; set => _lngWFKPay = value; }

        private decimal _decSPPAmount;
        /// <summary>
        /// The amount of SPP/SMP paid
        /// </summary>
        public decimal decSPPAmount { get => _decSPPAmount; set => _decSPPAmount = value; }

        private string _strId;
        /// <summary>
        /// String ID
        /// </summary>
        public string strId { get => _strId; set => _strId = value; }

        private string _strPayId;
        /// <summary>
        /// The string PayId whos ID this PaySPP entity exists
        /// </summary>
        public string strPayId { get => _strPayId; set => _strPayId = value; }

        private GalneRen.Portal.Enums.DatabaseOperation _lngenmDatabaseOperation;
        /// <summary>
        /// Blank=Normal, Insert, Update, Delete
        /// </summary>
        public GalneRen.Portal.Enums.DatabaseOperation lngenmDatabaseOperation { get => _lngenmDatabaseOperation; set => _lngenmDatabaseOperation = value; }


        
        /// <summary>
        /// Every field keeps its default, so lngenmDatabaseOperation is the enum member with value
        /// 0.
        /// </summary>
        public PaySPPDto()
        {
            //Do nothing due to enums being default 0
        }

        /// <summary>
        /// The row must be non-null. Every field read here goes through the typed row accessors.
        /// </summary>
        public PaySPPDto(IXVENOR.Datasets.Extended.dstxPortalPaySPP.vwPortalPaySPPRow drPortalPaySPPRow)
        {
            lngWFKPay = drPortalPaySPPRow.lngWFKPay;
            decSPPAmount = drPortalPaySPPRow.decSPPAmount;
            // The row status is cast by number, so both enums must keep the same underlying values
            // for each member.
            strPayId = drPortalPaySPPRow.strPayId;

            //Cast the DB enum value to the Portal version of this enum instead
            lngenmDatabaseOperation = (GalneRen.Portal.Enums.DatabaseOperation)drPortalPaySPPRow.lngenmPortalRowStatus;

        }
    }
}
