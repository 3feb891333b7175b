/*
 * Records one user's settings for one company: a row key, user and company keys, six flags named
 * for employee and company view, edit, back-process and delete rights, two int values for actions
 * after a payslip and after a P32, and a previous-year key. Every property is a plain get/set over
 * a private field, so the class enforces nothing itself. For example, edit may be true while view
 * is false.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class UserCompany
    {
        private int mlngPKUserCompany;
        private int mlngFKUser;
        private int mlngFKCompany;
        /// <summary>
        /// These flags are independent booleans; whatever permission meaning they carry is applied
        /// by the code that reads them, not here.
        /// </summary>
        private Boolean mblnEmployeeView;
        private Boolean mblnEmployeeEdit;
        private Boolean mblnEmployeeBackProcess;
        private Boolean mblnEmployeeDelete;
        private Boolean mblnCompanyView;
        private Boolean mblnCompanyEdit;
        /// <summary>
        /// Plain ints with no range check; any mapping to named actions lives outside this class.
        /// </summary>
        private int mlngRTIActionAfterPayslip;
        private int mlngRTIActionAfterP32;
        private int mlngFKUserCompanyPreviousYear;

        public int lngPKUserCompany
        {
            get { return mlngPKUserCompany; }
            set { mlngPKUserCompany = value; }
        }

        public int lngFKUser
        {
            get { return mlngFKUser; }
            set { mlngFKUser = value; }
        }

        public int lngFKCompany
        {
            get { return mlngFKCompany; }
            set { mlngFKCompany = value; }
        }

        public Boolean blnEmployeeView
        {
            get { return mblnEmployeeView; }
            set { mblnEmployeeView = value; }
        }

        public Boolean blnEmployeeEdit
        {
            get { return mblnEmployeeEdit; }
            set { mblnEmployeeEdit = value; }
        }

        public Boolean blnEmployeeBackProcess
        {
            get { return mblnEmployeeBackProcess; }
            set { mblnEmployeeBackProcess = value; }
        }

        public Boolean blnEmployeeDelete
        {
            get { return mblnEmployeeDelete; }
            set { mblnEmployeeDelete = value; }
        }

        public Boolean blnCompanyView
        {
            get { return mblnCompanyView; }
            set { mblnCompanyView = value; }
        }

        public Boolean blnCompanyEdit
        {
            get { return mblnCompanyEdit; }
            set { mblnCompanyEdit = value; }
        }

        public int lngRTIActionAfterPayslip
        {
            get { return mlngRTIActionAfterPayslip; }
            set { mlngRTIActionAfterPayslip = value; }
        }

        public int lngRTIActionAfterP32
        {
            get { return mlngRTIActionAfterP32; }
            set { mlngRTIActionAfterP32 = value; }
        }

        public int lngFKUserCompanyPreviousYear
        {
            get { return mlngFKUserCompanyPreviousYear; }
            set { mlngFKUserCompanyPreviousYear = value; }
        }

        /// <summary>
        /// A new row grants nothing: all six flags start false, and both action values and all keys
        /// start at 0.
        /// </summary>
        public UserCompany()
        {
            lngPKUserCompany = 0;
            lngFKUser = 0;
            lngFKCompany = 0;
            blnEmployeeView = false;
            blnEmployeeEdit = false;
            blnEmployeeBackProcess = false;
            blnEmployeeDelete = false;
            blnCompanyView = false;
            blnCompanyEdit = false;
            lngRTIActionAfterPayslip = 0;
            lngRTIActionAfterP32 = 0;
            lngFKUserCompanyPreviousYear = 0;
        }
    }
}
