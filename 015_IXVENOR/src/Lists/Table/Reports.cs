using System;

namespace IXVENOR.Lists.Table 
{
    /// <summary>
    /// Plain data row for one printable report. The constructor starts every string as empty rather
    /// than null and every number and flag at zero, so callers can read or concatenate any field
    /// straight after construction without a null check.
    /// </summary>
    public class Report
	{
        private int _currentID;

        /// <summary>
        ///  Primary key.(Long integer)
        /// </summary>
        public int lngPKReport
        {
            get { return _currentID; }
            set { _currentID = value; }
        }
        private int _currentReportNumber;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngReportNumber
        {
            get { return _currentReportNumber; }
            set { _currentReportNumber = value; }
        }
        private string _currentReportName;

        /// <summary>
        /// Report name. (Text 255)
        /// </summary>
        public string strReportName
        {
            get { return _currentReportName; }
            set { _currentReportName = value; }
        }
        private bool _currentUserDefinableOffsets;

        /// <summary>
        /// If user definable offsets (true/false)
        /// </summary>
        public bool blnUserDefinableOffsets
        {
            get { return _currentUserDefinableOffsets; }
            set { _currentUserDefinableOffsets = value; }
        }
        private bool _currentPayslipReport;

        /// <summary>
        /// If report is a payslip (true/false)
        /// </summary>
        public bool blnPayslipReport
        {
            get { return _currentPayslipReport; }
            set { _currentPayslipReport = value; }
        }
        private string _currentPrinterName;

        /// <summary>
        /// The printer name used for this report. (Text 255
        /// </summary>
        public string strPrinterName
        {
            get { return _currentPrinterName; }
            set { _currentPrinterName = value; }
        }
        private int _currentPaperSize;

        /// <summary>
        ///  The paper size used for this report (Long integer)
        /// </summary>
        public int lngPaperSize
        {
            get { return _currentPaperSize; }
            set { _currentPaperSize = value; }
        }
        private int _currentPaperBin;

        /// <summary>
        ///  The paper bin used for this report. (Long integer)
        /// </summary>
        public int lngPaperBin
        {
            get { return _currentPaperBin; }
            set { _currentPaperBin = value; }
        }
        /// <summary>
        /// Duplex is stored as a raw int with no checking. The default of zero is kept even if zero
        /// is not one of the accepted duplex settings.
        /// </summary>
        private int _currentDuplex;

        /// <summary>
        ///  Simplex, vertical, and horizontal can accept Integer value. (Long integer)
        /// </summary>
        public int lngDuplex
        {
            get { return _currentDuplex; }
            set { _currentDuplex = value; }
        }
        private int _currentFKReportMessage;

        /// <summary>
        /// (Long integer)
        /// </summary>
        public int lngFKReportMessage
        {
            get { return _currentFKReportMessage; }
            set { _currentFKReportMessage = value; }
        }
        /// <summary>
        /// The engine code is held as a plain int, not as an enum type, so this class does no range
        /// checking. Whatever integer is stored is kept as given, including values outside the list
        /// in the summary.
        /// </summary>
        private int _currentEnumReportEngine;

        /// <summary>
        /// Crystal, xml, word. (Long integer)
        /// </summary>
        public int lngEnumReportEngine
        {
            get { return _currentEnumReportEngine; }
            set { _currentEnumReportEngine = value; }
        }
        /// <summary>
        /// Held as a plain int for the same reason as the engine code. Zero is the default, so a
        /// report built without setting this field carries type zero.
        /// </summary>
        private int _currentEnumReportType;

        /// <summary>
        /// Portrait, landscape. (Long integer)
        /// </summary>
        public int lngEnumReportType
        {
            get { return _currentEnumReportType; }
            set { _currentEnumReportType = value; }
        }
        private bool _currentAutomatedReport;

        /// <summary>
        /// Will it be a part of month. (true/false)
        /// </summary>
        public bool blnAutomatedReport
        {
            get { return _currentAutomatedReport; }
            set { _currentAutomatedReport = value; }
        }
        /// <summary>
        /// The category is a plain int with no validation. It defaults to zero like the other
        /// codes.
        /// </summary>
        private int _currentenmReportCategory;

