/*
 * Builds CompanyComplete bundles: one web-API company record, its settings and nine child
 * collections, read from the portal view tables and appended to a list the caller owns. Both
 * builders follow the same path. They load the company view row, convert it to W.Company and read
 * the settings from the standard company table. For each child entity they then query rows by the
 * company's key and convert them to a typed list before assembling and appending the bundle. The
 * pending-upload builder passes a portal row status to every query, while the other fetches by
 * company key alone. If the company is absent from the standard table, the settings helper throws,
 * and the build stops before anything is appended.
 */
using System.Data;
using System.Collections.Generic;
using System.Web;
using VALRAVAN.Classes.WebAPI.Complex;
using IXVENOR.Datasets.Extended;
using W = VALRAVAN.Classes.WebAPI.Standard;

namespace CyteFen.Complex
{
    public partial class Sync
    {

        #region Private Methods

        /// <summary>
        /// Company Complete data.
        /// </summary>
        /// <param name="intPKCompany">The company's primary key.</param>
        /// <param name="enmPortalRowStatus">Pending upload or active.</param>
        /// <returns>True when the company was found and added to lsCompanyComplete.</returns>
        private bool GetComplexCompanyPendingUploadByCompany(int intPKCompany, GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus, ref List<CompanyComplete> lsCompanyComplete)
        {
            // Successful starts true and is cleared only in the else branch, when the company row
            // is not found. Empty or failed child queries never touch it, so true means one bundle
            // was appended, not that every collection had rows.
            bool Successful = true;

            // One data-access object per entity, each used for exactly one query below and never
            // shared between entities.
            VALRAVAN.clsPortalCompany objPortalCompany = new VALRAVAN.clsPortalCompany();
            VALRAVAN.clsPortalAEGroup objPortalAEGroup = new VALRAVAN.clsPortalAEGroup();
            VALRAVAN.clsPortalPaymentSource objPortalPaymentSource = new VALRAVAN.clsPortalPaymentSource();
            VALRAVAN.clsPortalAdditionDeduction objPortalAdditionDeduction = new VALRAVAN.clsPortalAdditionDeduction();
            VALRAVAN.clsPortalDivision objPortalDivision = new VALRAVAN.clsPortalDivision();
            VALRAVAN.clsPortalDepartment objPortalDepartment = new VALRAVAN.clsPortalDepartment();
            VALRAVAN.clsPortalLocation objPortalLocation = new VALRAVAN.clsPortalLocation();
            VALRAVAN.clsPortalPayrollGroup objPortalPayrollGroup = new VALRAVAN.clsPortalPayrollGroup();
            VALRAVAN.clsPortalEOYTotal objPortalEOYTotal = new VALRAVAN.clsPortalEOYTotal();
            VALRAVAN.clsPortalPensionFund objPortalPensionFund = new VALRAVAN.clsPortalPensionFund();

            // Typed view tables, each passed by reference to the one query that fills it; they
            // live only for this call.
            dstxPortalCompany.vwPortalCompanyDataTable tblPortalCompany = new dstxPortalCompany.vwPortalCompanyDataTable();
            dstxPortalAEGroup.vwPortalAEGroupDataTable tblPortalAEGroup = new dstxPortalAEGroup.vwPortalAEGroupDataTable();
            dstxPortalPaymentSource.vwPortalPaymentSourceDataTable tblPortalPaymentSource = new dstxPortalPaymentSource.vwPortalPaymentSourceDataTable();
            dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable tblPortalAdditionDeduction = new dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable();
            dstxPortalDivision.vwPortalDivisionDataTable tblPortalDivision = new dstxPortalDivision.vwPortalDivisionDataTable();
            dstxPortalDepartment.vwPortalDepartmentDataTable tblPortalDepartment = new dstxPortalDepartment.vwPortalDepartmentDataTable();
            dstxPortalLocation.vwPortalLocationDataTable tblPortalLocation = new dstxPortalLocation.vwPortalLocationDataTable();
            dstxPortalPayrollGroup.vwPortalPayrollGroupDataTable tblPortalPayrollGroup = new dstxPortalPayrollGroup.vwPortalPayrollGroupDataTable();
            dstxPortalEOYTotal.vwPortalEOYTotalDataTable tblPortalEOYTotal = new dstxPortalEOYTotal.vwPortalEOYTotalDataTable();
            dstxPortalPensionFund.vwPortalPensionFundDataTable tblPortalPensionFund = new dstxPortalPensionFund.vwPortalPensionFundDataTable();

            // One bundle per call. It is filled only after every child query has run, so a partly
            // built bundle never reaches the caller's list; any exception on the way leaves the
            // list unchanged.
            CompanyComplete objCompanyComplete = new CompanyComplete();

            // objCompany is replaced by the conversion result. The other W instances serve only as
            // sources for GetType(), telling the converter which target type to build for each
            // table.
            W.Company objCompany = new W.Company();
            W.CompanySetting objCompanySetting = new W.CompanySetting();
            W.AEGroup objAEGroup = new W.AEGroup();
            W.PaymentSource objPaymentSource = new W.PaymentSource();
            W.AdditionDeduction objAdditionDeduction = new W.AdditionDeduction();
            W.Department objDepartment = new W.Department();
            W.Division objDivision = new W.Division();
            W.EOYTotal objEOYTotal = new W.EOYTotal();
            W.Location objLocation = new W.Location();
            W.PayrollGroup objPayrollGroup = new W.PayrollGroup();
            W.PensionFund objPensionFund = new W.PensionFund();

            // When a child query returns false, its collection stays as this empty list, so the
            // bundle carries an empty list rather than null for that entity.
            List<W.AEGroup> lsAEGroup = new List<W.AEGroup>();
            List<W.PaymentSource> lsPaymentSource = new List<W.PaymentSource>();
            List<W.AdditionDeduction> lsAdditionDeduction = new List<W.AdditionDeduction>();
            List<W.Department> lsDepartment = new List<W.Department>();
            List<W.Division> lsDivision = new List<W.Division>();
            List<W.EOYTotal> lsEOYTotal = new List<W.EOYTotal>();
            List<W.Location> lsLocation = new List<W.Location>();
            List<W.PayrollGroup> lsPayrollGroup = new List<W.PayrollGroup>();
            List<W.PensionFund> lsPensionFund = new List<W.PensionFund>();

            // enmPortalRowStatus is passed to this company query and to each of the nine child
            // queries below. If this call returns false, no child query runs and nothing is
            // appended.
            if (objPortalCompany.GetPortalCompanyRowsPendingUploadByCompany(enmPortalRowStatus, intPKCompany, ref tblPortalCompany))
            {
                // Only the first returned row is used, and any further rows in tblPortalCompany
                // are ignored. This row's lngPKCompany, not intPKCompany, keys every child query
                // below.
                dstxPortalCompany.vwPortalCompanyRow drwPortalCompany = tblPortalCompany[0];

                // The view row is mapped onto a new object of W.Company's runtime type, which
                // replaces the empty instance created above.
                objCompany = (W.Company)VALRAVAN.clsConversion.PopulateObjectFromDataRow(drwPortalCompany, objCompany.GetType(), true);
                // Settings come from the standard company table by intPKCompany rather than from
                // the portal row. If that lookup finds nothing it throws, which escapes this
                // method before the Add below, so the caller's list is left as it was.
                GetCompanySettingFromCompanyDataRow(intPKCompany, ref objCompanySetting);

                // A false return skips the conversion and keeps the empty list without changing
                // Successful, so a company with no addition or deduction rows still yields a full
                // bundle.
                if (objPortalAdditionDeduction.GetPortalAdditionDeductionRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalAdditionDeduction))
                {
                    // CopyToDataTable copies the typed rows into a plain DataTable for the
                    // converter. The explicit cast to List<W.AdditionDeduction> throws
                    // InvalidCastException if the converter hands back any other type.
                    lsAdditionDeduction = (List<W.AdditionDeduction>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalAdditionDeduction.CopyToDataTable<dstxPortalAdditionDeduction.vwPortalAdditionDeductionRow>(), objAdditionDeduction.GetType(), true);
                    // The typed table is cleared only after its copy has been converted. Moving
                    // Clear above the conversion would give CopyToDataTable an empty sequence,
                    // which throws InvalidOperationException.
                    tblPortalAdditionDeduction.Clear();
                }

                // Same load, convert and clear pattern. The child blocks can be reordered freely,
                // since each reads and writes only its own data-access object, table and list.
                if (objPortalAEGroup.GetPortalAEGroupRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalAEGroup))
                {
                    lsAEGroup = (List<W.AEGroup>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalAEGroup.CopyToDataTable<dstxPortalAEGroup.vwPortalAEGroupRow>(), objAEGroup.GetType(), true);
                    tblPortalAEGroup.Clear();
                }

