/*
 * Holds one field-level change: table and field names, old and new values as text next to a
 * data-type string, the creating user and time, row, update and process state codes, and several
 * keys. lngPKTempUpdate and lngWFKCompany are Int32, while lngWFKTempUpdate, lngWebPrimaryKey and
 * lngParentWebPrimaryKey are Int64. Properties pass values through with no checks, and the
 * constructor sets every field, starting strings at "", numbers at 0 and the creation time at the
 * shared default date constant.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class TempUpdate
    {
        private System.Int32 _lngPKTempUpdate;

        /// <summary>
        /// Primary key
        /// </summary>
        public System.Int32 lngPKTempUpdate
        {
            get { return _lngPKTempUpdate; }
            set { _lngPKTempUpdate = value; }
        }

        /// <summary>
        /// Int64 next to the Int32 lngPKTempUpdate: copying a value into an Int32 needs a cast, and
        /// in an unchecked context 3,000,000,000 becomes -1,294,967,296.
        /// </summary>
        private System.Int64 _lngWFKTempUpdate;

        /// <summary>
        /// WFK_TempUpdate
        /// </summary>
        public System.Int64 lngWFKTempUpdate
        {
            get { return _lngWFKTempUpdate; }
            set { _lngWFKTempUpdate = value; }
        }

        private System.Int64 _lngWebPrimaryKey;

        /// <summary>
        /// WebPrimaryKey
        /// </summary>
        public System.Int64 lngWebPrimaryKey
        {
            get { return _lngWebPrimaryKey; }
            set { _lngWebPrimaryKey = value; }
        }

        private System.String _strTableName;

        /// <summary>
        /// TableName
        /// </summary>
        public System.String strTableName
        {
            get { return _strTableName; }
            set { _strTableName = value; }
        }

        private System.String _strFieldName;

        /// <summary>
        /// FieldName
        /// </summary>
        public System.String strFieldName
        {
            get { return _strFieldName; }
            set { _strFieldName = value; }
        }

        /// <summary>
        /// Both values are text alongside strDataType; the class does no parsing, so any typed
        /// reading of them happens outside it.
        /// </summary>
        private System.String _strNewValue;

        /// <summary>
        /// NewValue
        /// </summary>
        public System.String strNewValue
        {
            get { return _strNewValue; }
            set { _strNewValue = value; }
        }

        /// <summary>
        /// "" is the starting value, so a row whose old value was never set cannot be told apart
        /// from one whose old value was an empty string.
        /// </summary>
        private System.String _strOldValue;

        /// <summary>
        /// OldValue
        /// </summary>
        public System.String strOldValue
        {
            get { return _strOldValue; }
            set { _strOldValue = value; }
        }

        private System.String _strCreatedByUser;

        /// <summary>
        /// CreatedByUser
        /// </summary>
        public System.String strCreatedByUser
        {
            get { return _strCreatedByUser; }
            set { _strCreatedByUser = value; }
        }

        /// <summary>
        /// Starts at the shared default constant rather than the current time; the creation time is
        /// whatever a caller assigns.
        /// </summary>
        private System.DateTime _dtmCreated;

        /// <summary>
        /// Created
        /// </summary>
        public System.DateTime dtmCreated
        {
            get { return _dtmCreated; }
            set { _dtmCreated = value; }
        }

        /// <summary>
        /// One of three separate Int32 state codes; the class keeps no link among them, so any
        /// combination can be stored.
        /// </summary>
        private System.Int32 _lngenmRowState;

        /// <summary>
        /// enmRowState
        /// </summary>
        public System.Int32 lngenmRowState
        {
            get { return _lngenmRowState; }
            set { _lngenmRowState = value; }
        }

        private System.String _strDataType;

        /// <summary>
        /// DataType
        /// </summary>
        public System.String strDataType
        {
            get { return _strDataType; }
            set { _strDataType = value; }
        }

        private System.Int32 _lngenmUpdateState;

        /// <summary>
        /// enmUpdateState
        /// </summary>
        public System.Int32 lngenmUpdateState
        {
            get { return _lngenmUpdateState; }
            set { _lngenmUpdateState = value; }
        }

        private System.Int32 _lngenmProcessState;

        /// <summary>
        /// enmProcessState
        /// </summary>
        public System.Int32 lngenmProcessState
        {
            get { return _lngenmProcessState; }
            set { _lngenmProcessState = value; }
        }

        /// <summary>
        /// Unlike lngWFKTempUpdate, this key is Int32, so a value above 2,147,483,647 cannot be
        /// held.
        /// </summary>
        private System.Int32 _lngWFKCompany;

        /// <summary>
        /// WFK_Company
        /// </summary>
        public System.Int32 lngWFKCompany
        {
            get { return _lngWFKCompany; }
            set { _lngWFKCompany = value; }
        }

        /// <summary>
        /// The parent name and parent key are independent: setting one leaves the other unchanged,
        /// and a new instance holds "" and 0.
        /// </summary>
        private System.String _strParentName;

        /// <summary>
        /// ParentName
        /// </summary>
        public System.String strParentName
        {
            get { return _strParentName; }
            set { _strParentName = value; }
        }

        private System.Int64 _lngParentWebPrimaryKey;

        /// <summary>
        /// ParentWebPrimaryKey
        /// </summary>
        public System.Int64 lngParentWebPrimaryKey
        {
            get { return _lngParentWebPrimaryKey; }
            set { _lngParentWebPrimaryKey = value; }
        }

        /// <summary>
        /// Held as a string, unlike the numeric keys; it starts as "" and no format is enforced.
        /// </summary>
        private string _strID;

        public string strID
        {
            get { return _strID; }
            set { _strID = value; }
        }

        public TempUpdate()
        {
            _lngPKTempUpdate = 0;
            _lngWFKTempUpdate = 0;
            _lngWebPrimaryKey = 0;
            _strTableName = "";
            _strFieldName = "";
            _strNewValue = "";
            _strOldValue = "";
            _strCreatedByUser = "";
            _dtmCreated = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _lngenmRowState = 0;
            _strDataType = "";
            _lngenmUpdateState = 0;
            _lngenmProcessState = 0;
            _lngWFKCompany = 0;
            _strParentName = "";
            _lngParentWebPrimaryKey = 0;
            _strID = "";
        }
    }
}
