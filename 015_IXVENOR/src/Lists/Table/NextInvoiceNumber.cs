/*
 * Holds four integers, each a plain property over its own private field with no behaviour.
 */
namespace IXVENOR.Lists.Table
{
  public class NextInvoiceNumber
  {
    private int _lngPKNextInvoiceNumber;
    private int _lngFKCompany;
    private int _lngNextInvoiceNumber;
    private int _lngFKNextInvoiceNumberPreviousYear;

    public int lngPKNextInvoiceNumber
    {
      get
      {
        return this._lngPKNextInvoiceNumber;
      }
      set
      {
        this._lngPKNextInvoiceNumber = value;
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

    /// <summary>
    /// Only stored and returned: reading it does not advance it, so moving on to the next number
    /// must be done by whoever sets it; it starts at 0 and accepts any int.
    /// </summary>
    public int lngNextInvoiceNumber
    {
      get
      {
        return this._lngNextInvoiceNumber;
      }
      set
      {
        this._lngNextInvoiceNumber = value;
      }
    }

    public int lngFKNextInvoiceNumberPreviousYear
    {
      get
      {
        return this._lngFKNextInvoiceNumberPreviousYear;
      }
      set
      {
        this._lngFKNextInvoiceNumberPreviousYear = value;
      }
    }

    public NextInvoiceNumber()
    {
      this.lngPKNextInvoiceNumber = 0;
      this.lngFKCompany = 0;
      this.lngNextInvoiceNumber = 0;
      this.lngFKNextInvoiceNumberPreviousYear = 0;
    }
  }
}
