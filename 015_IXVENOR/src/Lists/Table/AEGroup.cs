/*
 * Holds one row of group data as auto-implemented properties: integer keys and status codes plus
 * string name, reference and ID fields, with no validation or other behaviour.
 */
namespace IXVENOR.Lists.Table
{
  public class AEGroup
  {
    public int lngPKAEGroup { get; set; }

    public string strAEGroup { get; set; }

    public int lngFKCompany { get; set; }

    public string strNestGroupReference { get; set; }

    public int lngenmPortalRowStatus { get; set; }

    public int lngWPKAEGroup { get; set; }

    public int lngFKAEGroupPreviousYear { get; set; }

    public int lngenmPortalStatus { get; set; }

    public string strID { get; set; }

    /// <summary>
    /// Strings become "" instead of their default null, while the int assignments only restate the
    /// default 0.
    /// </summary>
    public AEGroup()
    {
      this.lngPKAEGroup = 0;
      this.strAEGroup = "";
      this.lngFKCompany = 0;
      this.strNestGroupReference = "";
      this.lngenmPortalRowStatus = 0;
      this.lngWPKAEGroup = 0;
      this.lngFKAEGroupPreviousYear = 0;
      this.lngenmPortalStatus = 0;
      this.strID = "";
    }
  }
}
