/*
 * Carries one regular charge record as a mutable object whose private fields sit behind
 * pass-through get/set properties. The constructor sets each field to 0, false or "", so a new
 * instance never has a null name. Values set later are stored exactly as given, with no checks and
 * no link between members, so nothing here ties an amount to its amount type or charge type.
 */
namespace IXVENOR.Lists.Table
{
    public class LURegularCharge
    {

        //-------Properties-------
        int _lngPKLURegularCharge;
        string _strName;
        bool _blnDeletable;
        /// <summary>
        /// Stored as a double with no rounding, sign or range check, so a negative or fractional
        /// amount set through dblAmount comes back unchanged.
        /// </summary>
        double _dblAmount;
        /// <summary>
        /// The three lngenm fields are plain ints, not enum types, so any int is accepted. The
        /// constructor's 0 is kept as it is, whether or not a reader treats 0 as a defined value.
        /// </summary>
        int _lngenmAmountType;
        int _lngenmRegularChargeType;
        int _lngenmRegularChargeSystemID;
        bool _blnDiscountable;

        int _lngFKLURegularChargePreviousYear;




        //---------Properties Block----------
        public int lngPKLURegularCharge
        {
            get
            {
                return _lngPKLURegularCharge;
            }
            set
            {
                _lngPKLURegularCharge = value;
            }
        }

        public string strName
        {
            get
            {
                return _strName;
            }
            set
            {
                _strName = value;
            }
        }

        public bool blnDeletable
        {
            get
            {
                return _blnDeletable;
            }
            set
            {
                _blnDeletable = value;
            }
        }

        public double dblAmount
        {
            get
            {
                return _dblAmount;
            }
            set
            {
                _dblAmount = value;
            }
        }

        public int lngenmAmountType
        {
            get
            {
                return _lngenmAmountType;
            }
            set
            {
                _lngenmAmountType = value;
            }
        }

        public int lngenmRegularChargeType
        {
            get
            {
                return _lngenmRegularChargeType;
            }
            set
            {
                _lngenmRegularChargeType = value;
            }
        }

        public int lngenmRegularChargeSystemID
        {
            get
            {
                return _lngenmRegularChargeSystemID;
            }
            set
            {
                _lngenmRegularChargeSystemID = value;
            }
        }

        public bool blnDiscountable
        {
            get
            {
                return _blnDiscountable;
            }
            set
            {
                _blnDiscountable = value;
            }
        }

        public int lngFKLURegularChargePreviousYear
        {
            get
            {
                return _lngFKLURegularChargePreviousYear;
            }
            set
            {
                _lngFKLURegularChargePreviousYear = value;
            }
        }

        

        
	    /// <summary>
	    /// Every field is assigned explicitly even though fields already default to 0, false and
	    /// null. The "" for _strName is the only assignment here that differs from the language
	    /// default.
	    /// </summary>
	    public LURegularCharge()
				{
					_lngPKLURegularCharge = 0;
					_strName = "";
					_blnDeletable = false;
					_dblAmount = 0;
					_lngenmAmountType = 0;
					_lngenmRegularChargeType = 0;
					_lngenmRegularChargeSystemID = 0;
					_blnDiscountable = false;
					_lngFKLURegularChargePreviousYear = 0;
        }
    }
}
