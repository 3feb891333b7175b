/*
 * Holds seven values for one record, integer keys and four double amounts, each stored by its
 * property in a private field without checks.
 */
namespace IXVENOR.Lists.Table
{
  public class EndOfYearPayAEO
  {
    private int _lngPKEndOfYearPayAEO;
    private int _lngFKEmployeeAEO;
    /// <summary>
    /// Four double amounts; any sign is accepted, and binary floating point stores decimal figures
    /// such as 0.01 only approximately.
    /// </summary>
    private double _dblBFLoanAmount;
    private double _dblBFLoanDeduction;
    private double _dblCFDeficitAmount;
    private double _dblCFPERAmount;
    private int _lngFKEndOfYearPayAEOPreviousYear;

    public int lngPKEndOfYearPayAEO
    {
      get
      {
        return this._lngPKEndOfYearPayAEO;
      }
      set
      {
        this._lngPKEndOfYearPayAEO = value;
      }
    }

    public int lngFKEmployeeAEO
    {
      get
      {
        return this._lngFKEmployeeAEO;
      }
      set
      {
        this._lngFKEmployeeAEO = value;
      }
    }

    public double dblBFLoanAmount
    {
      get
      {
        return this._dblBFLoanAmount;
      }
      set
      {
        this._dblBFLoanAmount = value;
      }
    }

    /// <summary>
    /// Not compared with dblBFLoanAmount, so a deduction larger than the amount is stored as given.
    /// </summary>
    public double dblBFLoanDeduction
    {
      get
      {
        return this._dblBFLoanDeduction;
      }
      set
      {
        this._dblBFLoanDeduction = value;
      }
    }

    public double dblCFDeficitAmount
    {
      get
      {
        return this._dblCFDeficitAmount;
      }
      set
      {
        this._dblCFDeficitAmount = value;
      }
    }

    public double dblCFPERAmount
    {
      get
      {
        return this._dblCFPERAmount;
      }
      set
      {
        this._dblCFPERAmount = value;
      }
    }

    /// <summary>
    /// Integer that stays 0 until a caller sets it; the class does not check its value.
    /// </summary>
    public int lngFKEndOfYearPayAEOPreviousYear
    {
      get
      {
        return this._lngFKEndOfYearPayAEOPreviousYear;
      }
      set
      {
        this._lngFKEndOfYearPayAEOPreviousYear = value;
      }
    }

    /// <summary>
    /// Every assignment restates the default of its type, so a new instance holds all zeros whether
    /// or not these lines run.
    /// </summary>
    public EndOfYearPayAEO()
    {
      this.lngPKEndOfYearPayAEO = 0;
      this.lngFKEmployeeAEO = 0;
      this.dblBFLoanAmount = 0.0;
      this.dblBFLoanDeduction = 0.0;
      this.dblCFDeficitAmount = 0.0;
      this.dblCFPERAmount = 0.0;
      this.lngFKEndOfYearPayAEOPreviousYear = 0;
    }
  }
}
