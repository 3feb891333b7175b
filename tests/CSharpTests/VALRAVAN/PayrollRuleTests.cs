using System;
using System.Collections.Generic;
using System.Globalization;
using GalneRen.AutoEnrolment.Enums;
using VALRAVAN;
using Xunit;

namespace CSharpTests.VALRAVAN
{
    /// <summary>
    /// Auto-enrolment category, apprenticeship levy and tax-code uplift. The PAYE engine is a
    /// stand-in that holds no licence, so every threshold it would give is 0 and it uplifts
    /// nothing: these tests start behind that check.
    /// </summary>
    public class PayrollRuleTests
    {
        public PayrollRuleTests()
        {
            CultureInfo.CurrentCulture = new CultureInfo("en-GB");
        }

        [Fact]
        public void AECategoryFollowsTheDateOfBirthAndTheEarnings()
        {
            Assert.Equal(AutoEnrolmentCategory.Na, clsEmployee.GetAECategoryFromEarningsAndDOB(1000, "Monthly", new DateTime(1800, 1, 1)));
            Assert.Equal(AutoEnrolmentCategory.NotEligible, clsEmployee.GetAECategoryFromEarningsAndDOB(1000, "Monthly", DateTime.Today.AddYears(-15)));
            Assert.Equal(AutoEnrolmentCategory.NotEligible, clsEmployee.GetAECategoryFromEarningsAndDOB(1000, "Monthly", DateTime.Today.AddYears(-80)));
            Assert.Equal(AutoEnrolmentCategory.NonEligibleJobHolder, clsEmployee.GetAECategoryFromEarningsAndDOB(1000, "Weekly", DateTime.Today.AddYears(-19)));
            Assert.Equal(AutoEnrolmentCategory.EligibleJobHolder, clsEmployee.GetAECategoryFromEarningsAndDOB(1000, "Weekly", DateTime.Today.AddYears(-30)));
        }

        [Fact]
        public void TheLevyAllowanceIsSpreadOverTheMonthsInWholePence()
        {
            clsApprenticeLevy objLevy = new clsApprenticeLevy();

            Assert.Equal(2499.99, objLevy.GetCumulativeLevyAllowance(1, 10000, new DateTime(1800, 1, 1), 3), 2);
            Assert.Equal(15000, objLevy.GetCumulativeLevyAllowance(1, 15000, new DateTime(2018, 1, 1), 12), 2);
            Assert.True(objLevy.IsCompanyLiableForApprenticeLevy(3000000.5f));
            Assert.False(objLevy.IsCompanyLiableForApprenticeLevy(3000000f));
        }

        [Fact]
        public void AnUnlicensedEngineLeavesTheTaxCodeAsItWas()
        {
            string strTaxCode = "1150L";
            string strMessage = "";

            Assert.True(new clsFPS1819().UpliftTaxCodes(ref strTaxCode, ref strMessage));
            Assert.Equal("1150L", strTaxCode);
        }

        [Fact]
        public void AWoundBackHistoryActivitySetsTheCategoryItNames()
        {
            Assert.Equal(1, clsEmployee.GetAECategoryFromAEHistoryEnum((Activities)1, 3));
            Assert.Equal(2, clsEmployee.GetAECategoryFromAEHistoryEnum((Activities)2, 3));
            Assert.Equal(5, clsEmployee.GetAECategoryFromAEHistoryEnum((Activities)3, 3));
            Assert.Equal(3, clsEmployee.GetAECategoryFromAEHistoryEnum(Activities.Opted_Back_In, 3));
        }

        [Fact]
        public void NICodeHIsForApprenticesUnder25()
        {
            List<clsBLLMessage> lsMessages = new List<clsBLLMessage>();
            clsEmployeeValidate objValidate = new clsEmployeeValidate();

            Assert.True(objValidate.ValidateNICodeH(true, DateTime.Today.AddYears(2), DateTime.Today.AddYears(-25).AddDays(1), ref lsMessages));
            Assert.False(objValidate.ValidateNICodeH(true, DateTime.Today.AddYears(2), DateTime.Today.AddYears(-25), ref lsMessages));
            Assert.Equal("Employee must be under 25 to have a H NI code.", Assert.Single(lsMessages).MessageDescription);
        }
    }
}
