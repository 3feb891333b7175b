/*
 * Holds one payroll group row, a name linked to a company key, as a mutable object whose private
 * fields are exposed through pass-through get/set properties. The constructor sets every int to 0
 * and both strings to "". The setters store values without checks, so the class never rejects a
 * duplicate name or an unknown company key.
 */
namespace IXVENOR.Lists.Table
{
    public class PayrollGroup
    {

        //---------Table Keys----------
        int _lngPKPayrollGroup;

        //---------Foreign Keys----------
        int _lngFKCompany;

        //---------Non-Work Fields----------
        string _strPayrollGroupName;

        //---------WORK Keys----------
        int _lngenmPortalStatus;
        /// <summary>
        /// _lngWPKPayrollGroup is a separate int from _lngPKPayrollGroup. No code here copies one
        /// into the other, so each must be set on its own.
        /// </summary>
        int _lngWPKPayrollGroup;
        int _lngFKPayrollGroupPreviousYear;
        string _strID;           //OLD VARCHAR (50) GUID




        //---------Properties Block----------
        public int lngPKPayrollGroup
        {
            get
            {
                return _lngPKPayrollGroup;
            }
            set
            {
                _lngPKPayrollGroup = value;
            }
        }

        public int lngFKCompany
        {
            get
            {
                return _lngFKCompany;
            }
            set
            {
                _lngFKCompany = value;
            }
        }
            public string strPayrollGroupName
        {
            get
            {
                return _strPayrollGroupName;
            }
            set
            {
                _strPayrollGroupName = value;
            }
        }

        /// <summary>
        /// lngenmPortalStatus is a plain int rather than an enum type, so any value can be stored.
        /// It reads 0 until set.
        /// </summary>
        public int lngenmPortalStatus
        {
            get
            {
                return _lngenmPortalStatus;
            }
            set
            {
                _lngenmPortalStatus = value;
            }
        }

        public int lngWPKPayrollGroup
        {
            get
            {
                return _lngWPKPayrollGroup;
            }
            set
            {
                _lngWPKPayrollGroup = value;
            }
        }

        public int lngFKPayrollGroupPreviousYear
        {
            get
            {
                return _lngFKPayrollGroupPreviousYear;
            }
            set
            {
                _lngFKPayrollGroupPreviousYear = value;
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
	    /// Starting _strID and the name at "" lets callers read them before they are set without
	    /// meeting null.
	    /// </summary>
	    public PayrollGroup()
				{
					_lngPKPayrollGroup = 0;
					_lngFKCompany = 0;
					_strPayrollGroupName = "";
					_lngenmPortalStatus = 0;
					_lngWPKPayrollGroup = 0;
					_lngFKPayrollGroupPreviousYear = 0;
					_strID = "";
        }
    }
}
