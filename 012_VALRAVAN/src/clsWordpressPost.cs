/*
 * Fetches lists of posts from a web service with HTTP GET and turns the XML reply into
 * clsWordpressPost objects. clsWordpressPostResponse maps the reply's root element and its
 * repeated child elements onto a list. clsWordpressPost is both the data record and the holder of
 * the two fetch methods. Each fetch fills placeholders in its URL, sends the request through
 * clsWebServiceHelper, and deserializes only when that call reports success.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Web;
using System.Xml;
using System.Xml.Serialization;
using GalneRen.WebService;
using GalneRen.WebService.Enums;

namespace VALRAVAN
{
    [XmlRoot("ArrayOfClsWordpressPost")]
    public class clsWordpressPostResponse
    {
        /// <summary>
        /// Because there is no wrapper element, each clsWordpressPost element directly under the
        /// root becomes one entry in this list.
        /// </summary>
        [XmlElement("clsWordpressPost")] public List<clsWordpressPost> lsWordpressPost;
    }

    public class clsWordpressPost
    {
        private int _lngPostID;
        private string _strPostTitle;
        private string _strPostCategory;
        private string _strAuthorName;
        private string _strPostExcerpt;
        private DateTime _dtmPostDate;
        private string _strPostName;
        private string _strPostURL;
        private string _strPostInfo;

        /// <summary>
        /// XmlSerializer fills each public read-write property from the child element of the same
        /// name. Renaming a property changes which element it reads.
        /// </summary>
        public int lngPostID
        {
            get => _lngPostID;
            set => _lngPostID = value;
        }

        public string strPostTitle
        {
            get => _strPostTitle;
            set => _strPostTitle = value;
        }

        public string strPostCategory
        {
            get => _strPostCategory;
            set => _strPostCategory = value;
        }

        public string strAuthorName
        {
            get => _strAuthorName;
            set => _strAuthorName = value;
        }

        public string strPostExcerpt
        {
            get => _strPostExcerpt;
            set => _strPostExcerpt = value;
        }

        /// <summary>
        /// The element must hold text that XmlSerializer accepts as a date-time, or deserialization
        /// throws.
        /// </summary>
        public DateTime dtmPostDate
        {
            get => _dtmPostDate;
            set => _dtmPostDate = value;
        }

        public string strPostName
        {
            get => _strPostName;
            set => _strPostName = value;
        }

        public string strPostURL
        {
            get => _strPostURL;
            set => _strPostURL = value;
        }

        public string strPostInfo
        {
            get => _strPostInfo;
            set => _strPostInfo = value;
        }

        /// <summary>
        /// XmlSerializer needs this parameterless constructor to create each post while reading the
        /// reply.
        /// </summary>
        public clsWordpressPost()
        {
        }

        public clsWordpressPost(int vlngPostID, string vstrPostTitle, string vstrPostCategory, string vstrAuthorName, string vstrPostExcerpt, DateTime vdtmPostDate, string vstrPostName, string vstrPostURL, string vstrPostInfo)
        {
            lngPostID = vlngPostID;
            strPostTitle = vstrPostTitle;
            strPostCategory = vstrPostCategory;
            strAuthorName = vstrAuthorName;
            strPostExcerpt = vstrPostExcerpt;
            dtmPostDate = vdtmPostDate;
            strPostName = vstrPostName;
            strPostURL = vstrPostURL;
            strPostInfo = vstrPostInfo;
        }

        /// <summary>
        /// Puts the category key and post limit into the path, so category 3 with limit 5 ends the
        /// URL in BlogPosts/3/5. It sends a GET with an empty body and XML in both directions. If
        /// the helper returns false, robjPostResponse is left as passed in, the reasons are in
        /// rlsMessage, and false is returned.
        /// </summary>
        public bool GetBlogPosts(int intCategoryPK, int intNumberofPosts, ref clsWordpressPostResponse robjPostResponse, ref List<clsBLLMessage> rlsMessage)
        {
            bool blnReturn = true;
            clsWebServiceHelper objServiceHelper = new clsWebServiceHelper();
            XmlSerializer serializer = new XmlSerializer(typeof(clsWordpressPostResponse));
            string strResponseMessage = "";
            string strEndpoint = "http://localhost:56418/wordpress/BlogPosts/{categorypk}/{postlimit}";
            strEndpoint = strEndpoint.Replace("{postlimit}", intNumberofPosts.ToString());
            strEndpoint = strEndpoint.Replace("{categorypk}", intCategoryPK.ToString());
            try
            {
                blnReturn = objServiceHelper.SubmitWebServiceRequest(strEndpoint, "GET", "", RequestContentType.AcceptTypeXml,
                    ResponseAcceptType.AcceptTypeXml, null,
                    ref strResponseMessage, ref rlsMessage);

                if (blnReturn == true)
                {
                    // The reader prohibits DTDs and has no resolver, so a reply that contains a
                    // DTD makes it throw instead of expanding entities. That exception, like one
                    // from a malformed reply, goes to the caller.
                    robjPostResponse = (clsWordpressPostResponse)serializer.Deserialize(XmlReader.Create(new StringReader(strResponseMessage), new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null }));
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Same flow as GetBlogPosts, but only the post limit is put into the path and no category
        /// is sent.
        /// </summary>
        public bool GetKBPosts(int intNumberofPosts, ref clsWordpressPostResponse robjPostResponse, ref List<clsBLLMessage> rlsMessage)
        {
            bool blnReturn = true;
            clsWebServiceHelper objServiceHelper = new clsWebServiceHelper();
            XmlSerializer serializer = new XmlSerializer(typeof(clsWordpressPostResponse));
            string strResponseMessage = "";
            string strEndpoint = "http://localhost:56418/wordpress/KBPosts/{postlimit}";
            strEndpoint = strEndpoint.Replace("{postlimit}", intNumberofPosts.ToString());
            try
            {
                blnReturn = objServiceHelper.SubmitWebServiceRequest(strEndpoint, "GET", "", RequestContentType.AcceptTypeXml,
                    ResponseAcceptType.AcceptTypeXml, null,
                    ref strResponseMessage, ref rlsMessage);

                if (blnReturn == true)
                {
                    robjPostResponse = (clsWordpressPostResponse)serializer.Deserialize(XmlReader.Create(new StringReader(strResponseMessage), new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null }));
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }
    }


}
