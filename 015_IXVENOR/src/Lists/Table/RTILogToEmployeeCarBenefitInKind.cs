/*
 * Holds one link row that ties lngFKRTILog to an employee car benefit-in-kind entry and a pay car
 * benefit-in-kind entry. It also carries a check sum string and a previous-year link. Each value
 * sits behind a get/set property that does no checking.
 */
namespace IXVENOR.Lists.Table
{
    public class RTILogToEmployeeCarBenefitInKind
    {
        private int intpkprilogtoemployeecarbenefitinkind;
        private int intfkprilog;
        private int intfkemployeecarbenefitinkind;
        private string strchecksum;
        private int intfkpaycarbenefitinkind;
        private int intfkprilogtoemployeecarbein_kpreviousyear;

        /// <summary>
        /// The property names say RTILog while the backing fields say prilog. Each property still
        /// reads and writes the field it names in its own body.
        /// </summary>
        public int lngPKRTILogToEmployeeCarBenefitInKind
        {
            get { return intpkprilogtoemployeecarbenefitinkind; }
            set { intpkprilogtoemployeecarbenefitinkind = value; }
        }
        public int lngFKRTILog
        {
            get { return intfkprilog; }
            set { intfkprilog = value; }
        }
        public int lngFKEmployeeCarBenefitInKind
        {
            get { return intfkemployeecarbenefitinkind; }
            set { intfkemployeecarbenefitinkind = value; }
        }
        public string strCheckSum
        {
            get { return strchecksum; }
            set { strchecksum = value; }
        }
        public int lngFKPayCarBenefitInKind
        {
            get { return intfkpaycarbenefitinkind; }
            set { intfkpaycarbenefitinkind = value; }
        }
        /// <summary>
        /// This property is backed by intfkprilogtoemployeecarbein_kpreviousyear, whose spelling
        /// differs from the property name.
        /// </summary>
        public int lngFKRTILogToEmployeeCarBenefitInKindPreviousYear
        {
            get { return intfkprilogtoemployeecarbein_kpreviousyear; }
            set { intfkprilogtoemployeecarbein_kpreviousyear = value; }
        }
        /// <summary>
        /// strCheckSum starts empty, and nothing here computes it from the other fields. It holds
        /// whatever text a caller assigns.
        /// </summary>
        public RTILogToEmployeeCarBenefitInKind()
        {
            lngPKRTILogToEmployeeCarBenefitInKind = 0;
            lngFKRTILog = 0;
            lngFKEmployeeCarBenefitInKind = 0;
            strCheckSum = "";
            lngFKPayCarBenefitInKind = 0;
            lngFKRTILogToEmployeeCarBenefitInKindPreviousYear = 0;
        }
    }
}
