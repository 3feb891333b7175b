/*
 * Holds one flat record of integer keys, text, flags, rates and dates for an addition or deduction
 * entry, as public get/set properties with no behaviour of their own. Callers read and write the
 * properties directly, and the only logic is the constructor, which gives every property a
 * starting value.
 */
using System;

namespace IXVENOR.Lists.Table
{
  public class AdditionDeduction
  {
    public int lngPKAdditionDeduction
    { get; set; }

    public int lngFKCompany
    { get; set; }

    public int lngFKGeneralLedger
    { get; set; }

    public string strDescription
    { get; set; }

    public string strShortDesc
    { get; set; }

    public bool blnAddition
    { get; set; }

    public bool blnTax
    { get; set; }

    public bool blnNIC
    { get; set; }

    public bool blnPension
    { get; set; }

    public bool blnHoliday
    { get; set; }

    public bool blnGrossUp
    { get; set; }

    /// <summary>
    /// Both rate values are plain doubles with no range check, so any value, including negatives,
    /// can be stored here.
    /// </summary>
    public double dblMultiplier
    { get; set; }

    public double dblOptionalRate
    { get; set; }

    public bool blnReducingBalance
    { get; set; }

    public bool blnCarryForwardDeficit
    { get; set; }

    public bool blnModifiable
    { get; set; }

    public bool blnDisplay
    { get; set; }

    public int lngPayslipPriority
    { get; set; }

    /// <summary>
    /// The three DateTime properties start at a shared default constant rather than DateTime's own
    /// default, so code comparing against that constant can tell a date that was never set.
    /// </summary>
    public DateTime dtmLockedDate
    { get; set; }

    public string strLockedBy
    { get; set; }

    public DateTime dtmCreationDate
    { get; set; }

    public DateTime dtmModificationDate
    { get; set; }

    public bool blnBACSDeduction
    { get; set; }

    public bool blnHolidayCredits
    { get; set; }

    public bool blnHolidayPay
    { get; set; }

    public bool blnCISDedn
    { get; set; }

    public int lngFKDepartment
    { get; set; }

    public bool blnUmbrellaExp
    { get; set; }

    public bool blnVar
    { get; set; }

    public bool blnAttachableEarnings
    { get; set; }

    public bool blnQualifyingEarnings
    { get; set; }

    public bool blnSalaryExchange
    { get; set; }

    public int lngWPKAdditionDeduction
    { get; set; }

    public int lngenmPortalRowStatus
    { get; set; }

    public int lngenmPaymentType
    { get; set; }

    public int lngFKAdditionDeductionPreviousYear
    { get; set; }

    public string strID
    { get; set; }

    /// <summary>
    /// Sets every property explicitly, in the same order as the declarations, so a new instance has
    /// no null strings. The setters remain public, so these are only starting values and a caller
    /// may still assign null later.
    /// </summary>
    public AdditionDeduction()
    {
      lngPKAdditionDeduction = 0;
      lngFKCompany = 0;
      lngFKGeneralLedger = 0;
      strDescription = "";
      strShortDesc = "";
      blnAddition = false;
      blnTax = false;
      blnNIC = false;
      blnPension = false;
      blnHoliday = false;
      blnGrossUp = false;
      dblMultiplier = 0;
      dblOptionalRate = 0;
      blnReducingBalance = false;
      blnCarryForwardDeficit = false;
      blnModifiable = false;
      blnDisplay = false;
      lngPayslipPriority = 0;
      // The same constant is used for the creation and modification dates below, so all three
      // dates start equal.
      dtmLockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
      strLockedBy = "";
      dtmCreationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
      dtmModificationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
      blnBACSDeduction = false;
      blnHolidayCredits = false;
      blnHolidayPay = false;
      blnCISDedn = false;
      lngFKDepartment = 0;
      blnUmbrellaExp = false;
      blnVar = false;
      blnAttachableEarnings = false;
      blnQualifyingEarnings = false;
      blnSalaryExchange = false;
      lngWPKAdditionDeduction = 0;
      lngenmPortalRowStatus = 0;
      lngenmPaymentType = 0;
      lngFKAdditionDeductionPreviousYear = 0;
      // strID starts empty, like the other strings, rather than holding a generated value.
      strID = "";
    }
  }
}
