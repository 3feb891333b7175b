using System.Collections.Generic;
using System.Linq;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.DTOs.Response;
using Xunit;
using CyteFenClasses = global::CyteFen;
using clsWebApi = global::CyteFen.clsWebApi;
using Job = global::CyteFen.Models.Job;
using PortalJobService = global::CyteFen.Concrete.PortalJobService;
using RecordStatus = GalneRen.Portal.Enums.RecordStatus;

namespace CSharpTests.CyteFen
{
    /// <summary>
    /// The rules the portal jobs rest on, without the portal: where Payroll.ini sends them, how a
    /// response and a job's results are read, and how a job becomes a local job row.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class PortalRuleTests
    {
        private List<clsBLLMessage> mlsMessages = new List<clsBLLMessage>();

        [Fact]
        public void PortalEndpointChoosesTheHostsAndAnUnknownOneTheLiveOnes()
        {
            PortalFixture.WriteIni("PortalEndpoint=development\r\n");
            Assert.Equal("http://localhost:55038/api/v0.2/", clsWebApi.GetAPIURI());
            Assert.Equal("http://localhost:60363/api/v2/", clsWebApi.GetAPI2URI());
            Assert.Equal("http://localhost:51106/api/", clsWebApi.GetAuthAPIURI());

            PortalFixture.WriteIni("");
            Assert.Equal("https://api.services.example/api/v0.2/", clsWebApi.GetAPIURI());

            PortalFixture.WriteIni("PortalEndpoint=Elsewhere\r\n");
            Assert.Equal("https://api.services.example/api/v0.2/", clsWebApi.GetAPIURI());
            Assert.Equal("https://api2.cloud.example/api/v2/", clsWebApi.GetAPI2URI());
        }

        [Fact]
        public void ConnectionTestFailsWithAMessageWhenThePortalDoesNotAnswer()
        {
            PortalFixture.WriteIni("PortalEndpoint=Development\r\n");

            Assert.False(new clsWebApi().IsUserAbleToConnectToRemoteServerVersion2(ref mlsMessages));
            Assert.Single(mlsMessages);
        }

        [Fact]
        public void OnlyResponseStatusOneIsValidAndABadTokenIsNamed()
        {
            Assert.True(CyteFenClasses.clsValidation.ValidateResponse(1, "ok", ref mlsMessages));
            Assert.Empty(mlsMessages);

            Assert.False(CyteFenClasses.clsValidation.ValidateResponse(3, "expired", ref mlsMessages));
            Assert.False(CyteFenClasses.clsValidation.ValidateResponse(2, "refused", ref mlsMessages));
            Assert.Equal(new[] { "Bad Token", "refused" }, mlsMessages.Select(m => m.MessageTitle ?? m.MessageDescription));
        }

        [Fact]
        public void AnArchivedCompanyResultIsReportedAndNothingOfItIsSaved()
        {
            var objResults = new CustomerSaveResultDto
            {
                CompanyResults = new List<CompanySaveResultDto>
                {
                    new CompanySaveResultDto { CompanyResult = new SaveResultDto { enmStatus = RecordStatus.ARCHIVED, strId = "company-9", lsMessages = new List<string> { "Company archived.", "Locked." } } }
                }
            };

            new CyteFenClasses.Concrete.CustomerService(null, null).SaveResults(objResults, ref mlsMessages);

            Assert.Equal(new[] { "Company archived.", "Locked." }, mlsMessages.Select(m => m.MessageDescription));
        }

        [Fact]
        public void AJobWithoutErrorDataGivesTheUnexpectedErrorMessage()
        {
            PortalJobService.ProcessPortalJobErrors(new Job { strJobId = "job-1", strData = "{}" }, ref mlsMessages);

            Assert.Equal("An unexpected error occurred processing job", Assert.Single(mlsMessages).MessageDescription);
        }

        [Fact]
        public void AFinishedUploadJobWithoutDataEndsWithoutAnError()
        {
            var objJob = new Job { strJobId = "job-3", lngenmJobStatus = (int)JobStatus.COMPLETE };

            PortalJobService.ProcessP45UploadJob(objJob, 5, global::GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly, ref mlsMessages);
            PortalJobService.ProcessP60UploadJob(objJob, ref mlsMessages);
            PortalJobService.ProcessCompanyUploadJob(objJob, null, ref mlsMessages);

            Assert.Empty(mlsMessages);
        }

        [Fact]
        public void ANewJobRowCarriesTheJobTheTransactionAndThePayPeriod()
        {
            var objJob = new Job { strJobId = "job-2", lngenmJobStatus = (int)JobStatus.COMPLETE, lngPercentageCompletion = 100, strData = "3", lngenmJobStage = 1 };

            var drJob = PortalJobService.GetNewRowFromJob(objJob, 42, 6, 2);

            Assert.Equal(new object[] { "job-2", (int)JobStatus.COMPLETE, 100, "3", 1, 42, 6, 2, 0 },
                new object[] { drJob.strJobId, drJob.lngenmJobStatus, drJob.lngPercentageCompletion, drJob.strData, drJob.lngenmJobStage,
                    drJob.lngFKPortalTransaction, drJob.lngTaxWM, drJob.lngenmPayFrequency, drJob.lngPKPortalJob });
        }

        [Fact]
        public void ATransactionAddressLongerThanTheColumnIsCut()
        {
            string strUri = new string('a', 150);

            CyteFenClasses.clsMain.TruncateUrlIfGreaterThanDbLimit(ref strUri);

            Assert.Equal(99, strUri.Length);
        }
    }
}
