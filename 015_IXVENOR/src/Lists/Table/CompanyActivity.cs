/*
 * Holds four integer key values, each read and written through a public property over its own
 * private field with no checks or side effects.
 */
namespace IXVENOR.Lists.Table
{
  public class CompanyActivity
  {
    /// <summary>
    /// Backing fields for the four properties below; only the matching property reads or writes
    /// each one.
    /// </summary>
    private int _lngPKCompanyActivity;
    private int _lngFKCompany;
    private int _lngFKActivity;
    private int _lngFKCompanyActivityPreviousYear;

    public int lngPKCompanyActivity
    {
      get
      {
        return this._lngPKCompanyActivity;
      }
      set
      {
        this._lngPKCompanyActivity = value;
      }
    }

    public int lngFKCompany
    {
      get
      {
        return this._lngFKCompany;
      }
      set
      {
        this._lngFKCompany = value;
      }
    }

    public int lngFKActivity
    {
      get
      {
        return this._lngFKActivity;
      }
      set
      {
        this._lngFKActivity = value;
      }
    }

    public int lngFKCompanyActivityPreviousYear
    {
      get
      {
        return this._lngFKCompanyActivityPreviousYear;
      }
      set
      {
        this._lngFKCompanyActivityPreviousYear = value;
      }
    }

    /// <summary>
    /// Setting each property to 0 restates the int default, so a new instance holds these values
    /// with or without this constructor; the setters accept any int, negative included.
    /// </summary>
    public CompanyActivity()
    {
      this.lngPKCompanyActivity = 0;
      this.lngFKCompany = 0;
      this.lngFKActivity = 0;
      this.lngFKCompanyActivityPreviousYear = 0;
    }
  }
}