        /// <summary>
        /// Payslips, Month End, Year end, Setup, Year End checkout, Checkout. (Long integer)
        /// </summary>
        public int lngenmReportCategory
        {
            get { return _currentenmReportCategory; }
            set { _currentenmReportCategory = value; }
        }
        /// <summary>
        /// The path is stored as given, with no check that the file exists. It starts as an empty
        /// string.
        /// </summary>
        private string _currentReportFileName;

        /// <summary>
        /// File Location of the report (Parent level + report file name). (Text 255)
        /// </summary>
        public string strReportFileName
        {
            get { return _currentReportFileName; }
            set { _currentReportFileName = value; }
        }
        private string _currentQueryName;

        /// <summary>
        /// Name of the query that holds the recorset to be used for the report. (Text 255)
        /// </summary>
        public string strQueryName
        {
            get { return _currentQueryName; }
            set { _currentQueryName = value; }
        }
        private string _currentReportDescription;

        /// <summary>
        ///  . (Text 255)
        /// </summary>
        public string strReportDescription
        {
            get { return _currentReportDescription; }
            set { _currentReportDescription = value; }
        }
        /// <summary>
        /// Width, height, left and top are kept as text, not numbers, so any unit or format is left
        /// to the caller. They default to empty strings, not "0", so code that parses them must
        /// handle the empty case.
        /// </summary>
        private string _currentWidth;

        /// <summary>
        ///  . (Text 255)
        /// </summary>
        public string strWidth
        {
            get { return _currentWidth; }
            set { _currentWidth = value; }
        }
        private string _currentHeight;

        /// <summary>
        ///  . (Text 255)
        /// </summary>
        public string strHeight
        {
            get { return _currentHeight; }
            set { _currentHeight = value; }
        }
        private string _currentLeft;

        /// <summary>
        ///  . (Text 255)
        /// </summary>
        public string strLeft
        {
            get { return _currentLeft; }
            set { _currentLeft = value; }
        }
        private string _currentTop;

        /// <summary>
        ///  . (Text 255)
        /// </summary>
        public string strTop
        {
            get { return _currentTop; }
            set { _currentTop = value; }
        }
        /// <summary>
        /// This is a link to the matching row of the previous year. It defaults to zero, the same
        /// value used by the unset primary key.
        /// </summary>
        private int _currentFKReportPreviousYear;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKReportPreviousYear
        {
            get { return _currentFKReportPreviousYear; }
            set { _currentFKReportPreviousYear = value; }
        }

        /// <summary>
        /// Every field is given an explicit default here. A new instance therefore has a primary
        /// key of zero, which is the value that marks a row not yet stored. Any code that tests for
        /// an unsaved report should compare against zero.
        /// </summary>
        public Report()
        {
			lngPKReport = 0;
			lngReportNumber = 0;
			strReportName = "";
			blnUserDefinableOffsets = false;
			blnPayslipReport = false;
			strPrinterName = "";
			lngPaperSize = 0;
			lngPaperBin = 0;
			lngDuplex = 0;
			lngFKReportMessage = 0;
			lngEnumReportEngine = 0;
			lngEnumReportType = 0;
			blnAutomatedReport = false;
			lngenmReportCategory = 0;
			strReportFileName = "";
			strQueryName = "";
			strReportDescription = "";
			strWidth = "";
			strHeight = "";
			strLeft = "";
			strTop = "";
			lngFKReportPreviousYear = 0;
        }
    }

    /// <summary>
    /// Plain data row for one installed printer. The strings start empty and the numbers and flag
    /// start at zero, as in the other records.
    /// </summary>
    public class Printer
	{
        private int _currentID;

        /// <summary>
        ///  Primary key.(Long integer)
        /// </summary>
        public int lngPKPrinter
        {
            get { return _currentID; }
            set { _currentID = value; }
        }
        private string _currentDeviceName;

        /// <summary>
        ///  The name of the printer. (Text 255)
        /// </summary>
        public string strDeviceName
        {
            get { return _currentDeviceName; }
            set { _currentDeviceName = value; }
        }
        private string _currentPort;

