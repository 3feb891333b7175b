namespace GalneRen.Generic
{
    /// <summary>
    /// A message shown to users. Any field not set by a constructor stays null, and MessageType
    /// stays at the enum's zero value.
    /// </summary>
    public class clsMessage
    {
        #region Attributes

        private string _MessageTitle;
        private string _MessageLocation;
        private string _MessageDescription;
        private Generic.Enums.MessageType _MessageType;
        private string _URL;

        #endregion

        #region Public Properties

        public string MessageTitle
        {
            get { return _MessageTitle; }
            set { _MessageTitle = value; }
        }

        public string MessageLocation
        {
            get { return _MessageLocation; }
            set { _MessageLocation = value; }
        }

        public string MessageDescription
        {
            get { return _MessageDescription; }
            set { _MessageDescription = value; }
        }

        public Enums.MessageType MessageType
        {
            get { return _MessageType; }
            set { _MessageType = value; }
        }

        public string URL
        {
            get { return _URL; }
            set { _URL = value; }
        }

        #endregion

        #region Constructor

        public clsMessage()
        {
        }

        /// <summary>
        /// This is just for situations where we don't really care what the title and location are
        /// and we just need to put something on the message.
        /// </summary>
        /// <param name="vstrMessageDescription"></param>
        /// <param name="vstrMessageType"></param>
        public clsMessage(string strMessageDescription, Generic.Enums.MessageType enmMessageType)
        {
            MessageDescription = strMessageDescription;
            MessageType = enmMessageType;
        }

        /// <summary>
        /// This will be the regular way for passing a message - Title, location and description will
        /// be provided together with the message type
        /// </summary>
        /// <param name="vstrMessageTitle"></param>
        /// <param name="vstrMessageLocation"></param>
        /// <param name="vstrMessageDescription"></param>
        /// <param name="vstrMessageType"></param>
        public clsMessage(string strMessageTitle, string strMessageLocation, string strMessageDescription, Generic.Enums.MessageType enmMessageType)
        {
            MessageTitle = strMessageTitle;
            MessageLocation = strMessageLocation;
            MessageDescription = strMessageDescription;
            MessageType = enmMessageType;
        }

        /// <summary>
        /// This is also the regular way for passing a message but will also pass a URL 
        /// for where the user can double-click on the message in question to take them
        /// straight to the form.
        /// </summary>
        /// <param name="vstrMessageTitle"></param>
        /// <param name="vstrMessageLocation"></param>
        /// <param name="vstrMessageDescription"></param>
        /// <param name="vstrMessageType"></param>
        /// <param name="vstrURL"></param>
        public clsMessage(string strMessageTitle, string strMessageLocation, string strMessageDescription, Generic.Enums.MessageType enmMessageType, string strURL)
        {
            MessageTitle = strMessageTitle;
            MessageLocation = strMessageLocation;
            MessageDescription = strMessageDescription;
            MessageType = enmMessageType;
            URL = strURL;
        }

        #endregion
    }
}
