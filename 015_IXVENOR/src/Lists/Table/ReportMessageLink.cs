using System.Linq;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Links a report message to a company, an employee or a user. Each key left at zero means no
    /// link of that kind, and nothing here requires exactly one of them to be set.
    /// </summary>
    public class ReportMessageLink
    {
        /// <summary>
        /// PK of the Report Message Link table.
        /// </summary>
        private int lng_PK_REPORT_MESSAGE_LINK;
        public int lngPKReportMessageLink
        {
            get { return (this.lng_PK_REPORT_MESSAGE_LINK); }
            set { this.lng_PK_REPORT_MESSAGE_LINK = value; }
        }
        /// <summary>
        /// FK of the Company the message is for.
        /// </summary>
        private int lng_FK_COMPANY;
        public int lngFKCompany
        {
            get { return (this.lng_FK_COMPANY); }
            set { this.lng_FK_COMPANY = value; }
        }
        /// <summary>
        /// FK of the Employee the message is for.
        /// </summary>
        private int lng_FK_EMPLOYEE;
        public int lngFKEmployee
        {
            get { return (this.lng_FK_EMPLOYEE); }
            set { this.lng_FK_EMPLOYEE = value; }
        }
        /// <summary>
        /// FK of the User the message is for.
        /// </summary>
        private int lng_FK_USER;
        public int lngFKUser
        {
            get { return (this.lng_FK_USER); }
            set { this.lng_FK_USER = value; }
        }
        /// <summary>
        /// string of the message.
        /// </summary>
        private string str_MESSAGE;
        public string strMessage
        {
            get { return (this.str_MESSAGE); }
            set { this.str_MESSAGE = value; }
        }
        /// <summary>
        /// FK of the FK of the Report Message Link table for the previous year.
        /// </summary>
        private int lng_FK_REPORT_MESSAGE_LINK_PREVIOUS_YEAR;
        /// <summary>
        /// Zero means no linked row from the previous year, since the constructor starts it at
        /// zero.
        /// </summary>
        public int lngFKReportMessageLinkPreviousYear
        {
            get { return (this.lng_FK_REPORT_MESSAGE_LINK_PREVIOUS_YEAR); }
            set { this.lng_FK_REPORT_MESSAGE_LINK_PREVIOUS_YEAR = value; }
        }
        /// <summary>
        /// Constructor for the clsReportMessageLink class.
        /// </summary>
        public ReportMessageLink()
        {
            //Remember - Use the defaults from the clsGeneric_Constants object...
            this.lngPKReportMessageLink = 0;
            this.lngFKCompany = 0;
            this.lngFKEmployee = 0;
            this.lngFKUser = 0;
            // Starts as an empty string rather than null, so an unset message can be read and
            // joined without a null check.
            this.strMessage = "";
            this.lngFKReportMessageLinkPreviousYear = 0;
        }
    }
}
