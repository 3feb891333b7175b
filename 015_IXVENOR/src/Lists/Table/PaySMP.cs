/*
 * Holds one record: integer keys, a start and end date, an amount, two flags, a reason string, two
 * double day counts, a week number and a string ID. Each property reads and writes a private field
 * whose name drops the type prefix, and the constructor gives every member a zero, false, "" or
 * the shared default date.
 */
using System;

namespace IXVENOR.Lists.Table
{
  public class PaySMP
  {
    /// <summary>
    /// Backing fields drop the prefix of their property, for example _PKPaySMP backs lngPKPaySMP
    /// and _ID backs strID; renaming either side must keep the pairs matched.
    /// </summary>
    private int _PKPaySMP;
    private int _FKPay;
    private DateTime _SMPStartDate;
    private DateTime _SMPEndDate;
    private double _SMPAmount;
    /// <summary>
    /// blnSMPNotDue and strSMPNotDueReason are set independently, so a true flag with an empty
    /// reason, or the reverse, is stored as given.
    /// </summary>
    private bool _SMPNotDue;
    private string _SMPNotDueReason;
    private bool _FirstSixWeeks;
    /// <summary>
    /// Day counts are double, so fractional values such as 0.5 are accepted.
    /// </summary>
    private double _BFKITDays;
    private double _KITDays;
    /// <summary>
    /// No range check on the week number; 0 after construction.
    /// </summary>
    private int _WeekNo;
    private string _ID;

    public int lngPKPaySMP
    {
      get
      {
        return this._PKPaySMP;
      }
      set
      {
        this._PKPaySMP = value;
      }
    }

    public int lngFKPay
    {
      get
      {
        return this._FKPay;
      }
      set
      {
        this._FKPay = value;
      }
    }

    public DateTime dtmSMPStartDate
    {
      get
      {
        return this._SMPStartDate;
      }
      set
      {
        this._SMPStartDate = value;
      }
    }

    public DateTime dtmSMPEndDate
    {
      get
      {
        return this._SMPEndDate;
      }
      set
      {
        this._SMPEndDate = value;
      }
    }

    public double dblSMPAmount
    {
      get
      {
        return this._SMPAmount;
      }
      set
      {
        this._SMPAmount = value;
      }
    }

    public bool blnSMPNotDue
    {
      get
      {
        return this._SMPNotDue;
      }
      set
      {
        this._SMPNotDue = value;
      }
    }

    public string strSMPNotDueReason
    {
      get
      {
        return this._SMPNotDueReason;
      }
      set
      {
        this._SMPNotDueReason = value;
      }
    }

    public bool blnFirstSixWeeks
    {
      get
      {
        return this._FirstSixWeeks;
      }
      set
      {
        this._FirstSixWeeks = value;
      }
    }

    public double dblBFKITDays
    {
      get
      {
        return this._BFKITDays;
      }
      set
      {
        this._BFKITDays = value;
      }
    }

    public double dblKITDays
    {
      get
      {
        return this._KITDays;
      }
      set
      {
        this._KITDays = value;
      }
    }

    public int lngWeekNo
    {
      get
      {
        return this._WeekNo;
      }
      set
      {
        this._WeekNo = value;
      }
    }

    public string strID
    {
      get
      {
        return this._ID;
      }
      set
      {
        this._ID = value;
      }
    }

    public PaySMP()
    {
      this.lngPKPaySMP = 0;
      this.lngFKPay = 0;
      // Both dates start from the shared constant, not default(DateTime), and DateTime cannot be
      // null, so an unset date is recognised only by comparing it with that constant.
      this.dtmSMPStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
      this.dtmSMPEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
      this.dblSMPAmount = 0.0;
      this.blnSMPNotDue = false;
      this.strSMPNotDueReason = "";
      this.blnFirstSixWeeks = false;
      this.dblBFKITDays = 0.0;
      this.dblKITDays = 0.0;
      this.lngWeekNo = 0;
      this.strID = "";
    }
  }
}