        /// <summary>
        ///  The port that the printer is set to print to (LPT1, COM1, etc) (Text 255)
        /// </summary>
        public string strPort
        {
            get { return _currentPort; }
            set { _currentPort = value; }
        }
        /// <summary>
        /// Nothing in this class stops several printer rows from having this flag set at once. Any
        /// "only one default" rule has to be enforced by whoever saves the rows.
        /// </summary>
        private bool _currentDefaultPrinter;

        /// <summary>
        /// If default printer (true/false)
        /// </summary>
        public bool blnDefaultPrinter
        {
            get { return _currentDefaultPrinter; }
            set { _currentDefaultPrinter = value; }
        }
        private int _currentFKPrinterPreviousYear;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKPrinterPreviousYear
        {
            get { return _currentFKPrinterPreviousYear; }
            set { _currentFKPrinterPreviousYear = value; }
        }

        public Printer()
        {
			lngPKPrinter = 0;
			strDeviceName = "";
			strPort = "";
			blnDefaultPrinter = false;
			lngFKPrinterPreviousYear = 0;
        }
    }

    /// <summary>
    /// Plain data row describing how one pension provider's export file is produced. All query
    /// fragments start as empty strings, not null, so they can be concatenated without null checks.
    /// </summary>
    public class PensionExport
	{
        private int _currentID;

        /// <summary>
        /// Primary key. (Long integer)
        /// </summary>
        public int lngPKPensionExport
        {
            get { return _currentID; }
            set { _currentID = value; }
        }
        /// <summary>
        /// The backing field name differs from the property name. Both refer to the same stored
        /// value, which defaults to zero.
        /// </summary>
        private int _currentPensionSchemeSetup;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKBeneficiary
        {
            get { return _currentPensionSchemeSetup; }
            set { _currentPensionSchemeSetup = value; }
        }
        /// <summary>
        /// The value is stored as plain text. This class does not check that it matches any entry
        /// in the definitions file.
        /// </summary>
        private string _currentFileDefinitionName;

        /// <summary>
        /// Matches a file definition in FileDefinitions.xml. (Text 255)
        /// </summary>
        public string strFileDefinitionName
        {
            get { return _currentFileDefinitionName; }
            set { _currentFileDefinitionName = value; }
        }
        private string _currentSQL;

        /// <summary>
        /// (Memo)
        /// </summary>
        public string strSQL
        {
            get { return _currentSQL; }
            set { _currentSQL = value; }
        }
        private string _currentExportFolder;

        /// <summary>
        /// Where to save the export file. (Text 255)
        /// </summary>
        public string strExportFolder
        {
            get { return _currentExportFolder; }
            set { _currentExportFolder = value; }
        }
        /// <summary>
        /// This defaults to an empty string. A caller that joins fields with it while it is still
        /// empty will get no separator between fields.
        /// </summary>
        private string _currentDelimiter;

        /// <summary>
        /// Delimiter to be used if the file is a delimited file. (Text 255)
        /// </summary>
        public string strDelimiter
        {
            get { return _currentDelimiter; }
            set { _currentDelimiter = value; }
        }
        private string _currentSourceQuery;

        /// <summary>
        /// Holds the name of the query to use as the source, if query specified. (Text 255)
        /// </summary>
        public string strSourceQuery
        {
            get { return _currentSourceQuery; }
            set { _currentSourceQuery = value; }
        }
        /// <summary>
        /// The header, trailer, from, where, order-by and group-by fragments are separate strings
        /// that are all empty by default. This class does not assemble them and gives no ordering
        /// between them.
        /// </summary>
        private string _currentSQLHeader;

        /// <summary>
        /// (Memo)
        /// </summary>
        public string strSQLHeader
        {
            get { return _currentSQLHeader; }
            set { _currentSQLHeader = value; }
        }
        private string _currentSQLTrailer;

        /// <summary>
        /// (Memo)
        /// </summary>
        public string strSQLTrailer
        {
            get { return _currentSQLTrailer; }
            set { _currentSQLTrailer = value; }
        }
        private string _currentSQLFrom;

        /// <summary>
        /// (Memo)
        /// </summary>
        public string strSQLFrom
        {
            get { return _currentSQLFrom; }
            set { _currentSQLFrom = value; }
        }
        private string _currentSQLWhere;

