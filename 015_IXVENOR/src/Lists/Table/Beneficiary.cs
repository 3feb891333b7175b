/*
 * Holds one beneficiary row as settable properties: integer keys and links, a name, four address
 * lines, postcode, phone, email, several scheme reference strings and true/false flags. It has no
 * behaviour beyond its constructor, which gives every property a non-null starting value.
 */
namespace IXVENOR.Lists.Table
{
  public class Beneficiary
  {
    public int lngPKBeneficiary { get; set; }
    /// <summary>
    /// Key and link fields are non-nullable ints, so a new record reads 0 here until a caller
    /// assigns a value.
    /// </summary>
    public int lngFKBankAccount { get; set; }
    public bool blnPensions { get; set; }
    public string strBeneficiary { get; set; }
    public string strAddress1 { get; set; }
    public string strAddress2 { get; set; }
    public string strAddress3 { get; set; }
    public string strAddress4 { get; set; }
    public string strPostcode { get; set; }
    public string strPhoneNumber { get; set; }
    public string strEmail { get; set; }
    public bool blnDefaultRecord { get; set; }
    public string strNOWScheme { get; set; }
    public string strNOWSchemeCategory { get; set; }
    public string strNOWPayPointCode { get; set; }
    public string strNOWEmployerIdentifier { get; set; }
    public string strNOWSchemeIndicator { get; set; }
    public string strNESTEmployerRef { get; set; }
    public int lngFKBeneficiaryType { get; set; }
    public int lngWPKBeneficiary { get; set; }
    public int lngenmPortalRowStatus { get; set; }
    public bool blnLocked { get; set; }
    public int lngFKBeneficiaryPreviousYear { get; set; }
    public string strID { get; set; }

    /// <summary>
    /// Sets every string to "" and every int and bool to 0 or false. A fresh instance therefore
    /// never holds a null string, so code such as strAddress4.Length does not throw before
    /// population.
    /// </summary>
    public Beneficiary()
    {
      lngPKBeneficiary = 0;
      lngFKBankAccount = 0;
      blnPensions = false;
      strBeneficiary = "";
      strAddress1 = "";
      strAddress2 = "";
      strAddress3 = "";
      strAddress4 = "";
      strPostcode = "";
      strPhoneNumber = "";
      strEmail = "";
      blnDefaultRecord = false;
      strNOWScheme = "";
      strNOWSchemeCategory = "";
      strNOWPayPointCode = "";
      strNOWEmployerIdentifier = "";
      strNOWSchemeIndicator = "";
      strNESTEmployerRef = "";
      lngFKBeneficiaryType = 0;
      lngWPKBeneficiary = 0;
      lngenmPortalRowStatus = 0;
      blnLocked = false;
      lngFKBeneficiaryPreviousYear = 0;
      // Unlike the integer keys above, this identifier is a string and starts empty.
      strID = "";
    }
  }
}
