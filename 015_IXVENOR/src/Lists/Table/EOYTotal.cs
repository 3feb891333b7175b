/*
 * Holds one record made of many numeric amounts, two flags, several status, error and note
 * strings, and integer references. Every public property reads and writes its own private field
 * with no checks, conversion or side effects, so a value comes back exactly as it was assigned.
 * The constructor sets every property to 0, 0.0, false or "", so a new instance has no null
 * strings. No property is computed from another, so any totals or agreement between amounts must
 * be kept by the code that fills the object.
 */
namespace IXVENOR.Lists.Table
{
  public class EOYTotal
  {
    /// <summary>
    /// Backing fields, one per public property below, named as the property with a leading
    /// underscore; only the matching property touches each one.
    /// </summary>
    private int _lngPKEOYTotal;
    private int _lngFKCompany;
    private int _lngMonthNumber;
    /// <summary>
    /// Amounts are binary double values, so a figure such as 0.10 is stored only approximately, and
    /// adding many of them can drift from the exact decimal total in the last digits.
    /// </summary>
    private double _dblTaxFunding;
    private double _dblSAPSMPSPPSSPFunding;
    private double _dblTaxCreditFunding;
    private double _dblIncentive;
    private double _dblCISDeductions;
    private double _dblSubContractorPayments;
    private double _dblIRPayments;
    private double _dblSSPRecovery;
    private double _dblSMPRecovery;
    private double _dblSMPNIComp;
    private double _dblSPPRecovery;
    private double _dblSPPNIComp;
    private double _dblSAPRecovery;
    private double _dblSAPNIComp;
    private double _dblCalculatedIRReturns;
    private bool _blnAlreadySentByBacs;
    private string _strCISMRCorrelationID;
    private string _strCISMRStatus;
    private string _strCISMRError;
    private double _dblOverpaymentWithheld;
    private double _dblASPPRecovery;
    private double _dblASPPCompensation;
    private double _dblOSPPRecovery;
    private double _dblOSPPCompensation;
    private int _lngFKRTILog;
    private string _strRTIError;
    private double _dblNICHoliday;
    private string _strNotes;
    private string _strNotes2;
    private bool _blnP32ReportRun;
    private double _dblEmploymentAllowance;
    private double _dblShPPRecovery;
    private double _dblShPPCompensation;
    private double _dblEmpAllowanceDue;
    private int _lngWPKEOYTotal;
    private int _lngenmPortalRowStatus;
    private double _dblApprenticeLevyPaid;
    private double _dblApprenticeLevyAllowanceYTD;
    private double _dblApprenticeLevyCreditYTD;
    private double _dblApprenticeLevyCredit;
    private double _dblApprenticeLevyDue;
    private int _lngFKEOYTotalPreviousYear;
    private string _strID;

