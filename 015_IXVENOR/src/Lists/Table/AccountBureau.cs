/*
 * Holds four integer values in mutable properties with no validation and no behaviour of its own.
 * Each property reads and writes its own private field directly, and a new instance starts with
 * all four at 0.
 */
namespace IXVENOR.Lists.Table
{
    public class AccountBureau
    {
        private int m_lngPKAccountBureau;
        private int m_lngFKAccount;
        private int m_lngFKBureau;
        private int m_lngFKAccountBureauPreviousYear;
        public int lngPKAccountBureau
        {
            get { return m_lngPKAccountBureau; }
            set { m_lngPKAccountBureau = value; }
        }
        public int lngFKAccount
        {
            get { return m_lngFKAccount; }
            set { m_lngFKAccount = value; }
        }
        public int lngFKBureau
        {
            get { return m_lngFKBureau; }
            set { m_lngFKBureau = value; }
        }
        public int lngFKAccountBureauPreviousYear
        {
            get { return m_lngFKAccountBureauPreviousYear; }
            set { m_lngFKAccountBureauPreviousYear = value; }
        }
        /// <summary>
        /// Assigns through the properties rather than the fields, so any logic later added to a
        /// setter would also run for every new instance.
        /// </summary>
        public AccountBureau()
        {
            lngPKAccountBureau = 0;
            lngFKAccount = 0;
            lngFKBureau = 0;
            lngFKAccountBureauPreviousYear = 0;
        }
	}
}
