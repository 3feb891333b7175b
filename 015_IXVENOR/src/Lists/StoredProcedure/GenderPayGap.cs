/*
 * Holds one row of pay data with a person's name, a gender code, a company key and a pay date,
 * each as a plain read/write property. There is no constructor, so until they are assigned the
 * numbers read 0, the strings read null and dtmPayDate reads DateTime.MinValue, unlike the Table
 * classes, which start their strings empty.
 */
using System;

namespace IXVENOR.Lists.StoredProcedure
{
    public class GenderPayGap
    {
        private int _lngPKPay;
        /// <summary>
        /// The class never derives pay, hours or rate from one another: setting hours to 37.5 and
        /// rate to 10 leaves dblBasicPay at whatever it held, for example 0, not 375.
        /// </summary>
        private double _dblBasicPay;
        private double _dblBasicHrs;
        private double _dblBasicRate;
        private string _strSurname;
        private string _strForenames;
        private int _lngGender;
        private int _lngFKCompany;
        private DateTime _dtmPayDate;
        public int lngPKPay
        {
            get { return _lngPKPay; }
            set { _lngPKPay = value; }
        }
        public double dblBasicPay
        {
            get { return _dblBasicPay; }
            set { _dblBasicPay = value; }
        }
        public double dblBasicHrs
        {
            get { return _dblBasicHrs; }
            set { _dblBasicHrs = value; }
        }
        public double dblBasicRate
        {
            get { return _dblBasicRate; }
            set { _dblBasicRate = value; }
        }
        public string strSurname
        {
            get { return _strSurname; }
            set { _strSurname = value; }
        }
        public string strForenames
        {
            get { return _strForenames; }
            set { _strForenames = value; }
        }
        public int lngGender
        {
            get { return _lngGender; }
            set { _lngGender = value; }
        }
        public int lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }
        public DateTime dtmPayDate
        {
            get { return _dtmPayDate; }
            set { _dtmPayDate = value; }
        }
    }
}
