/*
 * Carries a report's keys, metadata and file bytes, plus any related company, employee,
 * department, division, location and payroll-group records. The Standard.Report constructor copies
 * each scalar value and starts with no related records. The Add methods then wrap data-set rows in
 * their Dto types: Company and Employee are replaced, and the four lists are appended to.
 * HasDependenciesRequiringSynchronisation reads the attached records, the key values and the
 * report type to decide whether related data is present or a checked key is zero.
 */
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using System;
using System.Collections.Generic;

namespace VALRAVAN.Classes.WebAPI.DTOs
{
    public class ReportDto
    {
        private long _lngWPKReport;
        private int _lngWFKCompany;
        private int _lngWFKEmployee;
        private int _lngenmPayFrequency;
        private int _lngStartTaxWM;
        private int _lngEndTaxWM;
        private int _lngenmReportType;

        private int _lngReportID;
        private byte[] _bytReport;

        private int _lngWFKDivision;
        private int _lngWFKDepartment;
        private int _lngWFKLocation;
        private DateTime _dtmUploadDate;
        private int _lngTaxYear;
        private int _lngenmReportStage;
        private int _lngWFKPayrollGroup;
        private string _strDisplayName;
        private string _strFileName;
        private int _lngVersionNumber;
        private DateTime _dtmPayPeriodEndDate;

        /// <summary>
        /// Company and Employee start null and the four lists start empty, so callers can add to or
        /// count the lists without null checks unless a setter assigns null.
        /// </summary>
        private CompanyDto _vdrCompany = null;
        private EmployeeDto _vdrEmployee = null;
        private List<DepartmentDto> _vdthDepartment = new List<DepartmentDto>();
        private List<DivisionDto> _vdthDivision = new List<DivisionDto>();
        private List<LocationDto> _vdthLocation = new List<LocationDto>();
        private List<PayrollGroupDto> _vdthPayrollGroup = new List<PayrollGroupDto>();

        /// <summary>
        /// The field initializers already create empty lists. The constructor assigns fresh empty
        /// ones, so a new instance holds no related records either way.
        /// </summary>
        public ReportDto()
        {
            Departments = new List<DepartmentDto>();
            Divisions = new List<DivisionDto>();
            Locations = new List<LocationDto>();
            PayrollGroups = new List<PayrollGroupDto>();
        }

        /// <summary>
        /// Copies each scalar value one for one from objReport, which must not be null because its
        /// members are read straight away.
        /// </summary>
        public ReportDto(Standard.Report objReport)
        {
            lngWPKReport = objReport.lngWPKReport;
            lngWFKCompany = objReport.lngWFKCompany;
            lngWFKEmployee = objReport.lngWFKEmployee;
            lngenmPayFrequency = objReport.lngenmPayFrequency;
            lngStartTaxWM = objReport.lngStartTaxWM;
            lngEndTaxWM = objReport.lngEndTaxWM;
            lngenmReportType = objReport.lngenmReportType;

            lngReportID = objReport.lngReportID;
            bytReport = objReport.bytReport;

            lngWFKDivision = objReport.lngWFKDivision;
            lngWFKDepartment = objReport.lngWFKDepartment;
            lngWFKLocation = objReport.lngWFKLocation;
            dtmUploadDate = objReport.dtmUploadDate;
            lngTaxYear = objReport.lngTaxYear;
            lngenmReportStage = objReport.lngenmReportStage;
            lngWFKPayrollGroup = objReport.lngWFKPayrollGroup;

            strDisplayName = objReport.strDisplayName;
            strFileName = objReport.strFileName;
            lngVersionNumber = objReport.lngVersionNumber;
            dtmPayPeriodEndDate = objReport.dtmPayPeriodEndDate;

            // Related records are never taken from objReport. They start empty here and are filled
            // later through the Add methods.
            Company = null;
            Employee = null;
            Departments = new List<DepartmentDto>();
            Divisions = new List<DivisionDto>();
            Locations = new List<LocationDto>();
            PayrollGroups = new List<PayrollGroupDto>();

        }

        public long lngWPKReport { get => _lngWPKReport; set => _lngWPKReport = value; }
        public int lngWFKCompany { get => _lngWFKCompany; set => _lngWFKCompany = value; }
        public int lngWFKEmployee { get => _lngWFKEmployee; set => _lngWFKEmployee = value; }
        public int lngenmPayFrequency { get => _lngenmPayFrequency; set => _lngenmPayFrequency = value; }
        public int lngStartTaxWM { get => _lngStartTaxWM; set => _lngStartTaxWM = value; }

        public int lngEndTaxWM { get => _lngEndTaxWM; set => _lngEndTaxWM = value; }
        public int lngenmReportType { get => _lngenmReportType; set => _lngenmReportType = value; }

