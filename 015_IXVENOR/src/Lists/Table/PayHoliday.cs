/*
 * Holds one holiday record linked to a pay key as a mutable object. Its private fields cover keys,
 * a start and end date, a holiday-hours flag, and double balances for allowance, holiday taken and
 * holiday pay credits, each exposed through a pass-through get/set property. The constructor seeds
 * numbers with 0, flags with false, the string with "" and both dates with a shared default
 * constant. Nothing here computes or reconciles the balances. Setting one field never changes
 * another, so any totals across them are kept by the caller.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class PayHoliday
    {

        //---------Table Keys----------
        int _lngPKPayHoliday;

        //---------Foreign Keys----------
        int _lngFKPay;

        //---------Non-Work Fields----------
        DateTime _dtmStartDate;
        /// <summary>
        /// These fields use DateTime through the using System directive, while the properties below
        /// spell out System.DateTime. Both name the same struct, so removing the directive would
        /// affect only these declarations. Nothing checks that the end date falls on or after the
        /// start date.
        /// </summary>
        DateTime _dtmEndDate;
        bool _blnHolidayHours;
        /// <summary>
        /// The balances from here down are doubles with no rounding or range check, so a negative
        /// allowance or taken figure is stored and returned as given.
        /// </summary>
        double _dblHolsAllowance;
        double _dblHolidayTaken;
        double _dblBFHolidayTaken;
        double _dblHolidayGPPer;                    //added 8.12.05, Used in the calculation of Accrued Holiday, See Bug 17113
        double _dblHolidayPayCreditsTaken;          //added 15/1/07, ref Bug No.16096
        double _dblBFHolidayPayCreditsAccrued;      //added 15/1/07, ref Bug No.16096
        double _dblBFHolidayPayCreditsTaken;        //added 15/1/07, ref Bug No.16096
        double _dblHolidayPayCreditsAccruedThisPeriod;  //added 15/1/07, ref Bug No.16096
        double _dblHolidayCreditsAdjustment;        //added 15/1/07, ref Bug No.16096
        double _dblBFHolCreditsAdjustment;          //added 15/1/07, ref Bug No.16096
        /// <summary>
        /// _blnReleaseHolCreds is only stored and returned; no member of this class acts on its
        /// value.
        /// </summary>
        bool _blnReleaseHolCreds;                   //added 15/1/07, ref Bug No.16096


        //---------WORK Keys----------
        int _lngFKEmployeeHoliday;                  //Used for CasualPartTimers and for EmployeeHolidayVariable.
        /// <summary>
        /// Being a plain string rather than a Guid, _strID passes through its property with no
        /// parsing, format or length check.
        /// </summary>
        string _strID;                              //OLD VARCHAR (50) GUID




        //---------Properties Block----------
        public int lngPKPayHoliday
        {
            get
            {
                return _lngPKPayHoliday;
            }
            set
            {
                _lngPKPayHoliday = value;
            }
        }

        public int lngFKPay
        {
            get
            {
                return _lngFKPay;
            }
            set
            {
                _lngFKPay = value;
            }
        }
            public System.DateTime dtmStartDate
        {
            get
            {
                return _dtmStartDate;
            }
            set
            {
                _dtmStartDate = value;
            }
        }

            public System.DateTime dtmEndDate
        {
            get
            {
                return _dtmEndDate;
            }
            set
            {
                _dtmEndDate = value;
            }
        }

            public bool blnHolidayHours
        {
            get
            {
                return _blnHolidayHours;
            }
            set
            {
                _blnHolidayHours = value;
            }
        }

            public double dblHolsAllowance
        {
            get
            {
                return _dblHolsAllowance;
            }
            set
            {
                _dblHolsAllowance = value;
            }
        }

            public double dblHolidayTaken
        {
            get
            {
                return _dblHolidayTaken;
            }
            set
            {
                _dblHolidayTaken = value;
            }
        }

            public double dblBFHolidayTaken
        {
            get
            {
                return _dblBFHolidayTaken;
            }
            set
            {
                _dblBFHolidayTaken = value;
            }
        }

            public double dblHolidayGPPer
        {
            get
            {
                return _dblHolidayGPPer;
            }
            set
            {
                _dblHolidayGPPer = value;
            }
        }

            public double dblHolidayPayCreditsTaken
        {
            get
            {
                return _dblHolidayPayCreditsTaken;
            }
            set
            {
                _dblHolidayPayCreditsTaken = value;
            }
        }

            public double dblBFHolidayPayCreditsAccrued
        {
            get
            {
                return _dblBFHolidayPayCreditsAccrued;
            }
            set
            {
                _dblBFHolidayPayCreditsAccrued = value;
            }
        }

            public double dblBFHolidayPayCreditsTaken
        {
            get
            {
                return _dblBFHolidayPayCreditsTaken;
            }
            set
            {
                _dblBFHolidayPayCreditsTaken = value;
            }
        }

            public double dblHolidayPayCreditsAccruedThisPeriod
        {
            get
            {
                return _dblHolidayPayCreditsAccruedThisPeriod;
            }
            set
            {
                _dblHolidayPayCreditsAccruedThisPeriod = value;
            }
        }

            public double dblHolidayCreditsAdjustment
        {
            get
            {
                return _dblHolidayCreditsAdjustment;
            }
            set
            {
                _dblHolidayCreditsAdjustment = value;
            }
        }

            public double dblBFHolCreditsAdjustment
        {
            get
            {
                return _dblBFHolCreditsAdjustment;
            }
            set
            {
                _dblBFHolCreditsAdjustment = value;
            }
        }

            public bool blnReleaseHolCreds
        {
            get
            {
                return _blnReleaseHolCreds;
            }
            set
            {
                _blnReleaseHolCreds = value;
            }
        }

    
        public int lngFKEmployeeHoliday
        {
            get
            {
                return _lngFKEmployeeHoliday;
            }
            set
            {
                _lngFKEmployeeHoliday = value;
            }
        }

        public string strID
        {
            get
            {
                return _strID;
            }
            set
            {
                _strID = value;
            }
        }

     

	    /// <summary>
	    /// A new record reports zero for every balance and false for both flags until a caller sets
	    /// them, because each field is assigned explicitly below.
	    /// </summary>
	    public PayHoliday()
				{
					_lngPKPayHoliday = 0;
					_lngFKPay = 0;
					// Both dates take clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING instead of
					// the DateTime default. An unset date therefore reads as that constant, and
					// code looking for an unset date should compare against the same constant.
					_dtmStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					_dtmEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					_blnHolidayHours = false;
					_dblHolsAllowance = 0;
					_dblHolidayTaken = 0;
					_dblBFHolidayTaken = 0;
					_dblHolidayGPPer = 0;
					_dblHolidayPayCreditsTaken = 0;
					_dblBFHolidayPayCreditsAccrued = 0;
					_dblBFHolidayPayCreditsTaken = 0;
					_dblHolidayPayCreditsAccruedThisPeriod = 0;
					_dblHolidayCreditsAdjustment = 0;
					_dblBFHolCreditsAdjustment = 0;
					_blnReleaseHolCreds = false;
					_lngFKEmployeeHoliday = 0;
					_strID = "";
        }
    }
}
