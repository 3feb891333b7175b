using System.Linq;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// One row of the pay anomaly report. All text fields start as empty strings, never null, so
    /// callers can concatenate or compare them without null checks.
    /// </summary>
    public class ReportPayAnomaly
    {
        /// <summary>
        /// PK of the Report Pay Anomaly table.
        /// </summary>
        private int lng_PK_REPORT_PAY_ANOMALY;
        public int lngPKReportPayAnomaly
        {
            get { return (this.lng_PK_REPORT_PAY_ANOMALY); }
            set { this.lng_PK_REPORT_PAY_ANOMALY = value; }
        }
        /// <summary>
        /// The Employee - Cert#, Pensioner# or User Name as required
        /// </summary>
        private string str_EMPLOYEE;
        /// <summary>
        /// Holds whichever identifier suits the employee, such as a certificate number, pensioner
        /// number or user name. Its format therefore varies from row to row and should not be
        /// parsed as one kind.
        /// </summary>
        public string strEmployee
        {
            get { return (this.str_EMPLOYEE); }
            set { this.str_EMPLOYEE = value; }
        }
        /// <summary>
        /// The Staff Number for a Supervisor Employee
        /// </summary>
        private string str_STAFF_NUMBER;
        /// <summary>
        /// Filled only for supervisor employees and left empty for all others.
        /// </summary>
        public string strStaffNumber
        {
            get { return (this.str_STAFF_NUMBER); }
            set { this.str_STAFF_NUMBER = value; }
        }
        /// <summary>
        /// The Pay Anomaly Description
        /// </summary>
        private string str_ANOMALY;
        public string strAnomaly
        {
            get { return (this.str_ANOMALY); }
            set { this.str_ANOMALY = value; }
        }
        /// <summary>
        /// The Company Name - particularly for Lond Gov AEs
        /// </summary>
        private string str_COMPANY_NAME;
        public string strCompanyName
        {
            get { return (this.str_COMPANY_NAME); }
            set { this.str_COMPANY_NAME = value; }
        }
        /// <summary>
        /// The Client Code
        /// </summary>
        private string str_CLIENT_CODE;
        public string strClientCode
        {
            get { return (this.str_CLIENT_CODE); }
            set { this.str_CLIENT_CODE = value; }
        }
        /// <summary>
        /// FK of the User (Staff) the Report Pay Anomaly is linked to.
        /// </summary>
        private int lng_FK_USER;
        public int lngFKUser
        {
            get { return (this.lng_FK_USER); }
            set { this.lng_FK_USER = value; }
        }
        /// <summary>
        /// The Extended Company Name - used for organising the sql
        /// </summary>
        private string str_COMP_NAME_EXTENDED;
        /// <summary>
        /// Used when ordering the report query rather than for display. Changing its contents
        /// changes the row order.
        /// </summary>
        public string strCompNameExtended
        {
            get { return (this.str_COMP_NAME_EXTENDED); }
            set { this.str_COMP_NAME_EXTENDED = value; }
        }
        /// <summary>
        /// Constructor for the clsReportPayAnomaly class.
        /// </summary>
        public ReportPayAnomaly()
        {
            //Remember - Use the defaults from the clsGeneric_Constants object...
            this.lngPKReportPayAnomaly = 0;
            this.strEmployee = "";
            this.strStaffNumber = "";
            this.strAnomaly = "";
            this.strCompanyName = "";
            this.strClientCode = "";
            // Zero means the row is not linked to a user.
            this.lngFKUser = 0;
            this.strCompNameExtended = "";
        }
    }
}
