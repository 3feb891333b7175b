/*
 * Holds one EmployeeSharedPL record as a plain mutable object, with each private field exposed
 * through a public property whose getter and setter pass the value through unchanged. The
 * constructor starts numbers at zero, flags at false, strFPSStatus at an empty string and each of
 * the five dates at clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING. A fresh instance therefore
 * holds no null string, and callers fill in the values they need afterwards.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class EmployeeSharedPL
    {
        // Private variables
        int mEmployeeSharedPL;
        int mFKEmployee;
        /// <summary>
        /// mPartnerDetails backs lngFKPartnerDetails, and mEmployeeSharedPLPreviousYear backs
        /// lngFKEmployeeSharedPLPreviousYear; the property names add prefixes that the field names
        /// lack.
        /// </summary>
        int mPartnerDetails;
        DateTime mDOBorAdoptionCertIssued;
        bool mAdoption;
        DateTime mExpectedDateofBirthOrAdoption;
        DateTime mActualDateofBirthOrAdoption;
        /// <summary>
        /// The start and stop dates are stored independently, and nothing here keeps the stop date
        /// at or after the start date.
        /// </summary>
        DateTime mLeaveStartDate;
        DateTime mLeaveStopDate;
        bool mDeclarationProvided;
        int mBasicPayAdjustmentType;
        /// <summary>
        /// Both doubles are stored as given, with no rounding or range check.
        /// </summary>
        double mAverageWeeklyEarnings;
        double mLELofCurrentTaxYear;
        int mFKRTILog;
        string mFPSStatus;
        int mEmployeeSharedPLPreviousYear;

        public int lngPKEmployeeSharedPL
        {
            get { return mEmployeeSharedPL; }
            set { mEmployeeSharedPL = value; }
        }
        public int lngFKEmployee
        {
            get { return mFKEmployee; }
            set { mFKEmployee = value; }
        }
        public int lngFKPartnerDetails
        {
            get { return mPartnerDetails; }
            set { mPartnerDetails = value; }
        }
        public DateTime dtmDOBorAdoptionCertIssued
        {
            get { return mDOBorAdoptionCertIssued; }
            set { mDOBorAdoptionCertIssued = value; }
        }
        public bool blnAdoption
        {
            get { return mAdoption; }
            set { mAdoption = value; }
        }
        public DateTime dtmExpectedDateofBirthOrAdoption
        {
            get { return mExpectedDateofBirthOrAdoption; }
            set { mExpectedDateofBirthOrAdoption = value; }
        }
        public DateTime dtmActualDateofBirthOrAdoption
        {
            get { return mActualDateofBirthOrAdoption; }
            set { mActualDateofBirthOrAdoption = value; }
        }
        public DateTime dtmLeaveStartDate
        {
            get { return mLeaveStartDate; }
            set { mLeaveStartDate = value; }
        }
        public DateTime dtmLeaveStopDate
        {
            get { return mLeaveStopDate; }
            set { mLeaveStopDate = value; }
        }
        public bool blnDeclarationProvided
        {
            get { return mDeclarationProvided; }
            set { mDeclarationProvided = value; }
        }
        public int lngBasicPayAdjustmentType
        {
            get { return mBasicPayAdjustmentType; }
            set { mBasicPayAdjustmentType = value; }
        }
        public double dblAverageWeeklyEarnings
        {
            get { return mAverageWeeklyEarnings; }
            set { mAverageWeeklyEarnings = value; }
        }
        /// <summary>
        /// The property spells Of with a capital O while the field uses lowercase of; other code
        /// must use the property's spelling.
        /// </summary>
        public double dblLELOfCurrentTaxYear
        {
            get { return mLELofCurrentTaxYear; }
            set { mLELofCurrentTaxYear = value; }
        }
        public int lngFKRTILog
        {
            get { return mFKRTILog; }
            set { mFKRTILog = value; }
        }
        public string strFPSStatus
        {
            get { return mFPSStatus; }
            set { mFPSStatus = value; }
        }
        public int lngFKEmployeeSharedPLPreviousYear
        {
            get { return mEmployeeSharedPLPreviousYear; }
            set { mEmployeeSharedPLPreviousYear = value; }
        }

        /// <summary>
        /// Assigns through the properties. The int, bool and double lines repeat the language
        /// defaults, but the date lines replace DateTime.MinValue with the shared constant. As a
        /// result, an unset date compares equal to
        /// clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING.
        /// </summary>
        public EmployeeSharedPL()
        {
            lngPKEmployeeSharedPL = 0;
            lngFKEmployee = 0;
            lngFKPartnerDetails = 0;
            dtmDOBorAdoptionCertIssued = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnAdoption = false;
            dtmExpectedDateofBirthOrAdoption = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmActualDateofBirthOrAdoption = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmLeaveStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmLeaveStopDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnDeclarationProvided = false;
            lngBasicPayAdjustmentType = 0;
            dblAverageWeeklyEarnings = 0d;
            dblLELOfCurrentTaxYear = 0d;
            lngFKRTILog = 0;
            // The status text starts as an empty string rather than null.
            strFPSStatus = "";
            lngFKEmployeeSharedPLPreviousYear = 0;
        }

    }

}
