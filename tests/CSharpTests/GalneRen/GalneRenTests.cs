using System;
using System.Globalization;
using System.IO;
using Xunit;
using Calendar = GalneRen.Payroll.Calendar;
using PayEnum = GalneRen.Payroll.Enums;
using ReportEnums = GalneRen.Reports.Enums;
using clsDate = GalneRen.Generic.clsDate;
using clsIO = GalneRen.Generic.clsIO;
using clsReportConversion = GalneRen.Reports.EnumConversion.clsEnumConversion;
using clsPayrollValidate = GalneRen.Payroll.Validate.clsValidate;
using clsPensionValidate = GalneRen.Pension.Validate.clsValidate;

namespace CSharpTests.GalneRen
{
    /// <summary>
    /// The tax-year and bank-holiday constants are parsed day-first, as under the program's en-GB start.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class GalneRenTests
    {
        public GalneRenTests()
        {
            CultureInfo.CurrentCulture = new CultureInfo("en-GB");
        }

        [Fact]
        public void TaxYearAndTaxWeekFollowTheSixthOfApril()
        {
            clsDate objDate = new clsDate();

            Assert.Equal("1718", objDate.GetTaxYearFromDate(new DateTime(2018, 4, 5)));
            Assert.Equal("1819", objDate.GetTaxYearFromDate(new DateTime(2018, 4, 6)));
            Assert.Equal("1819", objDate.GetTaxYearFromDate(new DateTime(2019, 2, 28)));
            Assert.Equal(1, objDate.GetTaxWeekNumberFromDate(new DateTime(2018, 4, 12)));
            Assert.Equal(2, objDate.GetTaxWeekNumberFromDate(new DateTime(2018, 4, 13)));
            Assert.True(clsDate.IsDateWithinCurrentTaxYear(new DateTime(2019, 4, 5)));
            Assert.False(clsDate.IsDateWithinCurrentTaxYear(new DateTime(2018, 4, 5)));
            Assert.False(clsDate.IsDateWithinCurrentTaxYear(new DateTime(2019, 4, 6)));
        }

        [Fact]
        public void TaxYearStartsOnTheSixthOfAprilUnderAMonthFirstCulture()
        {
            // The constants are read once per domain, so a fresh one reads them under en-US.
            AppDomain objDomain = AppDomain.CreateDomain("en-US", null, AppDomain.CurrentDomain.SetupInformation);
            objDomain.DoCallBack(CheckTaxYearStartUnderEnUS);
            Assert.True((bool)objDomain.GetData("blnWithin"));
            AppDomain.Unload(objDomain);
        }

        private static void CheckTaxYearStartUnderEnUS()
        {
            CultureInfo.CurrentCulture = new CultureInfo("en-US");
            AppDomain.CurrentDomain.SetData("blnWithin", clsDate.IsDateWithinCurrentTaxYear(new DateTime(2018, 4, 6)));
        }

        [Fact]
        public void ALeapDayBirthdayIsReachedOnTheFirstOfMarch()
        {
            clsDate objDate = new clsDate();

            Assert.Equal(22, objDate.Age(new DateTime(2000, 2, 29), new DateTime(2023, 2, 28)));
            Assert.Equal(23, objDate.Age(new DateTime(2000, 2, 29), new DateTime(2023, 3, 1)));
        }

        [Fact]
        public void PayPeriodStartAndNextPayslipDateFollowThePayFrequency()
        {
            Assert.Equal(new DateTime(2018, 4, 6), clsDate.GetPayPeriodStartDate(new DateTime(2018, 4, 12), PayEnum.PayFrequency.PayFrequencyWeekly));
            Assert.Equal(new DateTime(2018, 3, 31), clsDate.GetPayPeriodStartDate(new DateTime(2018, 4, 30), PayEnum.PayFrequency.PayFrequencyMonthly));
            Assert.Equal(new DateTime(2019, 2, 28), clsDate.GetNextPayslipDate(new DateTime(2019, 1, 31), PayEnum.PayFrequency.PayFrequencyMonthly));
            Assert.Equal(new DateTime(2018, 5, 3), clsDate.GetNextPayslipDate(new DateTime(2018, 4, 5), PayEnum.PayFrequency.PayFrequency4Weekly));
        }

        [Fact]
        public void PayDatesRejectAnUnsetDateOrFrequency()
        {
            Assert.Throws<ArgumentNullException>(() => clsDate.GetPayPeriodStartDate(new DateTime(1800, 1, 1), PayEnum.PayFrequency.PayFrequencyWeekly));
            Assert.Throws<ArgumentNullException>(() => clsDate.GetNextPayslipDate(new DateTime(1900, 1, 1), PayEnum.PayFrequency.PayFrequencyWeekly));
            Assert.Throws<ArgumentNullException>(() => clsDate.GetNextPayslipDate(new DateTime(2018, 4, 5), PayEnum.PayFrequency.PayFrequencyNone));
        }

        [Fact]
        public void WorkingDaysSkipWeekendsAndBankHolidays()
        {
            clsDate objDate = new clsDate();

            // Good Friday 30/03/2018 and Easter Monday 02/04/2018 fall between Thursday and Tuesday.
            Assert.Equal(new DateTime(2018, 4, 3), objDate.GetNthWorkingDayAfterDate(new DateTime(2018, 3, 29), 1));
            Assert.Equal(new DateTime(2018, 3, 29), objDate.GetFirstWorkingDayBeforeDate(new DateTime(2018, 4, 2)));
            // Saturday, Sunday and the spring bank holiday, Monday 28/05/2018.
            Assert.Equal(3, objDate.GetNumberOfNonWorkingDaysBetweenDates(new DateTime(2018, 5, 26), new DateTime(2018, 5, 29)));
            Assert.False(objDate.DateFallsOnWorkingDay(new DateTime(2019, 12, 26)));
            Assert.True(objDate.DateFallsOnWorkingDay(new DateTime(2018, 12, 27)));
        }

        [Fact]
        public void TaxCodesAreCheckedForTheirTaxYear()
        {
            clsPayrollValidate objValidate = new clsPayrollValidate();

            Assert.True(objValidate.ValidTaxCode("1185L", "2018"));
            Assert.True(objValidate.ValidTaxCode("S1185L", "2018-2019"));
            Assert.True(objValidate.ValidTaxCode("K475", "2018"));
            Assert.True(objValidate.ValidTaxCode("BR", "2018"));
            Assert.False(objValidate.ValidTaxCode("1185X", "2018"));
            Assert.False(objValidate.ValidTaxCode("1185L1234", "2018"));
            // D2 is only a Scottish code, and only from 2018.
            Assert.True(objValidate.ValidTaxCode("SD2", "2018"));
            Assert.False(objValidate.ValidTaxCode("D2", "2018"));
            Assert.False(objValidate.ValidTaxCode("SD2", "2017"));
            // V was a suffix only before 2015.
            Assert.True(objValidate.ValidTaxCode("1000V", "2014"));
            Assert.False(objValidate.ValidTaxCode("1000V", "2018"));
        }

        [Fact]
        public void PostCodeEmailAndNESTReferenceAreValidated()
        {
            clsPayrollValidate objValidate = new clsPayrollValidate();
            clsPensionValidate objPensionValidate = new clsPensionValidate();

            Assert.True(objValidate.ValidPostCode("sw1a 1aa"));
            Assert.False(objValidate.ValidPostCode("SW1A1AA"));
            Assert.True(objValidate.ValidEmailAddress("jo.bloggs@example.co.uk"));
            Assert.False(objValidate.ValidEmailAddress("jo bloggs@example.co.uk"));
            Assert.True(objPensionValidate.ValidNESTReference("EMP123456789"));
            Assert.False(objPensionValidate.ValidNESTReference("emp123456789"));
            Assert.False(objPensionValidate.ValidNESTReference("EMP1234567"));
        }

        [Fact]
        public void ReportEnumsConvertToTheirTextAndBack()
        {
            clsReportConversion objConversion = new clsReportConversion();
            string strText = "";
            ReportEnums.ReportType enmReportType = ReportEnums.ReportType.None;

            Assert.True(objConversion.GetReportTypeConstantFromEnum(ReportEnums.ReportType.All, ref strText));
            Assert.True(objConversion.GetReportTypeEnumFromConstant(strText, ref enmReportType));
            Assert.Equal(ReportEnums.ReportType.All, enmReportType);
            Assert.False(objConversion.GetReportTypeEnumFromConstant("Division", ref enmReportType));

            Assert.True(objConversion.GetReportNameFromEnum(ReportEnums.Report.HMRCP32Report, ref strText));
            Assert.Equal("HMRC P32 Report", strText);
            Assert.Equal("Sage Style Security Dot Matrix SE33", clsReportConversion.GetReportNameFromEnum(ReportEnums.Report.SageStyleSecurityDotMatrixSE33));
            Assert.Throws<InvalidOperationException>(() => clsReportConversion.GetReportNameFromEnum(ReportEnums.Report.SE33));

            Assert.Equal("Division", clsReportConversion.GetReportGroupingLevelConstantFromEnum(ReportEnums.ReportGroupingLevels.Division));
            Assert.Equal("", clsReportConversion.GetReportGroupingLevelConstantFromEnum((ReportEnums.ReportGroupingLevels)0));
        }

        [Fact]
        public void PayrollIniKeysAreReadFromTheDatabaseSection()
        {
            string strDataFiles = Path.Combine(Path.GetDirectoryName(typeof(clsIO).Assembly.Location), "DataFiles");
            Directory.CreateDirectory(strDataFiles);
            File.WriteAllText(Path.Combine(strDataFiles, "Payroll.ini"), "[Database]\r\nServer=localhost\r\nMode = TEST\r\n");

            Assert.Equal("TEST", clsIO.GetINIFileString("Database", "Mode"));
            Assert.Equal("localhost", clsIO.GetINIFileString("database", "server"));
            Assert.Null(clsIO.GetINIFileString("Database", "NoSuchKey"));
        }
    }
}
