/*
 * Carries one employee's payroll and personal details, plus pension funds and pays, as a transfer
 * object for the web API. One constructor starts an empty object; the other copies every column of
 * a portal employee view row and derives the UK residency flag from the row's foreign country.
 * Both constructors set the tax year and create the four child lists, so the two Add methods can
 * append straight away. Properties are plain get/set pairs with no validation, so any value a
 * caller assigns is kept as given.
 */
using System;
using System.Collections.Generic;

using IXVENOR.Datasets.Extended;
using GalneRen.Portal.Enums;

namespace VALRAVAN.Classes.WebAPI.DTOs
{
	/// <summary>
	/// Each scalar field has a matching property, and the row constructor fills them in order. The
	/// one exception is UK residency, which is derived from the row rather than read from a column.
	/// </summary>
	public class EmployeeDto
	{
		/// <summary>
		/// The lngenm fields hold enumeration values as plain integers and are copied without a
		/// range check. Only the database operation field below uses a real enum type.
		/// </summary>
		private int _lngWPKEmployee;
		private int _lngWFKCompany;
		private string _strTitle;
		private string _strNICode;
		private int _lngenmPayrollStatus;
		private int _lngenmPaymentMethod;
		private string _strStaffNo;
		private string _strSurname;
		private string _strForenames;
		private int _lngGender;
		private string _strEmailAddress;
		private string _strAddress1;
		private string _strAddress2;
		private string _strAddress3;
		private string _strAddress4;
		private string _strPostcode;
		private string _strPhoneNumber;
		private int _lngMaritalStatus;
		private DateTime _dtmDOB;
		private DateTime _dtmJoinDate;
		private DateTime _dtmLeaveDate;
		private bool _blnDirector;
		private DateTime _dtmDirectorDate;
		private bool _blnApplyDirectorNIRules;
		private string _strCurTaxCode;
		private bool _blnCumulativeTaxBasis;
		private string _strNINumber;
		private decimal _decPayRate;
		private bool _blnSalaried;
		private DateTime _dtmPayDate;
		private decimal _decStdHours;
		private bool _blnStudentLoan;
		private bool _blnHolidayHours;
		private decimal _decHolsAllowance;
		private decimal _decHolsTaken;
		private decimal _decP45GP;
		private decimal _decP45Tax;
		private decimal _decSalary;
		private string _strIRPRNumber;
		private int _lngenmPayFrequency;
		private bool _blnSubcontractor;
		private string _strPhoneNumber2;
		private string _strPassportNo;
		private string _strForeignCountry;
		private string _strNormalHoursWorked;
		private bool _blnOldPayrollIDUnknown;
		private int _lngRetirementAge;
		private int _lngWFKDivision;
		private int _lngWFKDepartment;
		private int _lngWFKLocation;
		private DateTime _dtmStudentLoanStartDate;
		private bool _blnIsUkResident;
		private int _lngWFKPayrollGroup;
		private int _lngenmStudentLoanPlanType;
		/// <summary>
		/// These string ids sit beside the integer keys above. The row constructor fills both from
		/// separate columns, and nothing here keeps the two in step.
		/// </summary>
		private string _strId;
		private string _strCompanyID;
		private string _strDivisionId;
		private string _strDepartmentId;
		private string _strLocationId;
		private string _strPayrollGroupId;
		/// <summary>
		/// Set in the row constructor by casting the row's portal row status. An empty object keeps
		/// the enum's default value.
		/// </summary>
		private DatabaseOperation _lngenmDatabaseOperation;
		/// <summary>
		/// Both constructors overwrite this with the same parsed constant, so any other year has to
		/// be assigned after construction.
		/// </summary>
		private int _lngTaxYear;
		private List<EmployeePensionFundDto> _lstEmployeePensionFunds;
		private List<P45Dto> _lstP45s;
		private List<P60Dto> _lstP60s;
		private List<PayDto> _lstPays;

		/// <summary>
		/// Leaves every scalar at its type default: null strings, zero numbers, false flags and
		/// DateTime.MinValue dates. Only the tax year and the lists are set.
		/// </summary>
		public EmployeeDto()
		{
			// Convert.ToInt32 parses the literal at run time, giving the integer 1819. The row
			// constructor repeats this on its own line, so changing one call leaves the other at
			// the old value.
			lngTaxYear = Convert.ToInt32("1819");
			// The lists start empty and non-null, which AddEmployeePensionFund and AddPay rely on.
			// Assigning null through a list setter makes a later Add throw NullReferenceException.
			EmployeePensionFunds = new List<EmployeePensionFundDto>();
			P45s = new List<P45Dto>();
			P60s = new List<P60Dto>();
			Pays = new List<PayDto>();
		}