                if (objPortalPaymentSource.GetPortalPaymentSourceRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalPaymentSource))
                {
                    lsPaymentSource = (List<W.PaymentSource>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalPaymentSource.CopyToDataTable<dstxPortalPaymentSource.vwPortalPaymentSourceRow>(), objPaymentSource.GetType(), true);
                    tblPortalPaymentSource.Clear();
                }

                if (objPortalDivision.GetPortalDivisionRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalDivision))
                {
                    lsDivision = (List<W.Division>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalDivision.CopyToDataTable<dstxPortalDivision.vwPortalDivisionRow>(), objDivision.GetType(), true);
                    tblPortalDivision.Clear();
                }

                if (objPortalDepartment.GetPortalDepartmentRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalDepartment))
                {
                    lsDepartment = (List<W.Department>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalDepartment.CopyToDataTable<dstxPortalDepartment.vwPortalDepartmentRow>(), objDepartment.GetType(), true);
                    tblPortalDepartment.Clear();
                }

                if (objPortalLocation.GetPortalLocationRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalLocation))
                {
                    lsLocation = (List<W.Location>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalLocation.CopyToDataTable<dstxPortalLocation.vwPortalLocationRow>(), objLocation.GetType(), true);
                    tblPortalLocation.Clear();
                }

                if (objPortalPayrollGroup.GetPortalPayrollGroupRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalPayrollGroup))
                {
                    lsPayrollGroup = (List<W.PayrollGroup>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalPayrollGroup.CopyToDataTable<dstxPortalPayrollGroup.vwPortalPayrollGroupRow>(), objPayrollGroup.GetType(), true);
                    tblPortalPayrollGroup.Clear();
                }

                if (objPortalEOYTotal.GetPortalEOYTotalRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalEOYTotal))
                {
                    lsEOYTotal = (List<W.EOYTotal>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalEOYTotal.CopyToDataTable<dstxPortalEOYTotal.vwPortalEOYTotalRow>(), objEOYTotal.GetType(), true);
                    tblPortalEOYTotal.Clear();
                }

                if (objPortalPensionFund.GetPortalPensionFundRowsPendingUploadByCompany(enmPortalRowStatus, drwPortalCompany.lngPKCompany, ref tblPortalPensionFund))
                {
                    lsPensionFund = (List<W.PensionFund>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalPensionFund.CopyToDataTable<dstxPortalPensionFund.vwPortalPensionFundRow>(), objPensionFund.GetType(), true);
                    tblPortalPensionFund.Clear();
                }

                // Every collection is assigned, including those still empty, so all nine child
                // lists on the bundle are set from this method.
                objCompanyComplete.Company = objCompany;
                objCompanyComplete.CompanySetting = objCompanySetting;
                objCompanyComplete.AdditionDeductions = lsAdditionDeduction;
                objCompanyComplete.AEGroups = lsAEGroup;
                objCompanyComplete.PaymentSources = lsPaymentSource;
                objCompanyComplete.Departments = lsDepartment;
                objCompanyComplete.Divisions = lsDivision;
                objCompanyComplete.EOYTotals = lsEOYTotal;
                objCompanyComplete.Locations = lsLocation;
                objCompanyComplete.PayrollGroups = lsPayrollGroup;
                objCompanyComplete.PensionFunds = lsPensionFund;

                // The bundle is appended, not substituted, so calls for several companies
                // accumulate in one caller-owned list. Two calls for the same key add two entries.
                lsCompanyComplete.Add(objCompanyComplete);

                // Cleared only after the children were loaded, because drwPortalCompany is a row
                // of this table and its lngPKCompany keyed every query above.
                tblPortalCompany.Clear();
            }
            else
            {
                // Only a missing company row sets false; in this case no child query ran and no
                // bundle was appended.
                Successful = false;
            }

            return Successful;
        }

        /// <summary>
        /// Same assembly as the pending-upload builder, but the company row is fetched by its
        /// primary key alone and each child query is called with only the company key. For example,
        /// a company with both pending and active rows gets all of them here.
        /// </summary>
        private bool GetComplexCompanyByCompany(int intPKCompany, GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus, ref List<CompanyComplete> lsCompanyComplete)
        {
            // As above, false only when GetPortalCompanyRow reports no company; empty child
            // results still count as success.
            bool Successful = true;

            VALRAVAN.clsPortalCompany objPortalCompany = new VALRAVAN.clsPortalCompany();
            VALRAVAN.clsPortalAEGroup objPortalAEGroup = new VALRAVAN.clsPortalAEGroup();
            VALRAVAN.clsPortalPaymentSource objPortalPaymentSource = new VALRAVAN.clsPortalPaymentSource();
            VALRAVAN.clsPortalAdditionDeduction objPortalAdditionDeduction = new VALRAVAN.clsPortalAdditionDeduction();
            VALRAVAN.clsPortalDivision objPortalDivision = new VALRAVAN.clsPortalDivision();
            VALRAVAN.clsPortalDepartment objPortalDepartment = new VALRAVAN.clsPortalDepartment();
            VALRAVAN.clsPortalLocation objPortalLocation = new VALRAVAN.clsPortalLocation();
            VALRAVAN.clsPortalPayrollGroup objPortalPayrollGroup = new VALRAVAN.clsPortalPayrollGroup();
            VALRAVAN.clsPortalEOYTotal objPortalEOYTotal = new VALRAVAN.clsPortalEOYTotal();
            VALRAVAN.clsPortalPensionFund objPortalPensionFund = new VALRAVAN.clsPortalPensionFund();

            dstxPortalCompany.vwPortalCompanyDataTable tblPortalCompany = new dstxPortalCompany.vwPortalCompanyDataTable();
            dstxPortalAEGroup.vwPortalAEGroupDataTable tblPortalAEGroup = new dstxPortalAEGroup.vwPortalAEGroupDataTable();
            dstxPortalPaymentSource.vwPortalPaymentSourceDataTable tblPortalPaymentSource = new dstxPortalPaymentSource.vwPortalPaymentSourceDataTable();
            dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable tblPortalAdditionDeduction = new dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable();
            dstxPortalDivision.vwPortalDivisionDataTable tblPortalDivision = new dstxPortalDivision.vwPortalDivisionDataTable();
            dstxPortalDepartment.vwPortalDepartmentDataTable tblPortalDepartment = new dstxPortalDepartment.vwPortalDepartmentDataTable();
            dstxPortalLocation.vwPortalLocationDataTable tblPortalLocation = new dstxPortalLocation.vwPortalLocationDataTable();
            dstxPortalPayrollGroup.vwPortalPayrollGroupDataTable tblPortalPayrollGroup = new dstxPortalPayrollGroup.vwPortalPayrollGroupDataTable();
            dstxPortalEOYTotal.vwPortalEOYTotalDataTable tblPortalEOYTotal = new dstxPortalEOYTotal.vwPortalEOYTotalDataTable();
            dstxPortalPensionFund.vwPortalPensionFundDataTable tblPortalPensionFund = new dstxPortalPensionFund.vwPortalPensionFundDataTable();

            CompanyComplete objCompanyComplete = new CompanyComplete();

            W.Company objCompany = new W.Company();
            W.CompanySetting objCompanySetting = new W.CompanySetting();
            W.AEGroup objAEGroup = new W.AEGroup();
            W.PaymentSource objPaymentSource = new W.PaymentSource();
            W.AdditionDeduction objAdditionDeduction = new W.AdditionDeduction();
            W.Department objDepartment = new W.Department();
            W.Division objDivision = new W.Division();
            W.EOYTotal objEOYTotal = new W.EOYTotal();
            W.Location objLocation = new W.Location();
            W.PayrollGroup objPayrollGroup = new W.PayrollGroup();
            W.PensionFund objPensionFund = new W.PensionFund();

            List<W.AEGroup> lsAEGroup = new List<W.AEGroup>();
            List<W.PaymentSource> lsPaymentSource = new List<W.PaymentSource>();
            List<W.AdditionDeduction> lsAdditionDeduction = new List<W.AdditionDeduction>();
            List<W.Department> lsDepartment = new List<W.Department>();
            List<W.Division> lsDivision = new List<W.Division>();
            List<W.EOYTotal> lsEOYTotal = new List<W.EOYTotal>();
            List<W.Location> lsLocation = new List<W.Location>();
            List<W.PayrollGroup> lsPayrollGroup = new List<W.PayrollGroup>();
            List<W.PensionFund> lsPensionFund = new List<W.PensionFund>();

            // Lookup by intPKCompany alone; no row-status argument is passed to this query or to
            // any child query below.
            if (objPortalCompany.GetPortalCompanyRow(intPKCompany, ref tblPortalCompany))
            {
                // First row only; its lngPKCompany keys every child query that follows.
                dstxPortalCompany.vwPortalCompanyRow drwPortalCompany = tblPortalCompany[0];

                // objCompany's runtime type tells the converter to build a W.Company from the view
                // row, exactly as in the pending-upload path.
                objCompany = (W.Company)VALRAVAN.clsConversion.PopulateObjectFromDataRow(drwPortalCompany, objCompany.GetType(), true);
                // Throws NoNullAllowedException when the standard company table lacks
                // intPKCompany, aborting before lsCompanyComplete.Add is reached.
                GetCompanySettingFromCompanyDataRow(intPKCompany, ref objCompanySetting);

                // A false return keeps the empty list initialised above, so the bundle still gets
                // a non-null collection for this entity.
                if (objPortalAdditionDeduction.GetPortalAdditionDeductionRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalAdditionDeduction))
                {
                    lsAdditionDeduction = (List<W.AdditionDeduction>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalAdditionDeduction.CopyToDataTable<dstxPortalAdditionDeduction.vwPortalAdditionDeductionRow>(), objAdditionDeduction.GetType(), true);
                    // Cleared after conversion for the same reason as in the pending-upload path:
                    // CopyToDataTable needs the rows still present when it runs.
                    tblPortalAdditionDeduction.Clear();
                }

                if (objPortalAEGroup.GetPortalAEGroupRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalAEGroup))
                {
                    lsAEGroup = (List<W.AEGroup>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalAEGroup.CopyToDataTable<dstxPortalAEGroup.vwPortalAEGroupRow>(), objAEGroup.GetType(), true);
                    tblPortalAEGroup.Clear();
                }

                if (objPortalPaymentSource.GetPortalPaymentSourceRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalPaymentSource))
                {
                    lsPaymentSource = (List<W.PaymentSource>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalPaymentSource.CopyToDataTable<dstxPortalPaymentSource.vwPortalPaymentSourceRow>(), objPaymentSource.GetType(), true);
                    tblPortalPaymentSource.Clear();
                }

                if (objPortalDivision.GetPortalDivisionRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalDivision))
                {
                    lsDivision = (List<W.Division>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalDivision.CopyToDataTable<dstxPortalDivision.vwPortalDivisionRow>(), objDivision.GetType(), true);
                    tblPortalDivision.Clear();
                }

                if (objPortalDepartment.GetPortalDepartmentRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalDepartment))
                {
                    lsDepartment = (List<W.Department>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalDepartment.CopyToDataTable<dstxPortalDepartment.vwPortalDepartmentRow>(), objDepartment.GetType(), true);
                    tblPortalDepartment.Clear();
                }

                if (objPortalLocation.GetPortalLocationRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalLocation))
                {
                    lsLocation = (List<W.Location>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalLocation.CopyToDataTable<dstxPortalLocation.vwPortalLocationRow>(), objLocation.GetType(), true);
                    tblPortalLocation.Clear();
                }

                if (objPortalPayrollGroup.GetPortalPayrollGroupRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalPayrollGroup))
                {
                    lsPayrollGroup = (List<W.PayrollGroup>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalPayrollGroup.CopyToDataTable<dstxPortalPayrollGroup.vwPortalPayrollGroupRow>(), objPayrollGroup.GetType(), true);
                    tblPortalPayrollGroup.Clear();
                }

                if (objPortalEOYTotal.GetPortalEOYTotalRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalEOYTotal))
                {
                    lsEOYTotal = (List<W.EOYTotal>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalEOYTotal.CopyToDataTable<dstxPortalEOYTotal.vwPortalEOYTotalRow>(), objEOYTotal.GetType(), true);
                    tblPortalEOYTotal.Clear();
                }

                if (objPortalPensionFund.GetPortalPensionFundRowsByCompany(drwPortalCompany.lngPKCompany, ref tblPortalPensionFund))
                {
                    lsPensionFund = (List<W.PensionFund>)VALRAVAN.clsConversion.PopulateObjectListFromDataTable(tblPortalPensionFund.CopyToDataTable<dstxPortalPensionFund.vwPortalPensionFundRow>(), objPensionFund.GetType(), true);
                    tblPortalPensionFund.Clear();
                }

                // Populated the same way as the pending-upload builder, so both builders produce
                // bundles of identical shape and differ only in which rows they select.
                objCompanyComplete.Company = objCompany;
                objCompanyComplete.CompanySetting = objCompanySetting;
                objCompanyComplete.AdditionDeductions = lsAdditionDeduction;
                objCompanyComplete.AEGroups = lsAEGroup;
                objCompanyComplete.PaymentSources = lsPaymentSource;
                objCompanyComplete.Departments = lsDepartment;
                objCompanyComplete.Divisions = lsDivision;
                objCompanyComplete.EOYTotals = lsEOYTotal;
                objCompanyComplete.Locations = lsLocation;
                objCompanyComplete.PayrollGroups = lsPayrollGroup;
                objCompanyComplete.PensionFunds = lsPensionFund;

                // Appends to the caller's list without checking whether a bundle for this company
                // is already present.
                lsCompanyComplete.Add(objCompanyComplete);

                tblPortalCompany.Clear();
            }
            else
            {
                // A missing company yields no bundle, and none of the child queries are run.
                Successful = false;
            }

            return Successful;
        }

        /// <summary>
        /// Copies seven lngenm fields from the standard company row into the settings object the
        /// caller supplied. It mutates that instance in place and never assigns a new one, so the
        /// caller's reference sees the values. When the company is absent it throws rather than
        /// returning a flag.
        /// </summary>
        private void GetCompanySettingFromCompanyDataRow(int intPKCompany, ref W.CompanySetting objCompanySettingStandard)
        {
            VALRAVAN.clsCompany objCompany = new VALRAVAN.clsCompany();
            // This table comes from the standard dataset, not the portal views, so settings
            // reflect the company table itself.
            IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable tblCompany = new IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable();

            // GetCompanyRow fills tblCompany by reference; a false return is treated as fatal
            // rather than leaving the settings at their defaults.
            if (objCompany.GetCompanyRow(intPKCompany, ref tblCompany))
            {
                // Every field is read from tblCompany[0], so only the first row matters if several
                // are returned.
                objCompanySettingStandard.lngenmEmployeeP45ReleaseTiming = tblCompany[0].lngenmEmployeeP45ReleaseTiming;
                objCompanySettingStandard.lngenmEmployeeP60ReleaseTiming = tblCompany[0].lngenmEmployeeP60ReleaseTiming;
                objCompanySettingStandard.lngenmEmployeePayslipReleaseTiming = tblCompany[0].lngenmEmployeePayslipReleaseTiming;
                objCompanySettingStandard.lngenmEmployeePortalAccess = tblCompany[0].lngenmEmployeePortalAccess;
                objCompanySettingStandard.lngenmPayslipType = tblCompany[0].lngenmPayslipType;
                objCompanySettingStandard.lngenmCompanyPortalAccess = tblCompany[0].lngenmCompanyPortalAccess;
                objCompanySettingStandard.lngenmAllowCompanyToSetRemittancePaid = tblCompany[0].lngenmAllowCompanyToSetRemittancePaid;
            }
            else
            {
                // Both builders call this before appending, so the exception stops either build
                // with the caller's list unchanged. A caller that wants a false result instead
                // must catch NoNullAllowedException.
                throw new NoNullAllowedException("No company returned for company setting update.");
            }
        }

        #endregion
    }
}