        public int lngReportID { get => _lngReportID; set => _lngReportID = value; }
        public byte[] bytReport { get => _bytReport; set => _bytReport = value; }

        public int lngWFKDivision { get => _lngWFKDivision; set => _lngWFKDivision = value; }
        public int lngWFKDepartment { get => _lngWFKDepartment; set => _lngWFKDepartment = value; }

        public int lngWFKLocation { get => _lngWFKLocation; set => _lngWFKLocation = value; }
        public DateTime dtmUploadDate { get => _dtmUploadDate; set => _dtmUploadDate = value; }
        public int lngTaxYear { get => _lngTaxYear; set => _lngTaxYear = value; }
        public int lngenmReportStage { get => _lngenmReportStage; set => _lngenmReportStage = value; }
        public int lngWFKPayrollGroup { get => _lngWFKPayrollGroup; set => _lngWFKPayrollGroup = value; }
        public string strDisplayName { get => _strDisplayName; set => _strDisplayName = value; }
        public string strFileName { get => _strFileName; set => _strFileName = value; }
        public int lngVersionNumber { get => _lngVersionNumber; set => _lngVersionNumber = value; }
        public DateTime dtmPayPeriodEndDate { get => _dtmPayPeriodEndDate; set => _dtmPayPeriodEndDate = value; }
        public virtual CompanyDto Company { get => _vdrCompany; set => _vdrCompany = value; }
        public virtual EmployeeDto Employee { get => _vdrEmployee; set => _vdrEmployee = value; }
        public List<DepartmentDto> Departments { get => _vdthDepartment; set => _vdthDepartment = value; }
        public List<DivisionDto> Divisions { get => _vdthDivision; set => _vdthDivision = value; }
        public List<LocationDto> Locations { get => _vdthLocation; set => _vdthLocation = value; }
        public List<PayrollGroupDto> PayrollGroups { get => _vdthPayrollGroup; set => _vdthPayrollGroup = value; }

        /// <summary>
        /// Replaces any company already attached, so only the latest row is kept. Setting a company
        /// also makes HasDependenciesRequiringSynchronisation return true.
        /// </summary>
        public void AddCompany(dstxPortalCompany.vwPortalCompanyRow drPortalCompany)
        {
            Company = new CompanyDto(drPortalCompany);
        }

        /// <summary>
        /// Like AddCompany, this replaces any earlier employee rather than collecting several.
        /// </summary>
        public void AddEmployee(dstxPortalEmployee.vwPortalEmployeeRow drPortalEmployee)
        {
            Employee = new EmployeeDto(drPortalEmployee);
        }

        /// <summary>
        /// Appends without checking for duplicates, so passing the same row twice yields two
        /// DepartmentDto entries, and Count then reports 2.
        /// </summary>
        public void AddDepartment(dstxPortalDepartment.vwPortalDepartmentRow drPortalDepartment)
        {
            Departments.Add(new DepartmentDto(drPortalDepartment));
        }

        public void AddDivision(dstxPortalDivision.vwPortalDivisionRow drPortalDivision)
        {
            Divisions.Add(new DivisionDto(drPortalDivision));
        }
        public void AddLocation(dstxPortalLocation.vwPortalLocationRow drPortalLocation)
        {
            Locations.Add(new LocationDto(drPortalLocation));
        }
        /// <summary>
        /// Appends in the same way as the other list-based Add methods, with no duplicate check.
        /// </summary>
        public void AddPayrollGroup(dstxPortalPayrollGroup.vwPortalPayrollGroupRow drPortalPayrollGroup)
        {
            PayrollGroups.Add(new PayrollGroupDto(drPortalPayrollGroup));
        }

        /// <summary>
        /// Returns true when any related record is attached, or when the report type is one that is
        /// checked against a key that is zero. Example: with nothing attached, lngenmReportType 4
        /// and lngWFKCompany 0, the first test fails, the second matches, and the result is true.
        /// With lngWFKCompany 12 instead, the third test fails because the type is not 3, so the
        /// result is false.
        /// </summary>
        public bool HasDependenciesRequiringSynchronisation()
        {
            // Attached records win before any key check runs. Types 0, 1 and 4 are tested against
            // lngWFKCompany only, and type 3 against lngWFKEmployee only. A type-3 report with
            // lngWFKCompany 0 but lngWFKEmployee 7 therefore returns false.
            if (Company != null || Employee != null || Departments.Count > 0 || Divisions.Count > 0 || Locations.Count > 0 || PayrollGroups.Count > 0)
            {
                return true;
            }
            else if (lngWFKCompany == 0 && (lngenmReportType == 1 || lngenmReportType == 4  || lngenmReportType == 0))
                return true;
            else if (lngWFKEmployee == 0 && lngenmReportType == 3)
                return true;
            else
                return false;
        }
    }
}