		/// <summary>
		/// Copies the view row column by column into the properties. The row is dereferenced from
		/// the first assignment onward, so a null row fails before any residency check runs.
		/// </summary>
		public EmployeeDto(dstxPortalEmployee.vwPortalEmployeeRow drPortalEmployeeRow)
		{
			lngWPKEmployee = drPortalEmployeeRow.lngWPKEmployee;
			// The company key is cast explicitly to int, unlike the other integer columns, which
			// are assigned directly.
			lngWFKCompany = (int)drPortalEmployeeRow.lngWFKCompany;
			strTitle = drPortalEmployeeRow.strTitle;
			strNICode = drPortalEmployeeRow.strNICode;
			lngenmPayrollStatus = drPortalEmployeeRow.lngenmPayrollStatus;
			lngenmPaymentMethod = drPortalEmployeeRow.lngenmPaymentMethod;
			strStaffNo = drPortalEmployeeRow.strStaffNo;
			strSurname = drPortalEmployeeRow.strSurname;
			strForenames = drPortalEmployeeRow.strForenames;
			lngGender = drPortalEmployeeRow.lngGender;
			strEmailAddress = drPortalEmployeeRow.strEmailAddress;
			strAddress1 = drPortalEmployeeRow.strAddress1;
			strAddress2 = drPortalEmployeeRow.strAddress2;
			strAddress3 = drPortalEmployeeRow.strAddress3;
			strAddress4 = drPortalEmployeeRow.strAddress4;
			strPostcode = drPortalEmployeeRow.strPostcode;
			strPhoneNumber = drPortalEmployeeRow.strPhoneNumber;
			lngMaritalStatus = drPortalEmployeeRow.lngMaritalStatus;
			dtmDOB = drPortalEmployeeRow.dtmDOB;
			dtmJoinDate = drPortalEmployeeRow.dtmJoinDate;
			dtmLeaveDate = drPortalEmployeeRow.dtmLeaveDate;
			blnDirector = drPortalEmployeeRow.blnDirector;
			dtmDirectorDate = drPortalEmployeeRow.dtmDirectorDate;
			blnApplyDirectorNIRules = drPortalEmployeeRow.blnApplyDirectorNIRules;
			strCurTaxCode = drPortalEmployeeRow.strCurTaxCode;
			blnCumulativeTaxBasis = drPortalEmployeeRow.blnCumulativeTaxBasis;
			strNINumber = drPortalEmployeeRow.strNINumber;
			decPayRate = drPortalEmployeeRow.decPayRate;
			blnSalaried = drPortalEmployeeRow.blnSalaried;
			dtmPayDate = drPortalEmployeeRow.dtmPayDate;
			decStdHours = drPortalEmployeeRow.decStdHours;
			blnStudentLoan = drPortalEmployeeRow.blnStudentLoan;
			blnHolidayHours = drPortalEmployeeRow.blnHolidayHours;
			decHolsAllowance = drPortalEmployeeRow.decHolsAllowance;
			decHolsTaken = drPortalEmployeeRow.decHolsTaken;
			decP45GP = drPortalEmployeeRow.decP45GP;
			decP45Tax = drPortalEmployeeRow.decP45Tax;
			decSalary = drPortalEmployeeRow.decSalary;
			strIRPRNumber = drPortalEmployeeRow.strIRPRNumber;
			lngenmPayFrequency = drPortalEmployeeRow.lngenmPayFrequency;
			blnSubcontractor = drPortalEmployeeRow.blnSubcontractor;
			strPhoneNumber2 = drPortalEmployeeRow.strPhoneNumber2;
			strPassportNo = drPortalEmployeeRow.strPassportNo;
			strForeignCountry = drPortalEmployeeRow.strForeignCountry;
			strNormalHoursWorked = drPortalEmployeeRow.strNormalHoursWorked;
			blnOldPayrollIDUnknown = drPortalEmployeeRow.blnOldPayrollIDUnknown;
			lngRetirementAge = drPortalEmployeeRow.lngRetirementAge;
			lngWFKDivision = drPortalEmployeeRow.lngWFKDivision;
			lngWFKDepartment = drPortalEmployeeRow.lngWFKDepartment;
			lngWFKLocation = drPortalEmployeeRow.lngWFKLocation;
			dtmStudentLoanStartDate = drPortalEmployeeRow.dtmStudentLoanStartDate;
			// Reversed the default value for this column on the Web Base, so if strForeignCountry has a blank value we
			// assume the employee is a UK Resident
			blnIsUkResident = SetEmployeesUKResidentialStatusForPortal(drPortalEmployeeRow);
			// The payroll group key and the string ids below are copied after the residency flag.
			// The relative order does not matter, because no assignment reads a property set
			// earlier.
			lngWFKPayrollGroup = drPortalEmployeeRow.lngWFKPayrollGroup;
			lngenmStudentLoanPlanType = drPortalEmployeeRow.lngenmStudentLoanPlanType;
			strId = drPortalEmployeeRow.strID;
			strCompanyID = drPortalEmployeeRow.strCompanyId;
			strDivisionId = drPortalEmployeeRow.strDivisionId;
			strDepartmentId = drPortalEmployeeRow.strDepartmentId;
			strLocationId = drPortalEmployeeRow.strLocationId;
			strPayrollGroupId = drPortalEmployeeRow.strPayrollGroupId;
			// The integer status is cast to DatabaseOperation without checking that it matches a
			// defined member. An unmatched number is still stored and carries through as an
			// unnamed enum value.
			lngenmDatabaseOperation = (DatabaseOperation)drPortalEmployeeRow.lngenmPortalRowStatus;
			// The tax year is fixed here and not taken from the row, whatever year the row belongs
			// to.
			lngTaxYear = Convert.ToInt32("1819");
			// Child collections are not loaded from the row. They begin empty and are filled
			// afterwards, through AddEmployeePensionFund and AddPay or by assigning whole lists.
			EmployeePensionFunds = new List<EmployeePensionFundDto>();
			P45s = new List<P45Dto>();
			P60s = new List<P60Dto>();
			Pays = new List<PayDto>();
		}

