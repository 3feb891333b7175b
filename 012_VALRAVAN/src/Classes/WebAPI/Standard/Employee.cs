namespace VALRAVAN.Classes.WebAPI.Standard
{
    /// <summary>
    /// An employee as the portal holds it. Its values are copied in from a local row by column name.
    /// </summary>
    public class Employee
    {
        public int lngPKEmployee { get; set; }
        public int lngWPKEmployee { get; set; }
        public int lngWFKCompany { get; set; }
        public string strSurname { get; set; }
        public string strForenames { get; set; }
        public string strNINumber { get; set; }
        public string strCurTaxCode { get; set; }
        public string strForeignCountry { get; set; }
        public bool blnIsUkResident { get; set; }
    }
}
