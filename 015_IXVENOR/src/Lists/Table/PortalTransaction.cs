/*
 * Holds one portal transaction row as a plain mutable object whose properties store and return
 * values without checks. The constructor sets the integer keys and the status field to 0 and each
 * string to "", so a new instance holds no nulls until a setter assigns one.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class PortalTransaction
    {
        private System.Int32 _lngPKPortalTransaction;

        /// <summary>
        /// Primary key
        /// </summary>
        public System.Int32 lngPKPortalTransaction
        {
            get { return _lngPKPortalTransaction; }
            set { _lngPKPortalTransaction = value; }
        }

        private System.Int32 _lngFKUser;

        /// <summary>
        /// FK_User
        /// </summary>
        public System.Int32 lngFKUser
        {
            get { return _lngFKUser; }
            set { _lngFKUser = value; }
        }

        /// <summary>
        /// The token and refresh token are separate plain strings; no expiry or pairing is tracked
        /// here, and replacing one leaves the other unchanged.
        /// </summary>
        private System.String _strToken;

        /// <summary>
        /// Token
        /// </summary>
        public System.String strToken
        {
            get { return _strToken; }
            set { _strToken = value; }
        }

        private System.String _strURI;

        /// <summary>
        /// URI
        /// </summary>
        public System.String strURI
        {
            get { return _strURI; }
            set { _strURI = value; }
        }

        /// <summary>
        /// Received and sent data are stored as whole strings; the class neither parses them nor
        /// limits their length.
        /// </summary>
        private System.String _strDataReceived;

        /// <summary>
        /// DataReceived
        /// </summary>
        public System.String strDataReceived
        {
            get { return _strDataReceived; }
            set { _strDataReceived = value; }
        }

        private System.String _strDataSent;

        /// <summary>
        /// DataSent
        /// </summary>
        public System.String strDataSent
        {
            get { return _strDataSent; }
            set { _strDataSent = value; }
        }

        private System.String _strRefreshToken;

        /// <summary>
        /// RefreshToken
        /// </summary>
        public System.String strRefreshToken
        {
            get { return _strRefreshToken; }
            set { _strRefreshToken = value; }
        }

        /// <summary>
        /// The status is kept as a raw Int32 rather than an enum type, so any integer can be
        /// stored, including values that match no enum member; 0 is the starting value.
        /// </summary>
        private Int32 _lngenmPortalSubmissionStatus;

        /// <summary>
        /// enmPortalSubmissionStatus
        /// </summary>
        public Int32 lngenmPortalSubmissionStatus
        {
            get { return _lngenmPortalSubmissionStatus; }
            set { _lngenmPortalSubmissionStatus = value; }
        }

        /// <summary>
        /// Refers to another row of the same kind by Int32 key; a new instance holds 0, and nothing
        /// here checks that this key differs from lngPKPortalTransaction.
        /// </summary>
        private System.Int32 _lngFKPortalTransactionPreviousYear;

        /// <summary>
        /// FK_PortalTransactionPreviousYear
        /// </summary>
        public System.Int32 lngFKPortalTransactionPreviousYear
        {
            get { return _lngFKPortalTransactionPreviousYear; }
            set { _lngFKPortalTransactionPreviousYear = value; }
        }

        private System.Int32 _lngFKCompany;

        /// <summary>
        /// FK_Company
        /// </summary>
        public System.Int32 lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }

        public PortalTransaction()
        {
            _lngPKPortalTransaction = 0;
            _lngFKUser = 0;
            _strToken = "";
            _strURI = "";
            _strDataReceived = "";
            _strDataSent = "";
            _strRefreshToken = "";
            _lngenmPortalSubmissionStatus = 0;
            _lngFKPortalTransactionPreviousYear = 0;
            _lngFKCompany = 0;
        }
    }
}