        /// <summary>
        /// (Memo)
        /// </summary>
        public string strSQLWhere
        {
            get { return _currentSQLWhere; }
            set { _currentSQLWhere = value; }
        }
        private string _currentSQLOrderBy;

        /// <summary>
        /// (Memo)
        /// </summary>
        public string strSQLOrderBy
        {
            get { return _currentSQLOrderBy; }
            set { _currentSQLOrderBy = value; }
        }
        private string _currentSQLGroupBy;

        /// <summary>
        /// (Memo)
        /// </summary>
        public string strSQLGroupBy
        {
            get { return _currentSQLGroupBy; }
            set { _currentSQLGroupBy = value; }
        }
        /// <summary>
        /// The default of false is set explicitly in the constructor, which matches the summary's
        /// statement that the beneficiary id is the normal choice.
        /// </summary>
        private bool _currentUseStaffNo;

        /// <summary>
        /// If to use the staff no instead of beneficiary id. Defaults to false, as most standard schemes use beneficiary id. (true/false)
        /// </summary>
        public bool blnUseStaffNo
        {
            get { return _currentUseStaffNo; }
            set { _currentUseStaffNo = value; }
        }
        private int _currentFKPensionExportPreviousYear;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKPensionExportPreviousYear
        {
            get { return _currentFKPensionExportPreviousYear; }
            set { _currentFKPensionExportPreviousYear = value; }
        }

        public PensionExport()
        {
			lngPKPensionExport = 0;
			lngFKBeneficiary = 0;
			strFileDefinitionName = "";
			strSQL = "";
			strExportFolder = "";
			strDelimiter = "";
			strSourceQuery = "";
			strSQLHeader = "";
			strSQLTrailer = "";
			strSQLFrom = "";
			strSQLWhere = "";
			strSQLOrderBy = "";
			strSQLGroupBy = "";
			blnUseStaffNo = false;
			lngFKPensionExportPreviousYear = 0;
        }
    }

    /// <summary>
    /// Plain data row for one employee's membership of one pension fund. It holds rates, amounts,
    /// flags and reference links, and every field starts at zero, false or an empty string.
    /// </summary>
    public class PayPensionFund
	{
        private int _currentID;

        /// <summary>
        /// Primary key. (Long integer)
        /// </summary>
        public int lngPKPayPensionFund
        {
            get { return _currentID; }
            set { _currentID = value; }
        }
        private int _currentPay;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKPay
        {
            get { return _currentPay; }
            set { _currentPay = value; }
        }
        private int _currentPensionFund;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKPensionFund
        {
            get { return _currentPensionFund; }
            set { _currentPensionFund = value; }
        }
        /// <summary>
        /// The backing field name differs from the property name. The lookup link defaults to zero.
        /// </summary>
        private int _currentPensionSchemeType;

        /// <summary>
        /// Employee AE CNT?. (Long integer)
        /// </summary>
        public int lngFKLUPensionSchemeType
        {
            get { return _currentPensionSchemeType; }
            set { _currentPensionSchemeType = value; }
        }
        private string _currentEmployeeSchemeRef;

        /// <summary>
        /// I.e. staff Ref No., (Text 255)
        /// </summary>
        public string strEmployeeSchemeRef
        {
            get { return _currentEmployeeSchemeRef; }
            set { _currentEmployeeSchemeRef = value; }
        }
        private double _currentMPEE;

        /// <summary>
        ///  . (Double)
        /// </summary>
        public double dblMPEE
        {
            get { return _currentMPEE; }
            set { _currentMPEE = value; }
        }
        private double _currentMPER;

        /// <summary>
        ///  . (Double)
        /// </summary>
        public double dblMPER
        {
            get { return _currentMPER; }
            set { _currentMPER = value; }
        }
        private bool _currentMainPension;

        /// <summary>
        ///  . (true/false)
        /// </summary>
        public bool blnMainPension
        {
            get { return _currentMainPension; }
            set { _currentMainPension = value; }
        }
        /// <summary>
        /// These two flags sit next to the percentage fields. Both default to false, which leaves
        /// the percentages at zero unless they are set explicitly.
        /// </summary>
        private bool _currentEmployeePercentage;