		#region Properties

		/// <summary>
		/// All properties below read and write their backing field directly. The property names
		/// match the view row's column names, which is how the row constructor pairs them.
		/// </summary>
		public int lngWPKEmployee
		{
			get { return _lngWPKEmployee; }
			set { _lngWPKEmployee = value; }
		}
		public int lngWFKCompany
		{
			get { return _lngWFKCompany; }
			set { _lngWFKCompany = value; }
		}
		public string strTitle
		{
			get { return _strTitle; }
			set { _strTitle = value; }
		}
		public string strNICode
		{
			get { return _strNICode; }
			set { _strNICode = value; }
		}
		public int lngenmPayrollStatus
		{
			get { return _lngenmPayrollStatus; }
			set { _lngenmPayrollStatus = value; }
		}
		public int lngenmPaymentMethod
		{
			get { return _lngenmPaymentMethod; }
			set { _lngenmPaymentMethod = value; }
		}
		public string strStaffNo
		{
			get { return _strStaffNo; }
			set { _strStaffNo = value; }
		}
		public string strSurname
		{
			get { return _strSurname; }
			set { _strSurname = value; }
		}
		public string strForenames
		{
			get { return _strForenames; }
			set { _strForenames = value; }
		}
		public int lngGender
		{
			get { return _lngGender; }
			set { _lngGender = value; }
		}
		public string strEmailAddress
		{
			get { return _strEmailAddress; }
			set { _strEmailAddress = value; }
		}
		public string strAddress1
		{
			get { return _strAddress1; }
			set { _strAddress1 = value; }
		}
		public string strAddress2
		{
			get { return _strAddress2; }
			set { _strAddress2 = value; }
		}
		public string strAddress3
		{
			get { return _strAddress3; }
			set { _strAddress3 = value; }
		}
		public string strAddress4
		{
			get { return _strAddress4; }
			set { _strAddress4 = value; }
		}
		public string strPostcode
		{
			get { return _strPostcode; }
			set { _strPostcode = value; }
		}
		public string strPhoneNumber
		{
			get { return _strPhoneNumber; }
			set { _strPhoneNumber = value; }
		}
		public int lngMaritalStatus
		{
			get { return _lngMaritalStatus; }
			set { _lngMaritalStatus = value; }
		}
		public DateTime dtmDOB
		{
			get { return _dtmDOB; }
			set { _dtmDOB = value; }
		}
		public DateTime dtmJoinDate
		{
			get { return _dtmJoinDate; }
			set { _dtmJoinDate = value; }
		}
		public DateTime dtmLeaveDate
		{
			get { return _dtmLeaveDate; }
			set { _dtmLeaveDate = value; }
		}
		public bool blnDirector
		{
			get { return _blnDirector; }
			set { _blnDirector = value; }
		}
		public DateTime dtmDirectorDate
		{
			get { return _dtmDirectorDate; }
			set { _dtmDirectorDate = value; }
		}
		public bool blnApplyDirectorNIRules
		{
			get { return _blnApplyDirectorNIRules; }
			set { _blnApplyDirectorNIRules = value; }
		}
		public string strCurTaxCode
		{
			get { return _strCurTaxCode; }
			set { _strCurTaxCode = value; }
		}
		public bool blnCumulativeTaxBasis
		{
			get { return _blnCumulativeTaxBasis; }
			set { _blnCumulativeTaxBasis = value; }
		}
		public string strNINumber
		{
			get { return _strNINumber; }
			set { _strNINumber = value; }
		}
		public decimal decPayRate
		{
			get { return _decPayRate; }
			set { _decPayRate = value; }
		}
		public bool blnSalaried
		{
			get { return _blnSalaried; }
			set { _blnSalaried = value; }
		}
		public DateTime dtmPayDate
		{
			get { return _dtmPayDate; }
			set { _dtmPayDate = value; }
		}
		public decimal decStdHours
		{
			get { return _decStdHours; }
			set { _decStdHours = value; }
		}
		public bool blnStudentLoan
		{
			get { return _blnStudentLoan; }
			set { _blnStudentLoan = value; }
		}
		public bool blnHolidayHours
		{
			get { return _blnHolidayHours; }
			set { _blnHolidayHours = value; }
		}
		public decimal decHolsAllowance
		{
			get { return _decHolsAllowance; }
			set { _decHolsAllowance = value; }
		}
		public decimal decHolsTaken
		{
			get { return _decHolsTaken; }
			set { _decHolsTaken = value; }
		}
		public decimal decP45GP
		{
			get { return _decP45GP; }
			set { _decP45GP = value; }
		}
		public decimal decP45Tax
		{
			get { return _decP45Tax; }
			set { _decP45Tax = value; }
		}
		public decimal decSalary
		{
			get { return _decSalary; }
			set { _decSalary = value; }
		}
		public string strIRPRNumber
		{
			get { return _strIRPRNumber; }
			set { _strIRPRNumber = value; }
		}
		public int lngenmPayFrequency
		{
			get { return _lngenmPayFrequency; }
			set { _lngenmPayFrequency = value; }
		}
		public bool blnSubcontractor
		{
			get { return _blnSubcontractor; }
			set { _blnSubcontractor = value; }
		}
		public string strPhoneNumber2
		{
			get { return _strPhoneNumber2; }
			set { _strPhoneNumber2 = value; }
		}
		public string strPassportNo
		{
			get { return _strPassportNo; }
			set { _strPassportNo = value; }
		}
		/// <summary>
		/// Setting this later does not recompute blnIsUkResident. The flag was derived from the row
		/// once, at construction.
		/// </summary>
		public string strForeignCountry
		{
			get { return _strForeignCountry; }
			set { _strForeignCountry = value; }
		}
		public string strNormalHoursWorked
		{
			get { return _strNormalHoursWorked; }
			set { _strNormalHoursWorked = value; }
		}
		public bool blnOldPayrollIDUnknown
		{
			get { return _blnOldPayrollIDUnknown; }
			set { _blnOldPayrollIDUnknown = value; }
		}
		public int lngRetirementAge
		{
			get { return _lngRetirementAge; }
			set { _lngRetirementAge = value; }
		}
		public int lngWFKDivision
		{
			get { return _lngWFKDivision; }
			set { _lngWFKDivision = value; }
		}
		public int lngWFKDepartment
		{
			get { return _lngWFKDepartment; }
			set { _lngWFKDepartment = value; }
		}
		public int lngWFKLocation
		{
			get { return _lngWFKLocation; }
			set { _lngWFKLocation = value; }
		}
		public DateTime dtmStudentLoanStartDate
		{
			get { return _dtmStudentLoanStartDate; }
			set { _dtmStudentLoanStartDate = value; }
		}
		/// <summary>
		/// Derived rather than copied in the row constructor, and then only settable by hand.
		/// Nothing keeps it consistent with strForeignCountry afterwards.
		/// </summary>
		public bool blnIsUkResident
		{
			get { return _blnIsUkResident; }
			set { _blnIsUkResident = value; }
		}
		public int lngWFKPayrollGroup
		{
			get { return _lngWFKPayrollGroup; }
			set { _lngWFKPayrollGroup = value; }
		}
		public int lngenmStudentLoanPlanType
		{
			get { return _lngenmStudentLoanPlanType; }
			set { _lngenmStudentLoanPlanType = value; }
		}
		public string strId
		{
			get { return _strId; }
			set { _strId = value; }
		}
		public string strCompanyID
		{
			get { return _strCompanyID; }
			set { _strCompanyID = value; }
		}
		public string strDivisionId
		{
			get { return _strDivisionId; }
			set { _strDivisionId = value; }
		}
		public string strDepartmentId
		{
			get { return _strDepartmentId; }
			set { _strDepartmentId = value; }
		}
		public string strLocationId
		{
			get { return _strLocationId; }
			set { _strLocationId = value; }
		}
		public string strPayrollGroupId
		{
			get { return _strPayrollGroupId; }
			set { _strPayrollGroupId = value; }
		}
		public DatabaseOperation lngenmDatabaseOperation
		{
			get { return _lngenmDatabaseOperation; }
			set { _lngenmDatabaseOperation = value; }
		}
		/// <summary>
		/// Any integer is accepted. The constructors' parsed constant is only a starting value.
		/// </summary>
		public int lngTaxYear
		{
			get { return _lngTaxYear; }
			set { _lngTaxYear = value; }
		}
		/// <summary>
		/// The list setters replace the whole collection, and the object keeps a reference to the
		/// list it is given.
		/// </summary>
		public List<EmployeePensionFundDto> EmployeePensionFunds
		{
			get { return _lstEmployeePensionFunds; }
			set { _lstEmployeePensionFunds = value; }
		}
		public List<P45Dto> P45s
		{
			get { return _lstP45s; }
			set { _lstP45s = value; }
		}
		public List<P60Dto> P60s
		{
			get { return _lstP60s; }
			set { _lstP60s = value; }
		}
		public List<PayDto> Pays
		{
			get { return _lstPays; }
			set { _lstPays = value; }
		}

