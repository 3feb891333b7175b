using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using GalneRen.Generic;
using VALRAVAN;
using Xunit;

namespace CSharpTests.VALRAVAN
{
    /// <summary>
    /// The 2018-19 FPS import: an FPS file is turned into the company import's four CSV files,
    /// written under "Company Import" in the current folder.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class FPSImportTests
    {
        private const string strEmployee = @"<Employee>
   <EmployeeDetails><NINO>AB123456C</NINO><Name><Fore>Jane</Fore><Fore>Ann</Fore><Sur>Smith</Sur></Name>
    <Address><Line>1 High St</Line><Line>Town</Line><UKPostcode>AB1 2CD</UKPostcode></Address><BirthDate>1980-01-31</BirthDate><Gender>F</Gender></EmployeeDetails>
   <Employment>{0}<DirectorsNIC>AN</DirectorsNIC><TaxWkOfApptOfDirector>3</TaxWkOfApptOfDirector>
    <FiguresToDate><TaxablePay>1000.00</TaxablePay><TotalTax>200.00</TotalTax></FiguresToDate>
    <Payment><PayFreq>M1</PayFreq><PmtDate>2018-04-30</PmtDate><MonthNo>1</MonthNo><PeriodsCovered>1</PeriodsCovered><HoursWorked>C</HoursWorked>
     <TaxCode BasisNonCumulative=""yes"">1185L</TaxCode><TaxablePay>1000.00</TaxablePay><TaxDeductedOrRefunded>200.00</TaxDeductedOrRefunded><SPPYTD>100.00</SPPYTD><ShPPYTD>250.00</ShPPYTD></Payment>
    <NIlettersAndValues><NIletter>A</NIletter><GrossEarningsForNICsInPd>1000.00</GrossEarningsForNICsInPd><GrossEarningsForNICsYTD>1000.00</GrossEarningsForNICsYTD>
     <AtLELYTD>503.00</AtLELYTD><LELtoPTYTD>199.00</LELtoPTYTD><PTtoUELYTD>298.00</PTtoUELYTD><TotalEmpNICInPd>40.00</TotalEmpNICInPd>
     <TotalEmpNICYTD>40.00</TotalEmpNICYTD><EmpeeContribnsInPd>35.00</EmpeeContribnsInPd><EmpeeContribnsYTD>35.00</EmpeeContribnsYTD></NIlettersAndValues>
   </Employment>
  </Employee>";

        private static string MakeFPS(string strPayId)
        {
            return @"<?xml version=""1.0"" encoding=""UTF-8""?>
<GovTalkMessage xmlns=""http://www.govtalk.gov.uk/CM/envelope""><Header/><Body>
<IRenvelope xmlns=""http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1"">
 <IRheader><Keys><Key Type=""TaxOfficeNumber"">123</Key></Keys><PeriodEnd>2019-04-05</PeriodEnd><Sender>Employer</Sender></IRheader>
 <FullPaymentSubmission>
  <EmpRefs><OfficeNo>123</OfficeNo><PayeRef>AB456</PayeRef><AORef>123PA00045678</AORef></EmpRefs>
  <RelatedTaxYear>18-19</RelatedTaxYear>
  " + string.Format(strEmployee, strPayId) + @"
 </FullPaymentSubmission>
</IRenvelope></Body></GovTalkMessage>";
        }

        private static List<string[]> ImportAndRead(string strPayId, ref List<clsMessage> rlsMessage, out bool rblnImported)
        {
            string strFolder = Path.Combine(Path.GetTempPath(), "FPSImport" + Guid.NewGuid().ToString("N"));
            string strCurrentDirectory = Environment.CurrentDirectory;
            List<string[]> lsFiles = new List<string[]>();

            CultureInfo.CurrentCulture = new CultureInfo("en-GB");
            Directory.CreateDirectory(strFolder);
            File.WriteAllText(Path.Combine(strFolder, "Acme Ltd.xml"), MakeFPS(strPayId));

            try
            {
                Environment.CurrentDirectory = strFolder;
                rblnImported = new clsFPS1819().ImportFPS(Path.Combine(strFolder, "Acme Ltd.xml"), true, true, ref rlsMessage);

                foreach (string strFile in new[] { "Company.csv", "Employee.csv", "EmployeeBF.csv", "EmployeeBFNI.csv" })
                {
                    lsFiles.Add(File.ReadAllLines(Path.Combine(strFolder, "Company Import", "Acme Ltd", strFile)));
                }
            }
            finally
            {
                Environment.CurrentDirectory = strCurrentDirectory;
                Directory.Delete(strFolder, true);
            }

            return lsFiles;
        }

        [Fact]
        public void AnFPSFileBecomesTheFourCompanyImportFiles()
        {
            List<clsMessage> lsMessage = new List<clsMessage>();
            bool blnImported;

            List<string[]> lsFiles = ImportAndRead("<PayId>E1</PayId>", ref lsMessage, out blnImported);

            Assert.True(blnImported);
            Assert.Empty(lsMessage);

            string[] arrCompany = lsFiles[0][1].Split(',');
            Assert.Equal(68, arrCompany.Length);
            Assert.Equal("Acme Ltd", arrCompany[0]);
            Assert.Equal("123", arrCompany[8]);
            Assert.Equal("AB456", arrCompany[9]);
            Assert.Equal("123PA00045678", arrCompany[24]);

            string[] arrHeader = lsFiles[1][0].Split(',');
            string[] arrEmployee = lsFiles[1][1].Split(',');
            Func<string, string> fncEmployee = strColumn => arrEmployee[Array.IndexOf(arrHeader, strColumn)];
            Assert.Equal(109, arrEmployee.Length);
            Assert.Equal("E1", fncEmployee("StaffNo"));
            Assert.Equal("Mrs", fncEmployee("Title"));
            Assert.Equal("Smith", fncEmployee("Surname"));
            Assert.Equal("Jane Ann", fncEmployee("Forenames"));
            Assert.Equal("31/01/1980", fncEmployee("DOB"));
            Assert.Equal("YES", fncEmployee("Director"));
            Assert.Equal("20/04/2018", fncEmployee("DirectorDate"));
            Assert.Equal("1185L", fncEmployee("CurTaxCode"));
            Assert.Equal("NO", fncEmployee("CumulativeTaxBasis"));
            Assert.Equal("A", fncEmployee("NICode"));
            Assert.Equal("12000", fncEmployee("Salary"));
            Assert.Equal("E1", fncEmployee("PayrollID"));
            Assert.Equal("Monthly", fncEmployee("PayFrequency"));

            Assert.Equal(new[] { "E1", "1", "1000", "1000", "200" }, lsFiles[2][1].Split(',').Take(5));
            Assert.Equal("250", lsFiles[2][1].Split(',')[19]);
            Assert.Equal(new[] { "E1", "A", "0", "35.00", "40.00", "75.00" }, lsFiles[3][1].Split(',').Take(6));
        }

        [Fact]
        public void AnEmployeeWithoutAPayIdIsKeyedByTheNINumberWithAWarning()
        {
            List<clsMessage> lsMessage = new List<clsMessage>();
            bool blnImported;

            List<string[]> lsFiles = ImportAndRead("", ref lsMessage, out blnImported);

            Assert.True(blnImported);
            Assert.StartsWith("AB123456C,", lsFiles[1][1]);
            Assert.StartsWith("AB123456C,", lsFiles[3][1]);
            Assert.Contains(lsMessage, m => m.MessageDescription.Contains("NI Number has been used"));
        }
    }
}
