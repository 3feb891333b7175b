/*
 * Carries one row of an EPS payroll status report for a company and user. It holds company
 * details, a month, year-to-date recovery and compensation figures as doubles, RTI status strings
 * and an inactivity date. Each private field is exposed through a pass-through get/set property.
 * The constructor resets keys and figures to 0, strings to "" and the date to a shared default
 * constant. The class adds nothing up itself: each figure is stored on its own, so any total, or
 * any comparison between a recovery and its compensation amount, is left to the caller.
 */
using System;
using GalneRen.Generic;
using GalneRen.Generic.Constants;



namespace IXVENOR.Lists.Table
{
    public class ReportEPSPayrollStatus
    {

        //---------YTD Report keys----------
        int _lngPKReportEPSPayrollStatus;
        /// <summary>
        /// The company and user keys are plain ints. Nothing here checks that they refer to
        /// existing rows.
        /// </summary>
        int _lngFKCompany;
        int _lngFKUser;

        //---------YTD Report Company Info----------
        string _strCompanyName;                 //The name of the company that the status is reported for
        /// <summary>
        /// Setting any of these company strings changes only this object, because each setter
        /// writes its field and nothing else. No length limit is enforced.
        /// </summary>
        string _strClientNumber;                //Client number for a specific company
        string _strSection;                     //Section number for the client
        /// <summary>
        /// The setter accepts any string for _strEPSStatus, so the words noted beside it are not
        /// enforced, and differences in case or spelling are kept.
        /// </summary>
        string _strEPSStatus;                   //Active/Dormant
        /// <summary>
        /// _lngMonth starts at 0 from the constructor and takes any int, so a reader must cope with
        /// 0 or any other value outside the months it expects.
        /// </summary>
        int _lngMonth;                          //The month the status is produced

        //---------EPS Recoveries and Compensation figures----------

        double _dblSSPRecoveryYTD;
        /// <summary>
        /// Recovery figures sit beside their matching compensation figures where one exists; SSP,
        /// CIS deductions and NIC holiday each have a single field. None is rounded or combined
        /// here, so each keeps whatever double value the caller supplied.
        /// </summary>
        double _dblSMPRecoveryYTD;          //SMP
        double _dblSMPCompYTD;              //SMPA
        double _dblOSPPRecoveryYTD;         //OSPP
        double _dblOSPPCompYTD;             //OSPPA
        double _dblASPPRecoveryYTD;         //ASPP
        double _dblASPPCompYTD;             //ASPPA
        double _dblSAPRecoveryYTD;          //SAP
        double _dblSAPCompYTD;              //SAPA
        double _dblCISDeductionsYTD;
        double _dblNICHolidayYTD;



        /// <summary>
        /// The RTI strings, inactivity date and SHPP pair follow the same rules as the fields
        /// above: independent, unchecked, and reset in the constructor.
        /// </summary>
        string _strRTIStatus;                   //RTI Status
        string _strRTISubmissionType;           //RTI Submission Type
        /// <summary>
        /// _dtmEPSInactivityDate is a DateTime, a value type, so it can never be null. An unset
        /// date is shown by the constant the constructor assigns, not by a missing value.
        /// </summary>
        DateTime _dtmEPSInactivityDate;         //EPS Inactivity Date
        /// <summary>
        /// The SHPP recovery and compensation pair follows the same pattern as the SMP, OSPP, ASPP
        /// and SAP pairs above.
        /// </summary>
        double _dblSHPPRecoveryYTD;
        double _dblSHPPCompYTD;
        /// <summary>
        /// The previous-year key is only stored and returned; no member here follows or checks it.
        /// </summary>
        int _lngFKReportEPSPayrollStatusPreviousYear;