		#endregion Properties

		#region Private Methods

		/// <summary>
		/// Returns true only when the row's foreign country text has length zero. For example, an
		/// empty string gives true, a country name gives false, and a single space, being length 1,
		/// also gives false with no trimming. Reads the row directly, not the strForeignCountry
		/// property.
		/// </summary>
		private bool SetEmployeesUKResidentialStatusForPortal(dstxPortalEmployee.vwPortalEmployeeRow drPortalEmployeeRow)
		{
			bool blnReturn = false;

			// Throws ArgumentNullException with no parameter name if called with no row.
			if (drPortalEmployeeRow == null)
			{
				throw new ArgumentNullException();
			}

			// This reads Length on the row's value, so the check counts characters only and treats
			// whitespace as a filled-in foreign country.
			if (drPortalEmployeeRow.strForeignCountry.Length == 0)
			{
				// If the foreign country is not populated then the employee is a UK Resident
				blnReturn = true;
			}

			return blnReturn;
		}

		#endregion Private Methods

		/// <summary>
		/// Builds a pension fund DTO from the view row and appends it. Calling it twice with the
		/// same row adds two separate entries, since duplicates are not checked.
		/// </summary>
		public void AddEmployeePensionFund(dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundRow drPortalEmployeePensionFund)
		{
			// The conversion from row to DTO happens in EmployeePensionFundDto's own constructor,
			// so any checks on the row happen there.
			EmployeePensionFundDto objEmployeePensionFundDto = new EmployeePensionFundDto(drPortalEmployeePensionFund);

			EmployeePensionFunds.Add(objEmployeePensionFundDto);
		}

		/// <summary>
		/// Appends the given pay as is, including null or an object already in the list. Unlike the
		/// pension fund method, it takes a ready-made DTO instead of a row.
		/// </summary>
		public void AddPay(PayDto objPayDto)
		{
			Pays.Add(objPayDto);
		}
	}
}