        /// <summary>
        ///  . (true/false)
        /// </summary>
        public bool blnEmployeePercentage
        {
            get { return _currentEmployeePercentage; }
            set { _currentEmployeePercentage = value; }
        }
        private bool _currentEmployerPercentage;

        /// <summary>
        ///  . (true/false)
        /// </summary>
        public bool blnEmployerPercentage
        {
            get { return _currentEmployerPercentage; }
            set { _currentEmployerPercentage = value; }
        }
        /// <summary>
        /// The percentages are doubles with no range check, so a caller can store values outside 0
        /// to 100. Whether 5 means 5% or 0.05 is not fixed by this class.
        /// </summary>
        private double _currentEePercent;

        /// <summary>
        ///  . (Double)
        /// </summary>
        public double dblEePercent
        {
            get { return _currentEePercent; }
            set { _currentEePercent = value; }
        }
        private double _currentErPercent;

        /// <summary>
        ///  . (Double)
        /// </summary>
        public double dblErPercent
        {
            get { return _currentErPercent; }
            set { _currentErPercent = value; }
        }
        private bool _currentLimits;

        /// <summary>
        ///  . (true/false)
        /// </summary>
        public bool blnLimits
        {
            get { return _currentLimits; }
            set { _currentLimits = value; }
        }
        private bool _currentEmployerPaysEeNIRebate;

        /// <summary>
        ///  . (true/false)
        /// </summary>
        public bool blnEmployerPaysEeNIRebate
        {
            get { return _currentEmployerPaysEeNIRebate; }
            set { _currentEmployerPaysEeNIRebate = value; }
        }
        /// <summary>
        /// The employee and employer pensionable pay are stored independently, so they may differ.
        /// Both default to zero.
        /// </summary>
        private double _currentEePensionablePay;

        /// <summary>
        /// The declared ee pensionable pay. (Double)
        /// </summary>
        public double dblEePensionablePay
        {
            get { return _currentEePensionablePay; }
            set { _currentEePensionablePay = value; }
        }
        private double _currentErPensionablePay;

        /// <summary>
        /// The declared er pensionable pay. (Double)
        /// </summary>
        public double dblErPensionablePay
        {
            get { return _currentErPensionablePay; }
            set { _currentErPensionablePay = value; }
        }
        private bool _currentAEPension;

        /// <summary>
        /// If a AE pension (true/false)
        /// </summary>
        public bool blnAEPension
        {
            get { return _currentAEPension; }
            set { _currentAEPension = value; }
        }
        /// <summary>
        /// This flag decides whether the voluntary contribution is read as a percentage or as a
        /// fixed amount. Its default of false therefore means a fixed amount.
        /// </summary>
        private bool _currentEeAVCPercentage;

        /// <summary>
        /// True=% False=£ (true/false)
        /// </summary>
        public bool blnEeAVCPercentage
        {
            get { return _currentEeAVCPercentage; }
            set { _currentEeAVCPercentage = value; }
        }
        /// <summary>
        /// The backing field and property names differ in spelling from the percentage field below.
        /// Both default to zero, so a new row carries no voluntary contribution either way.
        /// </summary>
        private double _currentEmpAVCValue;

        /// <summary>
        /// ee' additional voluntary contribution value (Double)
        /// </summary>
        public double dblEmpAVCValue
        {
            get { return _currentEmpAVCValue; }
            set { _currentEmpAVCValue = value; }
        }
        /// <summary>
        /// This field is kept separately from the fixed amount above. The two are not kept in step
        /// by this class.
        /// </summary>
        private double _currentEEPerAVCValue;

        /// <summary>
        /// ee' additional voluntary contribution value as a percentage of pensionable pay (Double)
        /// </summary>
        public double dblEEPerAVCValue
        {
            get { return _currentEEPerAVCValue; }
            set { _currentEEPerAVCValue = value; }
        }
        private double _currentGovPenContribution;

