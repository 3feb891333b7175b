/*
 * Holds five int values for one record as public read-write properties, each backed by a private
 * field whose getter returns it and whose setter overwrites it without checks. The constructor
 * sets all five to zero, which is also the default for int, so a fresh instance reads 0
 * everywhere.
 */
namespace IXVENOR.Lists.Table
{
    public class DatabaseEmailMessage
    {
        private int m_lngPKDatabaseEmailMessage;
        public int lngPKDatabaseEmailMessage
        {
            get
            {
                return m_lngPKDatabaseEmailMessage;
            }
            set
            {
                m_lngPKDatabaseEmailMessage = value;
            }
        }

        private int m_lngFKEmailMessage;
        public int lngFKEmailMessage
        {
            get
            {
                return m_lngFKEmailMessage;
            }
            set
            {
                m_lngFKEmailMessage = value;
            }
        }

        private int m_lngenmRecipient;
        public int lngenmRecipient
        {
            get
            {
                return m_lngenmRecipient;
            }
            set
            {
                m_lngenmRecipient = value;
            }
        }

        /// <summary>
        /// Like the other int properties here, this one accepts any value, including zero and
        /// negatives, so callers must keep it within whatever range they rely on.
        /// </summary>
        private int m_lngenmFeatureAction;
        public int lngenmFeatureAction
        {
            get
            {
                return m_lngenmFeatureAction;
            }
            set
            {
                m_lngenmFeatureAction = value;
            }
        }

        private int m_lngFKDatabaseEmailMessagePreviousYear;
        public int lngFKDatabaseEmailMessagePreviousYear
        {
            get
            {
                return m_lngFKDatabaseEmailMessagePreviousYear;
            }
            set
            {
                m_lngFKDatabaseEmailMessagePreviousYear = value;
            }
        }

        public DatabaseEmailMessage()
        {
            lngPKDatabaseEmailMessage = 0;
            lngFKEmailMessage = 0;
            lngenmRecipient = 0;
            lngenmFeatureAction = 0;
            lngFKDatabaseEmailMessagePreviousYear = 0;
        }
    }
}
