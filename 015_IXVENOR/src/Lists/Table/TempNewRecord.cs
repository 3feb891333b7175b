/*
 * Holds one row describing a newly created record: the local key it received, an entity name and
 * two descriptions, an XML payload, the user and time of download, and two Int32 state codes.
 * Properties pass values through unchanged, and the constructor starts strings at "", integers at
 * 0 and the download time at the shared default date constant.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class TempNewRecord
    {
        private System.Int32 _lngPKTempNewRecord;

        /// <summary>
        /// Primary key
        /// </summary>
        public System.Int32 lngPKTempNewRecord
        {
            get { return _lngPKTempNewRecord; }
            set { _lngPKTempNewRecord = value; }
        }

        /// <summary>
        /// An Int32 key that starts at 0, so a row not yet given a local key looks the same as one
        /// holding key 0.
        /// </summary>
        private System.Int32 _lngLocalPrimaryKey;

        /// <summary>
        /// The newly created local primary key of the newly created record
        /// </summary>
        public System.Int32 lngLocalPrimaryKey
        {
            get { return _lngLocalPrimaryKey; }
            set { _lngLocalPrimaryKey = value; }
        }

        private System.String _strEntityName;

        /// <remarks>
        /// E.g. 'tblEmp'
        /// </remarks>
        public System.String strEntityName
        {
            get { return _strEntityName; }
            set { _strEntityName = value; }
        }

        private System.String _strEntityDescription;

        /// <remarks>
        /// E.g. Employee
        /// </remarks>
        public System.String strEntityDescription
        {
            get { return _strEntityDescription; }
            set { _strEntityDescription = value; }
        }

        private System.String _strRelatedEntityDescription;

        /// <remarks>
        /// e.g. 1001 - Joe Bloggs
        /// </remarks>
        public System.String strRelatedEntityDescription
        {
            get { return _strRelatedEntityDescription; }
            set { _strRelatedEntityDescription = value; }
        }

        /// <summary>
        /// The XML is kept as a raw string; the class neither parses it nor checks that it is
        /// well-formed.
        /// </summary>
        private System.String _strXMLData;

        public System.String strXMLData
        {
            get { return _strXMLData; }
            set { _strXMLData = value; }
        }

        private System.String _strDownloadedByUser;

        /// <summary>
        /// The user is stored as text, not as a numeric user key.
        /// </summary>
        public System.String strDownloadedByUser
        {
            get { return _strDownloadedByUser; }
            set { _strDownloadedByUser = value; }
        }

        /// <summary>
        /// Starts at the shared default constant, so an unset download time is found by comparing
        /// against that constant.
        /// </summary>
        private System.DateTime _dtmDownloaded;

        public System.DateTime dtmDownloaded
        {
            get { return _dtmDownloaded; }
            set { _dtmDownloaded = value; }
        }

        /// <summary>
        /// Both state fields hold enum values as raw Int32; any integer is accepted, and the two
        /// are set independently of each other.
        /// </summary>
        private Int32 _lngenmUpdateState;

        /// <summary>
        /// enmUpdateState
        /// </summary>
        public Int32 lngenmUpdateState
        {
            get { return _lngenmUpdateState; }
            set { _lngenmUpdateState = value; }
        }

        private Int32 _lngenmProcessState;

        /// <summary>
        /// enmProcessState
        /// </summary>
        public Int32 lngenmProcessState
        {
            get { return _lngenmProcessState; }
            set { _lngenmProcessState = value; }
        }

        public TempNewRecord()
        {
            _lngPKTempNewRecord = 0;
            _lngLocalPrimaryKey = 0;
            _strEntityName = "";
            _strEntityDescription = "";
            _strRelatedEntityDescription = "";
            _strXMLData = "";
            _strDownloadedByUser = "";
            _dtmDownloaded = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _lngenmUpdateState = 0;
            _lngenmProcessState = 0;
        }
    }
}
