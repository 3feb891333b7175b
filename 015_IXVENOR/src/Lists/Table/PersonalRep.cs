/*
 * Holds one PersonalRep record linked to an employee key. Its fields are a title key, a surname,
 * forenames, four address lines and a postcode, stored privately behind pass-through get/set
 * properties. The constructor fills every string with "" and every int with 0. Nothing formats,
 * trims or validates the name or address parts. The fields are independent, so any subset can be
 * filled and the rest stay empty.
 */
namespace IXVENOR.Lists.Table
{
    public class PersonalRep
    {


        //---------Table Keys----------
        int _lngPKPersonalRep;

        //---------Foreign Keys----------
        int _lngFKTitlePersonalRep;
        /// <summary>
        /// _lngFKEmployee holds the employee key as a plain int. The class does not check that it
        /// matches any row, and it stays 0 until set.
        /// </summary>
        int _lngFKEmployee;

        //---------Non-Work Fields----------
        string _strPersonalRepSurname;
        string _strPersonalRepForenames;
        string _strPersonalRepAddress1;
        string _strPersonalRepAddress2;
        string _strPersonalRepAddress3;
        string _strPersonalRepAddress4;
        /// <summary>
        /// The postcode is kept exactly as set; no length, case or format check is made.
        /// </summary>
        string _strPersonalRepPostCode;

        //---------WORK Keys----------
        int _lngFKPersonalRepPreviousYear;




        //---------Properties Block----------
        public int lngPKPersonalRep
        {
            get
            {
                return _lngPKPersonalRep;
            }
            set
            {
                _lngPKPersonalRep = value;
            }
        }

        public int lngFKTitlePersonalRep
        {
            get
            {
                return _lngFKTitlePersonalRep;
            }
            set
            {
                _lngFKTitlePersonalRep = value;
            }
        }
    
        public int lngFKEmployee
        {
            get
            {
                return _lngFKEmployee;
            }
            set
            {
                _lngFKEmployee = value;
            }
        }
            public string strPersonalRepSurname
        {
            get
            {
                return _strPersonalRepSurname;
            }
            set
            {
                _strPersonalRepSurname = value;
            }
        }

            public string strPersonalRepForenames
        {
            get
            {
                return _strPersonalRepForenames;
            }
            set
            {
                _strPersonalRepForenames = value;
            }
        }

            public string strPersonalRepAddress1
        {
            get
            {
                return _strPersonalRepAddress1;
            }
            set
            {
                _strPersonalRepAddress1 = value;
            }
        }

            public string strPersonalRepAddress2
        {
            get
            {
                return _strPersonalRepAddress2;
            }
            set
            {
                _strPersonalRepAddress2 = value;
            }
        }

            public string strPersonalRepAddress3
        {
            get
            {
                return _strPersonalRepAddress3;
            }
            set
            {
                _strPersonalRepAddress3 = value;
            }
        }

            public string strPersonalRepAddress4
        {
            get
            {
                return _strPersonalRepAddress4;
            }
            set
            {
                _strPersonalRepAddress4 = value;
            }
        }

            public string strPersonalRepPostCode
        {
            get
            {
                return _strPersonalRepPostCode;
            }
            set
            {
                _strPersonalRepPostCode = value;
            }
        }

    
        


        public int lngFKPersonalRepPreviousYear
        {
            get
            {
                return _lngFKPersonalRepPreviousYear;
            }
            set
            {
                _lngFKPersonalRepPreviousYear = value;
            }
        }

     

	    /// <summary>
	    /// Forenames is assigned before surname here, the reverse of the field order. Each
	    /// assignment touches only its own field, so the order has no effect. Every string starts
	    /// at "", so name and address parts of a new instance can be joined without null checks.
	    /// </summary>
	    public PersonalRep()
				{
					_lngPKPersonalRep = 0;
					_lngFKTitlePersonalRep = 0;
					_lngFKEmployee = 0;
					_strPersonalRepForenames = "";
					_strPersonalRepSurname = "";
					_strPersonalRepAddress1 = "";
					_strPersonalRepAddress2 = "";
					_strPersonalRepAddress3 = "";
					_strPersonalRepAddress4 = "";
					_strPersonalRepPostCode = "";
					_lngFKPersonalRepPreviousYear = 0;
        }
    }
}
