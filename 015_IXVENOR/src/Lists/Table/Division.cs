/*
 * Holds one record's values: six int properties, one bool, five strings and one System.Drawing
 * image, each behind a private field that its getter returns and its setter overwrites without
 * checks. The System.Drawing import is used only for the Image type. The constructor sets every
 * string to empty and the image to null, so callers can read names and codes without a null check
 * until someone assigns null.
 */
using System.Drawing;

namespace IXVENOR.Lists.Table
{
    public class Division
    {

        private int m_lngPKDivision;
        public int lngPKDivision
        {
            get
            {
                return m_lngPKDivision;
            }
            set
            {
                m_lngPKDivision = value;
            }
        }

        private int m_lngFKCompany;
        public int lngFKCompany
        {
            get
            {
                return m_lngFKCompany;
            }
            set
            {
                m_lngFKCompany = value;
            }
        }

        private bool m_blnModifiable;
        public bool blnModifiable
        {
            get
            {
                return m_blnModifiable;
            }
            set
            {
                m_blnModifiable = value;
            }
        }

        private string m_strDivisionName;
        public string strDivisionName
        {
            get
            {
                return m_strDivisionName;
            }
            set
            {
                m_strDivisionName = value;
            }
        }

        private string m_strShortCode;
        public string strShortCode
        {
            get
            {
                return m_strShortCode;
            }
            set
            {
                m_strShortCode = value;
            }
        }

        private string m_strDivisionGLCode;
        public string strDivisionGLCode
        {
            get
            {
                return m_strDivisionGLCode;
            }
            set
            {
                m_strDivisionGLCode = value;
            }
        }

        /// <summary>
        /// The path string and the image are stored separately; setting one never loads, clears or
        /// updates the other, so the two can disagree.
        /// </summary>
        private string m_strLogoLocation;
        public string strLogoLocation
        {
            get
            {
                return m_strLogoLocation;
            }
            set
            {
                m_strLogoLocation = value;
            }
        }

        /// <summary>
        /// Stores the reference it is given; the setter neither copies the image nor disposes the
        /// one it replaces, so both stay with the caller to manage.
        /// </summary>
        private Image m_imgLogo;
        public Image imgLogo
        {
            get
            {
                return m_imgLogo;
            }
            set
            {
                m_imgLogo = value;
            }
        }

        /// <summary>
        /// This int and lngenmPortalStatus are distinct fields, and writing one leaves the other
        /// unchanged.
        /// </summary>
        private int m_lngenmPortalRowStatus;
        public int lngenmPortalRowStatus
        {
            get
            {
                return m_lngenmPortalRowStatus;
            }
            set
            {
                m_lngenmPortalRowStatus = value;
            }
        }

        /// <summary>
        /// lngWPKDivision is kept apart from lngPKDivision, and nothing here keeps the two equal or
        /// related.
        /// </summary>
        private int m_lngWPKDivision;
        public int lngWPKDivision
        {
            get
            {
                return m_lngWPKDivision;
            }
            set
            {
                m_lngWPKDivision = value;
            }
        }

        private int m_lngFKDivisionPreviousYear;
        public int lngFKDivisionPreviousYear
        {
            get
            {
                return m_lngFKDivisionPreviousYear;
            }
            set
            {
                m_lngFKDivisionPreviousYear = value;
            }
        }

        private int m_lngenmPortalStatus;
        public int lngenmPortalStatus
        {
            get
            {
                return m_lngenmPortalStatus;
            }
            set
            {
                m_lngenmPortalStatus = value;
            }
        }

        private string m_strID;
        public string strID
        {
            get
            {
                return m_strID;
            }
            set
            {
                m_strID = value;
            }
        }

        /// <summary>
        /// The empty-string assignments differ from the C# default of null for string fields, so
        /// they are the lines here that change behaviour. The int, bool and image lines only repeat
        /// the type defaults.
        /// </summary>
        public Division()
        {
            lngPKDivision = 0;
            lngFKCompany = 0;
            blnModifiable = false;
            strDivisionName = "";
            strShortCode = "";
            strDivisionGLCode = "";
            strLogoLocation = "";
            imgLogo = null;
            lngenmPortalRowStatus = 0;
            lngWPKDivision = 0;
            lngFKDivisionPreviousYear = 0;
            lngenmPortalStatus = 0;
            strID = "";
        }

    }

}
