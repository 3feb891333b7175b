/*
 * Holds one schedule record: integer keys, three dates, an integer status and a reference string,
 * each read and written through a property over its own private field. The constructor sets the
 * integers to 0, the reference to "" and every date to a shared default constant, so a new
 * instance has a known starting state. No property checks or derives its value, so date order and
 * status values are left to the caller.
 */
using System;

namespace IXVENOR.Lists.Table
{
  public class NESTContributionSchedule
  {
    private int _lngPKNESTContributionSchedule;
    private int _lngFKCompany;
    private int _lngFKBeneficiary;
    private int _lngFKPaymentSource;
    /// <summary>
    /// DateTime is a value type, so these dates can never be null; an unset date can only be
    /// recognised by comparing it with the constant the constructor uses.
    /// </summary>
    private DateTime _dtmPRPStart;
    private DateTime _dtmPRPEnd;
    private DateTime _dtmPaymentDue;
    /// <summary>
    /// Declared as int, so any integer is accepted; 0 on a new instance.
    /// </summary>
    private int _lngenmPaymentStatus;
    private string _strScheduleReferenceNumber;
    private int _lngFKNESTContributionSchedulePreviousYear;

    public int lngPKNESTContributionSchedule
    {
      get
      {
        return this._lngPKNESTContributionSchedule;
      }
      set
      {
        this._lngPKNESTContributionSchedule = value;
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

    public int lngFKBeneficiary
    {
      get
      {
        return this._lngFKBeneficiary;
      }
      set
      {
        this._lngFKBeneficiary = value;
      }
    }

    public int lngFKPaymentSource
    {
      get
      {
        return this._lngFKPaymentSource;
      }
      set
      {
        this._lngFKPaymentSource = value;
      }
    }

    public DateTime dtmPRPStart
    {
      get
      {
        return this._dtmPRPStart;
      }
      set
      {
        this._dtmPRPStart = value;
      }
    }

    /// <summary>
    /// No check that this is on or after dtmPRPStart; an end before the start is stored as given.
    /// </summary>
    public DateTime dtmPRPEnd
    {
      get
      {
        return this._dtmPRPEnd;
      }
      set
      {
        this._dtmPRPEnd = value;
      }
    }

    public DateTime dtmPaymentDue
    {
      get
      {
        return this._dtmPaymentDue;
      }
      set
      {
        this._dtmPaymentDue = value;
      }
    }

    public int lngenmPaymentStatus
    {
      get
      {
        return this._lngenmPaymentStatus;
      }
      set
      {
        this._lngenmPaymentStatus = value;
      }
    }

    public string strScheduleReferenceNumber
    {
      get
      {
        return this._strScheduleReferenceNumber;
      }
      set
      {
        this._strScheduleReferenceNumber = value;
      }
    }

    public int lngFKNESTContributionSchedulePreviousYear
    {
      get
      {
        return this._lngFKNESTContributionSchedulePreviousYear;
      }
      set
      {
        this._lngFKNESTContributionSchedulePreviousYear = value;
      }
    }

    public NESTContributionSchedule()
    {
      this.lngPKNESTContributionSchedule = 0;
      this.lngFKCompany = 0;
      this.lngFKBeneficiary = 0;
      this.lngFKPaymentSource = 0;
      // The three dates start from the shared constant rather than default(DateTime), so all three
      // are equal until set.
      this.dtmPRPStart = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
      this.dtmPRPEnd = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
      this.dtmPaymentDue = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
      this.lngenmPaymentStatus = 0;
      this.strScheduleReferenceNumber = "";
      this.lngFKNESTContributionSchedulePreviousYear = 0;
    }
  }
}
