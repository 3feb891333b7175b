/*
 * Carries one recorded field change: the table and field affected, the old and new values as
 * strings, who made the change and when, plus links to a parent record. The row constructor copies
 * these from a dataset row and stamps the download time itself.
 */
using System;

namespace VALRAVAN.Classes.WebAPI.DTOs.Response
{
	public class TempUpdateDto
	{
		public long lngWPKTempUpdate { get; set; }

		public string strTableName { get; set; }

		public string strFieldName { get; set; }

		public string strNewValue { get; set; }

		public string strOldValue { get; set; }

		public string strCreatedByUser { get; set; }

        public DateTime dtmCreated { get; set; }

        public long lngWebPrimaryKey { get; set; }

        public string strDataType { get; set; }

        public DateTime dtmDownloaded { get; set; }

        /// <summary>
        /// Kept as a raw integer rather than an enum, so any value from the row passes through
        /// unchanged.
        /// </summary>
        public int lngenmProcessState { get; set; }

        public string strParentName { get; set; }

        public long lngParentWebPrimaryKey { get; set; }

        public int lngWFKCompany { get; set; }

        public string strId { get; set; }

        public TempUpdateDto()
        {
            
        }

		/// <summary>
		/// The row's lngWFKTempUpdate column fills lngWPKTempUpdate. strId is not set here and
		/// stays null.
		/// </summary>
		public TempUpdateDto(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow rdrTempUpdate)
		{
            this.lngWPKTempUpdate = rdrTempUpdate.lngWFKTempUpdate;
            this.strTableName = rdrTempUpdate.strTableName;
            this.strFieldName = rdrTempUpdate.strFieldName;
            this.strNewValue = rdrTempUpdate.strNewValue;
            this.strOldValue = rdrTempUpdate.strOldValue;
            this.strCreatedByUser = rdrTempUpdate.strCreatedByUser;
            this.dtmCreated = rdrTempUpdate.dtmCreated;
            this.lngWebPrimaryKey = rdrTempUpdate.lngWebPrimaryKey;
            this.strDataType = rdrTempUpdate.strDataType;
            // Taken from the local clock when this object is built, not from the row, so it shows
            // when the DTO was created.
            this.dtmDownloaded = DateTime.Now;
            this.lngenmProcessState = rdrTempUpdate.lngenmProcessState;
            this.strParentName = rdrTempUpdate.strParentName;
            this.lngParentWebPrimaryKey = rdrTempUpdate.lngParentWebPrimaryKey;
            this.lngWFKCompany = rdrTempUpdate.lngWFKCompany;
        }
	}
}