    /// <summary>
    /// Starts at 0, and nothing in this class assigns any other value.
    /// </summary>
    public int lngPKEOYTotal
    {
      get
      {
        return this._lngPKEOYTotal;
      }
      set
      {
        this._lngPKEOYTotal = value;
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
    /// No range check: 0, 13 or a negative value is stored as given.
    /// </summary>
    public int lngMonthNumber
    {
      get
      {
        return this._lngMonthNumber;
      }
      set
      {
        this._lngMonthNumber = value;
      }
    }

    public double dblTaxFunding
    {
      get
      {
        return this._dblTaxFunding;
      }
      set
      {
        this._dblTaxFunding = value;
      }
    }

    /// <summary>
    /// A single amount held apart from the individual recovery and compensation properties below;
    /// the class neither sums those into it nor checks that they agree.
    /// </summary>
    public double dblSAPSMPSPPSSPFunding
    {
      get
      {
        return this._dblSAPSMPSPPSSPFunding;
      }
      set
      {
        this._dblSAPSMPSPPSSPFunding = value;
      }
    }

    public double dblTaxCreditFunding
    {
      get
      {
        return this._dblTaxCreditFunding;
      }
      set
      {
        this._dblTaxCreditFunding = value;
      }
    }

    public double dblIncentive
    {
      get
      {
        return this._dblIncentive;
      }
      set
      {
        this._dblIncentive = value;
      }
    }

    public double dblCISDeductions
    {
      get
      {
        return this._dblCISDeductions;
      }
      set
      {
        this._dblCISDeductions = value;
      }
    }

    public double dblSubContractorPayments
    {
      get
      {
        return this._dblSubContractorPayments;
      }
      set
      {
        this._dblSubContractorPayments = value;
      }
    }

    public double dblIRPayments
    {
      get
      {
        return this._dblIRPayments;
      }
      set
      {
        this._dblIRPayments = value;
      }
    }

    public double dblSSPRecovery
    {
      get
      {
        return this._dblSSPRecovery;
      }
      set
      {
        this._dblSSPRecovery = value;
      }
    }

    public double dblSMPRecovery
    {
      get
      {
        return this._dblSMPRecovery;
      }
      set
      {
        this._dblSMPRecovery = value;
      }
    }

    public double dblSMPNIComp
    {
      get
      {
        return this._dblSMPNIComp;
      }
      set
      {
        this._dblSMPNIComp = value;
      }
    }

    public double dblSPPRecovery
    {
      get
      {
        return this._dblSPPRecovery;
      }
      set
      {
        this._dblSPPRecovery = value;
      }
    }

    public double dblSPPNIComp
    {
      get
      {
        return this._dblSPPNIComp;
      }
      set
      {
        this._dblSPPNIComp = value;
      }
    }

    public double dblSAPRecovery
    {
      get
      {
        return this._dblSAPRecovery;
      }
      set
      {
        this._dblSAPRecovery = value;
      }
    }

    public double dblSAPNIComp
    {
      get
      {
        return this._dblSAPNIComp;
      }
      set
      {
        this._dblSAPNIComp = value;
      }
    }

    /// <summary>
    /// Stored as assigned; no calculation happens in this class, so the value is whatever the last
    /// caller set.
    /// </summary>
    public double dblCalculatedIRReturns
    {
      get
      {
        return this._dblCalculatedIRReturns;
      }
      set
      {
        this._dblCalculatedIRReturns = value;
      }
    }

    /// <summary>
    /// Plain flag: setting it starts nothing and changes no other property.
    /// </summary>
    public bool blnAlreadySentByBacs
    {
      get
      {
        return this._blnAlreadySentByBacs;
      }
      set
      {
        this._blnAlreadySentByBacs = value;
      }
    }

    /// <summary>
    /// This string and the next two are independent: setting a status does not clear an earlier
    /// error, and each accepts null or any length.
    /// </summary>
    public string strCISMRCorrelationID
    {
      get
      {
        return this._strCISMRCorrelationID;
      }
      set
      {
        this._strCISMRCorrelationID = value;
      }
    }

    public string strCISMRStatus
    {
      get
      {
        return this._strCISMRStatus;
      }
      set
      {
        this._strCISMRStatus = value;
      }
    }

    public string strCISMRError
    {
      get
      {
        return this._strCISMRError;
      }
      set
      {
        this._strCISMRError = value;
      }
    }

    /// <summary>
    /// Any sign is accepted; nothing keeps this amount non-negative or relates it to the payment
    /// amounts above.
    /// </summary>
    public double dblOverpaymentWithheld
    {
      get
      {
        return this._dblOverpaymentWithheld;
      }
      set
      {
        this._dblOverpaymentWithheld = value;
      }
    }

    public double dblASPPRecovery
    {
      get
      {
        return this._dblASPPRecovery;
      }
      set
      {
        this._dblASPPRecovery = value;
      }
    }

    public double dblASPPCompensation
    {
      get
      {
        return this._dblASPPCompensation;
      }
      set
      {
        this._dblASPPCompensation = value;
      }
    }

    public double dblOSPPRecovery
    {
      get
      {
        return this._dblOSPPRecovery;
      }
      set
      {
        this._dblOSPPRecovery = value;
      }
    }

    public double dblOSPPCompensation
    {
      get
      {
        return this._dblOSPPCompensation;
      }
      set
      {
        this._dblOSPPCompensation = value;
      }
    }

    /// <summary>
    /// Integer that defaults to 0 and is not tied to strRTIError, so an error text can be present
    /// with a zero value here, or the reverse.
    /// </summary>
    public int lngFKRTILog
    {
      get
      {
        return this._lngFKRTILog;
      }
      set
      {
        this._lngFKRTILog = value;
      }
    }

    public string strRTIError
    {
      get
      {
        return this._strRTIError;
      }
      set
      {
        this._strRTIError = value;
      }
    }

    public double dblNICHoliday
    {
      get
      {
        return this._dblNICHoliday;
      }
      set
      {
        this._dblNICHoliday = value;
      }
    }

    /// <summary>
    /// This and strNotes2 are two separate free-text fields; neither is trimmed or length-limited
    /// here.
    /// </summary>
    public string strNotes
    {
      get
      {
        return this._strNotes;
      }
      set
      {
        this._strNotes = value;
      }
    }

    public string strNotes2
    {
      get
      {
        return this._strNotes2;
      }
      set
      {
        this._strNotes2 = value;
      }
    }

    /// <summary>
    /// Like blnAlreadySentByBacs, this flag only records a value and is false on a new instance.
    /// </summary>
    public bool blnP32ReportRun
    {
      get
      {
        return this._blnP32ReportRun;
      }
      set
      {
        this._blnP32ReportRun = value;
      }
    }

    /// <summary>
    /// Held separately from dblEmpAllowanceDue; the class does not derive one from the other.
    /// </summary>
    public double dblEmploymentAllowance
    {
      get
      {
        return this._dblEmploymentAllowance;
      }
      set
      {
        this._dblEmploymentAllowance = value;
      }
    }

    public double dblShPPRecovery
    {
      get
      {
        return this._dblShPPRecovery;
      }
      set
      {
        this._dblShPPRecovery = value;
      }
    }

    public double dblShPPCompensation
    {
      get
      {
        return this._dblShPPCompensation;
      }
      set
      {
        this._dblShPPCompensation = value;
      }
    }

    public double dblEmpAllowanceDue
    {
      get
      {
        return this._dblEmpAllowanceDue;
      }
      set
      {
        this._dblEmpAllowanceDue = value;
      }
    }

    /// <summary>
    /// Another integer key alongside lngPKEOYTotal; the two are set independently, and neither is
    /// derived from the other.
    /// </summary>
    public int lngWPKEOYTotal
    {
      get
      {
        return this._lngWPKEOYTotal;
      }
      set
      {
        this._lngWPKEOYTotal = value;
      }
    }

    /// <summary>
    /// Declared as int rather than an enum type, so any integer is accepted without a name check; 0
    /// after construction.
    /// </summary>
    public int lngenmPortalRowStatus
    {
      get
      {
        return this._lngenmPortalRowStatus;
      }
      set
      {
        this._lngenmPortalRowStatus = value;
      }
    }

    public double dblApprenticeLevyPaid
    {
      get
      {
        return this._dblApprenticeLevyPaid;
      }
      set
      {
        this._dblApprenticeLevyPaid = value;
      }
    }

    /// <summary>
    /// The year-to-date properties are stored values, not running sums: assigning
    /// dblApprenticeLevyCredit or dblApprenticeLevyPaid adds nothing to them.
    /// </summary>
    public double dblApprenticeLevyAllowanceYTD
    {
      get
      {
        return this._dblApprenticeLevyAllowanceYTD;
      }
      set
      {
        this._dblApprenticeLevyAllowanceYTD = value;
      }
    }

    public double dblApprenticeLevyCreditYTD
    {
      get
      {
        return this._dblApprenticeLevyCreditYTD;
      }
      set
      {
        this._dblApprenticeLevyCreditYTD = value;
      }
    }

    public double dblApprenticeLevyCredit
    {
      get
      {
        return this._dblApprenticeLevyCredit;
      }
      set
      {
        this._dblApprenticeLevyCredit = value;
      }
    }

    /// <summary>
    /// No relation is enforced between the due, paid and credit amounts; for example, due 100.0
    /// with paid 150.0 is stored as is.
    /// </summary>
    public double dblApprenticeLevyDue
    {
      get
      {
        return this._dblApprenticeLevyDue;
      }
      set
      {
        this._dblApprenticeLevyDue = value;
      }
    }

    /// <summary>
    /// 0 after construction; the class does not check this value against anything.
    /// </summary>
    public int lngFKEOYTotalPreviousYear
    {
      get
      {
        return this._lngFKEOYTotalPreviousYear;
      }
      set
      {
        this._lngFKEOYTotalPreviousYear = value;
      }
    }

    /// <summary>
    /// String identifier kept alongside the integer lngPKEOYTotal; neither is derived from the
    /// other, and this one starts as "".
    /// </summary>
    public string strID
    {
      get
      {
        return this._strID;
      }
      set
      {
        this._strID = value;
      }
    }

    /// <summary>
    /// Assigns through the public setters; since they only store, the order of the assignments has
    /// no effect on the result.
    /// </summary>
    public EOYTotal()
    {
      this.lngPKEOYTotal = 0;
      this.lngFKCompany = 0;
      this.lngMonthNumber = 0;
      // 0.0 and false restate the CLR defaults for double and bool, so only the string assignments
      // change what a new instance would hold.
      this.dblTaxFunding = 0.0;
      this.dblSAPSMPSPPSSPFunding = 0.0;
      this.dblTaxCreditFunding = 0.0;
      this.dblIncentive = 0.0;
      this.dblCISDeductions = 0.0;
      this.dblSubContractorPayments = 0.0;
      this.dblIRPayments = 0.0;
      this.dblSSPRecovery = 0.0;
      this.dblSMPRecovery = 0.0;
      this.dblSMPNIComp = 0.0;
      this.dblSPPRecovery = 0.0;
      this.dblSPPNIComp = 0.0;
      this.dblSAPRecovery = 0.0;
      this.dblSAPNIComp = 0.0;
      this.dblCalculatedIRReturns = 0.0;
      this.blnAlreadySentByBacs = false;
      // Without these "" assignments the string properties would return null on a new instance; a
      // caller can still assign null afterwards.
      this.strCISMRCorrelationID = "";
      this.strCISMRStatus = "";
      this.strCISMRError = "";
      this.dblOverpaymentWithheld = 0.0;
      this.dblASPPRecovery = 0.0;
      this.dblASPPCompensation = 0.0;
      this.dblOSPPRecovery = 0.0;
      this.dblOSPPCompensation = 0.0;
      this.lngFKRTILog = 0;
      this.strRTIError = "";
      this.dblNICHoliday = 0.0;
      this.strNotes = "";
      this.strNotes2 = "";
      this.blnP32ReportRun = false;
      this.dblEmploymentAllowance = 0.0;
      this.dblShPPRecovery = 0.0;
      this.dblShPPCompensation = 0.0;
      this.dblEmpAllowanceDue = 0.0;
      this.lngWPKEOYTotal = 0;
      this.lngenmPortalRowStatus = 0;
      this.dblApprenticeLevyPaid = 0.0;
      this.dblApprenticeLevyAllowanceYTD = 0.0;
      this.dblApprenticeLevyCreditYTD = 0.0;
      this.dblApprenticeLevyCredit = 0.0;
      this.dblApprenticeLevyDue = 0.0;
      this.lngFKEOYTotalPreviousYear = 0;
      this.strID = "";
    }
  }
}