        public int lngPKReportEPSPayrollStatus
        {
            get
            {
                return _lngPKReportEPSPayrollStatus;
            }
            set
            {
                _lngPKReportEPSPayrollStatus = value;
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

        public int lngFKUser
        {
            get
            {
                return _lngFKUser;
            }
            set
            {
                _lngFKUser = value;
            }
        }
        public string strCompanyName
        {
            get
            {
                return _strCompanyName;
            }
            set
            {
                _strCompanyName = value;
            }
        }

        public string strClientNumber
        {
            get
            {
                return _strClientNumber;
            }
            set
            {
                _strClientNumber = value;
            }
        }

        public string strSection
        {
            get
            {
                return _strSection;
            }
            set
            {
                _strSection = value;
            }
        }
        public string strEPSStatus
        {
            get
            {
                return _strEPSStatus;
            }
            set
            {
                _strEPSStatus = value;
            }
        }
        public int lngMonth
        {
            get
            {
                return _lngMonth;
            }
            set
            {
                _lngMonth = value;
            }
        }

        public double dblSSPRecoveryYTD
        {
            get
            {
                return _dblSSPRecoveryYTD;
            }
            set
            {
                _dblSSPRecoveryYTD = value;
            }
        }

        public double dblSMPRecoveryYTD
        {
            get
            {
                return _dblSMPRecoveryYTD;
            }
            set
            {
                _dblSMPRecoveryYTD = value;
            }
        }

        public double dblSMPCompYTD
        {
            get
            {
                return _dblSMPCompYTD;
            }
            set
            {
                _dblSMPCompYTD = value;
            }
        }

        public double dblOSPPRecoveryYTD
        {
            get
            {
                return _dblOSPPRecoveryYTD;
            }
            set
            {
                _dblOSPPRecoveryYTD = value;
            }
        }

        public double dblOSPPCompYTD
        {
            get
            {
                return _dblOSPPCompYTD;
            }
            set
            {
                _dblOSPPCompYTD = value;
            }
        }

        public double dblASPPRecoveryYTD
        {
            get
            {
                return _dblASPPRecoveryYTD;
            }
            set
            {
                _dblASPPRecoveryYTD = value;
            }
        }

        public double dblASPPCompYTD
        {
            get
            {
                return _dblASPPCompYTD;
            }
            set
            {
                _dblASPPCompYTD = value;
            }
        }

        public double dblSAPRecoveryYTD
        {
            get
            {
                return _dblSAPRecoveryYTD;
            }
            set
            {
                _dblSAPRecoveryYTD = value;
            }
        }

        public double dblSAPCompYTD
        {
            get
            {
                return _dblSAPCompYTD;
            }
            set
            {
                _dblSAPCompYTD = value;
            }
        }

        public double dblCISDeductionsYTD
        {
            get
            {
                return _dblCISDeductionsYTD;
            }
            set
            {
                _dblCISDeductionsYTD = value;
            }
        }

        public double dblNICHolidayYTD
        {
            get
            {
                return _dblNICHolidayYTD;
            }
            set
            {
                _dblNICHolidayYTD = value;
            }
        }

        public string strRTIStatus
        {
            get
            {
                return _strRTIStatus;
            }
            set
            {
                _strRTIStatus = value;
            }
        }
        public string strRTISubmissionType
        {
            get
            {
                return _strRTISubmissionType;
            }
            set
            {
                _strRTISubmissionType = value;
            }
        }

        public DateTime dtmEPSInactivityDate
        {
            get
            {
                return _dtmEPSInactivityDate;
            }
            set
            {
                _dtmEPSInactivityDate = value;
            }
        }

        public double dblSHPPRecoveryYTD
        {
            get
            {
                return _dblSHPPRecoveryYTD;
            }
            set
            {
                _dblSHPPRecoveryYTD = value;
            }
        }

        public double dblSHPPCompYTD
        {
            get
            {
                return _dblSHPPCompYTD;
            }
            set
            {
                _dblSHPPCompYTD = value;
            }
        }

        public int lngFKReportEPSPayrollStatusPreviousYear
        {
            get
            {
                return _lngFKReportEPSPayrollStatusPreviousYear;
            }
            set
            {
                _lngFKReportEPSPayrollStatusPreviousYear = value;
            }
        }

       


	    /// <summary>
	    /// Each field is reset in declaration order, including zeros the fields would get anyway. A
	    /// newly added field must be reset here too, or it keeps the language default; for a string
	    /// that means null instead of the "" the rest of the class uses.
	    /// </summary>
	    public ReportEPSPayrollStatus()
				{
                //---------Keys----------
                _lngPKReportEPSPayrollStatus = 0;
                _lngFKCompany =0;
                _lngFKUser = 0;

		        //---------Report Company Info----------
                _strCompanyName = "";                 //The name of the company that the status is reported for
                _strClientNumber = "";                //Client number for a specific company
                _strSection = "";                     //Section number for the client
                _strEPSStatus = "";                   //Active/Dormant
                _lngMonth = 0;                          //The month the status is produced

                //---------EPS Recoveries and Compensation figures----------

                _dblSSPRecoveryYTD = 0;
                _dblSMPRecoveryYTD = 0;          //SMP
                _dblSMPCompYTD = 0;              //SMPA
                _dblOSPPRecoveryYTD = 0;         //OSPP
                _dblOSPPCompYTD = 0;             //OSPPA
                _dblASPPRecoveryYTD = 0;         //ASPP
                _dblASPPCompYTD = 0;             //ASPPA
                _dblSAPRecoveryYTD = 0;          //SAP
                _dblSAPCompYTD = 0;              //SAPA
                _dblCISDeductionsYTD = 0;
                _dblNICHolidayYTD = 0;

                // The RTI strings start at "", so they read as empty rather than null until set.
                _strRTIStatus = "";
                _strRTISubmissionType = "";
                // This is the same clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING constant
                // PayHoliday uses for its dates. Code checking for an unset inactivity date should
                // compare against that constant.
                _dtmEPSInactivityDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                _dblSHPPRecoveryYTD = 0;
                _dblSHPPCompYTD = 0;
                _lngFKReportEPSPayrollStatusPreviousYear = 0;
             
            }

    }
}
