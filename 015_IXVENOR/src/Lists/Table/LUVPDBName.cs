/*
 * Holds one named list entry as a plain mutable record. Each private field sits behind a get/set
 * property that stores and returns the value unchanged. The constructor starts every value at
 * zero, false or an empty string.
 */
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class LUVPDBName
    {
        private int m_lngPKLUVPDBName;

        private int m_lngSortOrder;

        private bool m_blnModifiable;

        private string m_strVPDBName;

        /// <summary>
        /// This is a plain int, like the other id-style field. Nothing here checks that it matches
        /// the lngPKLUVPDBName of any other instance, and a fresh instance holds 0.
        /// </summary>
        private int m_lngFKLUVPDBNamePreviousYear;

        public int lngPKLUVPDBName
        {
            get
            {
                return m_lngPKLUVPDBName;
            }

            set
            {
                m_lngPKLUVPDBName = value;
            }
        }

        public int lngSortOrder
        {
            get
            {
                return m_lngSortOrder;
            }

            set
            {
                m_lngSortOrder = value;
            }
        }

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

        public string strVPDBName
        {
            get
            {
                return m_strVPDBName;
            }

            set
            {
                m_strVPDBName = value;
            }
        }

        public int lngFKLUVPDBNamePreviousYear
        {
            get
            {
                return m_lngFKLUVPDBNamePreviousYear;
            }

            set
            {
                m_lngFKLUVPDBNamePreviousYear = value;
            }
        }

        /// <summary>
        /// The defaults are assigned through the property setters, so any logic later added to a
        /// setter also runs during construction. strVPDBName starts as string.Empty, so its getter
        /// returns null only after a caller assigns null.
        /// </summary>
        public LUVPDBName()
        {
            lngPKLUVPDBName = 0;

            lngSortOrder = 0;

            blnModifiable = false;

            strVPDBName = string.Empty;

            lngFKLUVPDBNamePreviousYear = 0;
        }

    }
}