        /// <summary>
        /// The government pension scheme additional tax relief.. (Double)
        /// </summary>
        public double dblGovPenContribution
        {
            get { return _currentGovPenContribution; }
            set { _currentGovPenContribution = value; }
        }
        private int _currentPaymentSource;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKPaymentSource
        {
            get { return _currentPaymentSource; }
            set { _currentPaymentSource = value; }
        }
        private bool _currentSalaryExchange;

        /// <summary>
        ///  . (true/false)
        /// </summary>
        public bool blnSalaryExchange
        {
            get { return _currentSalaryExchange; }
            set { _currentSalaryExchange = value; }
        }
        private int _currentAEGroup;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKAEGroup
        {
            get { return _currentAEGroup; }
            set { _currentAEGroup = value; }
        }
        private bool _currentERNISavingIncluded;

        /// <summary>
        /// If this pension provider has employer NI contribution savings to reinvest. (true/false)
        /// </summary>
        public bool blnERNISavingIncluded
        {
            get { return _currentERNISavingIncluded; }
            set { _currentERNISavingIncluded = value; }
        }
        private string _currentScheduleRefNumber;

        /// <summary>
        /// (Text 255)
        /// </summary>
        public string strScheduleRefNumber
        {
            get { return _currentScheduleRefNumber; }
            set { _currentScheduleRefNumber = value; }
        }
        private int _currentSchemeSetupSubmissionID;

        /// <summary>
        ///  . (Long integer)
        /// </summary>
        public int lngFKSchemeSetupSubmissionID
        {
            get { return _currentSchemeSetupSubmissionID; }
            set { _currentSchemeSetupSubmissionID = value; }
        }
        /// <summary>
        /// The status is a plain int with no validation. Zero is the default, even if zero is not
        /// one of the listed statuses.
        /// </summary>
        private int _currentenmPensionSchemeStatus;

        /// <summary>
        /// Member, opt-out, POA. (Long integer)
        /// </summary>
        public int lngenmPensionSchemeStatus
        {
            get { return _currentenmPensionSchemeStatus; }
            set { _currentenmPensionSchemeStatus = value; }
        }
        private bool _currentReinvestAllEmployeeSavings;

        /// <summary>
        ///  Flag to indicate whether or not employee National Insurance savings should be re-invested back into this pension scheme. (true/false)
        /// </summary>
        public bool blnReinvestAllEmployeeSavings
        {
            get { return _currentReinvestAllEmployeeSavings; }
            set { _currentReinvestAllEmployeeSavings = value; }
        }
        /// <summary>
        /// This backing field is named ID2 because ID already backs the primary key. The property
        /// strID is this text reference, not the record's key.
        /// </summary>
        private string _currentID2;

        /// <summary>
        /// Employee National Insurance substitution pension scheme reference number. (Text 255)
        /// </summary>
        public string strID
        {
            get { return _currentID2; }
            set { _currentID2 = value; }
        }

        /// <summary>
        /// All fields are set explicitly, so a new membership has no fund, pay or group link (all
        /// zero) and has both salary exchange and reinvestment switched off.
        /// </summary>
        public PayPensionFund()
        {
			lngPKPayPensionFund = 0;
			lngFKPay = 0;
			lngFKPensionFund = 0;
			lngFKLUPensionSchemeType = 0;
			strEmployeeSchemeRef = "";
			dblMPEE = 0;
			dblMPER = 0;
			blnMainPension = false;
			blnEmployeePercentage = false;
			blnEmployerPercentage = false;
			dblEePercent = 0;
			dblErPercent = 0;
			blnLimits = false;
			blnEmployerPaysEeNIRebate = false;
			dblEePensionablePay = 0;
			dblErPensionablePay = 0;
			blnAEPension = false;
			blnEeAVCPercentage = false;
			dblEmpAVCValue = 0;
			dblEEPerAVCValue = 0;
			dblGovPenContribution = 0;
			lngFKPaymentSource = 0;
			blnSalaryExchange = false;
			lngFKAEGroup = 0;
			blnERNISavingIncluded = false;
			strScheduleRefNumber = "";
			lngFKSchemeSetupSubmissionID = 0;
			lngenmPensionSchemeStatus = 0;
			blnReinvestAllEmployeeSavings = false;
			strID = "";
        }
    }
}
