/*
 * Holds one PayAbsence row as a plain mutable object with pass-through properties. The constructor
 * starts both dates at clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, the description at an
 * empty string and the rest at zero or false.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class PayAbsence
    {
        // Private variables
        int mPayAbsence;
        int mPay;
        DateTime mAbsenceStartDate;
        /// <summary>
        /// The end date is stored independently of the start date, and nothing here checks their
        /// order.
        /// </summary>
        DateTime mAbsenceEndDate;
        /// <summary>
        /// An int, so only whole hours can be stored; holding a fractional value needs a type
        /// change here and in lngAbsenceHours.
        /// </summary>
        int mAbsenceHours;
        bool mblnAbsenceAuthorised;
        string mstrAbsenceDescription;
        /// <summary>
        /// mEmployeeAbsence backs the property lngFKEmployeeAbsence.
        /// </summary>
        int mEmployeeAbsence;

        public int lngPKPayAbsence
        {
            get { return mPayAbsence; }
            set { mPayAbsence = value; }
        }
        public int lngFKPay
        {
            get { return mPay; }
            set { mPay = value; }
        }
        public DateTime dtmAbsenceStartDate
        {
            get { return mAbsenceStartDate; }
            set { mAbsenceStartDate = value; }
        }
        public DateTime dtmAbsenceEndDate
        {
            get { return mAbsenceEndDate; }
            set { mAbsenceEndDate = value; }
        }
        public int lngAbsenceHours
        {
            get { return mAbsenceHours; }
            set { mAbsenceHours = value; }
        }
        public bool blnAbsenceAuthorised
        {
            get { return mblnAbsenceAuthorised; }
            set { mblnAbsenceAuthorised = value; }
        }
        public string strAbsenceDescription
        {
            get { return mstrAbsenceDescription; }
            set { mstrAbsenceDescription = value; }
        }
        public int lngFKEmployeeAbsence
        {
            get { return mEmployeeAbsence; }
            set { mEmployeeAbsence = value; }
        }

        public PayAbsence()
        {
            lngPKPayAbsence = 0;
            lngFKPay = 0;
            dtmAbsenceStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmAbsenceEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngAbsenceHours = 0;
            blnAbsenceAuthorised = false;
            // Empty rather than null, so the description can be read without a null check.
            strAbsenceDescription = "";
            lngFKEmployeeAbsence = 0;
        }


    }

}
