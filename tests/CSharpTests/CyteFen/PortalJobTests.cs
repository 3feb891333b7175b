using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Net;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using Newtonsoft.Json;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.DTOs;
using VALRAVAN.Classes.WebAPI.DTOs.Request;
using VALRAVAN.Classes.WebAPI.DTOs.Response;
using VALRAVAN.Classes.WebAPI.Responses;
using Xunit;
using CSharpTests.SqlServer;
using CyteFenClasses = global::CyteFen;
using clsWebApi = global::CyteFen.clsWebApi;
using Job = global::CyteFen.Models.Job;
using PortalJobService = global::CyteFen.Concrete.PortalJobService;
using PortalProcessState = GalneRen.Portal.Enums.PortalProcessState;
using RecordStatus = GalneRen.Portal.Enums.RecordStatus;

namespace CSharpTests.CyteFen
{
    /// <summary>
    /// The portal jobs against the portal stand-in and the payroll database: the library reads the
    /// portal login saved in the database, reads the records to upload through the payroll's portal
    /// views and writes the web keys and the downloaded changes back.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class PortalJobTests : IClassFixture<PortalFixture>
    {
        private List<clsBLLMessage> mlsMessages = new List<clsBLLMessage>();
        private readonly PortalFixture mobjPortal;

        public PortalJobTests(PortalFixture vobjPortal)
        {
            mobjPortal = vobjPortal;
            PortalFixture.WriteIni("PortalEndpoint=Development\r\n");
        }

        private string Messages() => string.Join("; ", mlsMessages.Select(m => m.MessageDescription));

        private static Job ParseJob(string vstrJson)
        {
            return JsonConvert.DeserializeObject<Job>(vstrJson);
        }

        [Fact]
        public void SignInWithThePasswordGrantThenRefreshGivesNewTokensAndRetiresTheOldOnes()
        {
            clsUserSession objSession = new clsUserSession();

            Assert.True(clsWebApi.OAuth_Authorisation(PortalFixture.EMAIL, PortalFixture.PASSWORD, ref objSession));
            string strAccessToken = objSession.strSessionToken, strRefreshToken = objSession.strRefreshToken;
            clsWebApi.OAuth_Refresh(objSession);

            Assert.NotEqual(strAccessToken, objSession.strSessionToken);
            Assert.NotEqual(strRefreshToken, objSession.strRefreshToken);
            Assert.Throws<WebException>(() => clsWebApi.OAuth_Refresh(new clsUserSession { strRefreshToken = strRefreshToken }));
            Assert.Throws<WebException>(() => clsWebApi.OAuth_Authorisation(PortalFixture.EMAIL, "wrong", ref objSession));
        }

        [Fact]
        public void PortalSignInTakesItsTokensFromTheAnswerAndNamesAWrongPassword()
        {
            clsUserSession objSession = PortalFixture.SignIn();
            Assert.False(string.IsNullOrEmpty(objSession.strSessionToken));
            Assert.False(string.IsNullOrEmpty(objSession.strRefreshToken));

            object objResponse = null;
            string strStatus = "";
            Assert.False(clsWebApi.SubmitAuthenticateToPortal("User2/Login?blnClearActiveSessions=false", PortalFixture.EMAIL, "wrong",
                ref objResponse, ref objSession, ref strStatus, ref mlsMessages));
            Assert.Equal("User Name or Password invalid", Assert.Single(mlsMessages).MessageDescription);
        }

        [Fact]
        public void SigningInForAJobUsesThePortalLoginSavedInTheDatabase()
        {
            clsUserSession objSession = new clsUserSession();

            Assert.True(new clsAccount().SavePortalLogin(PortalFixture.EMAIL, PortalFixture.PASSWORD, ref mlsMessages));
            Assert.True(CyteFenClasses.clsMain.AuthenticateOnPortal(1, ref mlsMessages, ref objSession));
            Assert.False(string.IsNullOrEmpty(objSession.strSessionToken));
        }

        [Fact]
        public void ConnectionTestReachesTheSignInServersAndTheApi()
        {
            Assert.True(new clsWebApi().IsUserAbleToConnectToRemoteServer());
        }

        [Fact]
        public void CompanySyncUploadsTheCompanyFlaggedForItAndWritesItsWebKeyBack()
        {
            var dtCompany = new dstCompany.tblCompanyDataTable();
            var drCompany = PortalFixture.AddRow<dstCompany.tblCompanyRow>(dtCompany, r =>
            {
                r.strCompanyName = "Sync Ltd"; r.strID = Guid.NewGuid().ToString(); r.lngenmPortalSynchronisation = 1; r.lngenmPortalRowStatus = (int)global::GalneRen.Portal.Enums.PortalRowStatus.SendAndCreate;
            });
            int intPKCompany = 0;
            Assert.True(new clsAccount().SavePortalLogin(PortalFixture.EMAIL, PortalFixture.PASSWORD, ref mlsMessages));
            Assert.True(new clsCompany().InsertRow(drCompany, ref intPKCompany, ref mlsMessages), Messages());

            Assert.True(new CyteFenClasses.Complex.Sync().UploadAllRecordsRequiringSynchronisationByCompany(intPKCompany, false, 1, ref mlsMessages), Messages());

            dtCompany = new dstCompany.tblCompanyDataTable();
            Assert.True(new clsCompany().GetCompanyRow(intPKCompany, ref dtCompany));
            Assert.True(dtCompany[0].lngWPKCompany > 0);
            Assert.Contains("Sync Ltd", System.IO.File.ReadAllText(mobjPortal.DataFile));
        }

        [Fact]
        public void ACompanySyncHeldUpByDownloadedChangesIsRecordedAsFailed()
        {
            var dtCompany = new dstCompany.tblCompanyDataTable();
            var drCompany = PortalFixture.AddRow<dstCompany.tblCompanyRow>(dtCompany, r =>
            {
                r.strCompanyName = "Held Ltd"; r.strID = Guid.NewGuid().ToString(); r.lngenmPortalSynchronisation = 1; r.lngWPKCompany = 950; r.lngenmPortalRowStatus = (int)global::GalneRen.Portal.Enums.PortalRowStatus.Sent;
            });
            int intPKCompany = 0;
            Assert.True(new clsAccount().SavePortalLogin(PortalFixture.EMAIL, PortalFixture.PASSWORD, ref mlsMessages));
            Assert.True(new clsCompany().InsertRow(drCompany, ref intPKCompany, ref mlsMessages), Messages());
            // A change made on the portal, downloaded and not yet taken or refused.
            SqlServerHost.Execute("INSERT INTO tblTempUpdate (strParentName, lngParentWebPrimaryKey) VALUES ('Company', 950)");

            Assert.False(new CyteFenClasses.Complex.Sync().UploadAllRecordsRequiringSynchronisationByCompany(intPKCompany, false, 1, ref mlsMessages));
            Assert.Equal((int)global::GalneRen.Portal.Enums.PortalSubmissionStatus.Failed,
                Convert.ToInt32(SqlServerHost.Execute("SELECT lngenmPortalSubmissionStatus FROM tblPortalTransaction WHERE lngFKCompany = " + intPKCompany)));
        }

        [Fact]
        public void AnAcceptedCompanyFromThePortalIsSavedWithItsEmployeesAndTheirPensionFunds()
        {
            // The company as the portal's Company/GetComplete gives it, staged as the download stages it.
            var objCompany = JsonConvert.DeserializeObject<global::VALRAVAN.Classes.WebAPI.Complex.CompanyComplete>(
                "{\"Company\":{\"lngWPKCompany\":900,\"strCompanyName\":\"Downloaded Ltd\",\"dtmDelayAssessmentDate\":\"2018-04-06\",\"dtmDutyStart\":\"2018-04-06\",\"dtmThreeYearAnniversary\":\"2021-04-06\"},\"CompanySetting\":{},\"AEGroups\":[],\"Divisions\":[],\"Departments\":[],"
                + "\"Locations\":[],\"PayrollGroups\":[],\"EOYTotals\":[],\"AdditionDeductions\":[],\"PaymentSources\":[],\"PensionFunds\":[],\"Employees\":[{\"Employee\":"
                + "{\"lngWPKEmployee\":901,\"lngWFKCompany\":900,\"strSurname\":\"Brown\",\"strForenames\":\"Amy\",\"strNINumber\":\"AB123456C\",\"strCurTaxCode\":\"1185L\",\"strForeignCountry\":\"\"},\"EmployeePensionFunds\":[{\"lngWPKEmployeePensionFund\":902,\"lngWFKEmployee\":901,\"dtmPensionEndDate\":\"2099-04-05\"}]}]}");
            var dtTempNewRecord = new dstTempNewRecord.tblTempNewRecordDataTable();
            var drTempNewRecord = PortalFixture.AddRow<dstTempNewRecord.tblTempNewRecordRow>(dtTempNewRecord, r =>
            {
                r.strEntityName = "Company"; r.lngWebPrimaryKey = 900; r.lngWPKCompany = 900; r.strXMLData = global::GalneRen.clsWeb.SerialiseObjectToXMLString(objCompany);
            });
            int intPKTempNewRecord = 0;
            Assert.True(new clsTempNewRecord().SaveRow(drTempNewRecord, ref intPKTempNewRecord, ref mlsMessages), Messages());
            drTempNewRecord.lngPKTempNewRecord = intPKTempNewRecord;

            new CyteFenClasses.Complex.clsDownloadNewRecords().ProcessAcceptedTempNewRecord(1, dtTempNewRecord, ref mlsMessages);

            Assert.Equal(1, Convert.ToInt32(SqlServerHost.Execute("SELECT COUNT(*) FROM tblEmployeePensionFund INNER JOIN tblEmployee ON lngPKEmployee = lngFKEmployee"
                + " WHERE lngWPKEmployee = 901 AND lngWPKEmployeePensionFund = 902")));
        }

        [Fact]
        public void PayslipsOfAPeriodGoUpAndTheRefusedOnesAreReportedBeforeTheKeysAreWritten()
        {
            var dtPay = new dstxPortalPay.vwPortalPayDataTable();
            PortalFixture.AddRow<dstxPortalPay.vwPortalPayRow>(dtPay, r => { r.strID = "pay-unknown"; r.lngWFKEmployee = 999; r.lngTaxWM = 5; r.lngenmPayFrequency = 1; r.lngTaxYear = 1819; });
            PortalFixture.AddRow<dstxPortalPay.vwPortalPayRow>(dtPay, r => { r.strID = "pay-1"; r.lngWFKEmployee = 101; r.lngTaxWM = 5; r.lngenmPayFrequency = 1; r.lngTaxYear = 1819; });
            var objPayService = new CyteFenClasses.Concrete.PayService(RowsProxy.Of<CyteFenClasses.Factory.IBllFactory>(dtPay), new CyteFenClasses.Concrete.TempSyncService());

            CustomerPaymentsDto objPayments = objPayService.BuildEmployeePayDtoPayload(PortalFixture.CUSTOMER, "company-1", 8, 1, 5);
            Assert.Equal(new[] { "pay-unknown", "pay-1" }, objPayments.CompanyPayments.Single().Payments.Select(p => p.strId));

            Job objJob = ParseJob(PortalFixture.Send(clsWebApi.GetAPI2URI() + "companies/company-1/employees/payslips", "Create", objPayments));
            var objResults = JsonConvert.DeserializeObject<CustomerPaymentSaveResultDto>(objJob.strData);
            List<SaveResultDto> lsPays = objResults.CompanyResults.Single().SavePayResults;
            Assert.Equal(RecordStatus.Error, lsPays[0].enmStatus);
            Assert.True(lsPays[1].lngWPK > 0);

            // The payroll's pay row, as the pay calculation left it, takes the web key it was given.
            SqlServerHost.Execute("INSERT INTO tblPay (strID, lngTaxWM) VALUES ('pay-1', 5)");
            Assert.Equal(1, objPayService.SaveResults(objResults, ref mlsMessages));
            Assert.Equal("Error uploading pay. Id: pay-unknown.", mlsMessages[0].MessageDescription);
            Assert.Equal(lsPays[1].lngWPK, Convert.ToInt64(SqlServerHost.Execute("SELECT lngWPKPay FROM tblPay WHERE strID = 'pay-1'")));
        }

        [Fact]
        public void APayslipsHolidayGoesUpWithTheCreditsTakenThisPeriodApartFromThoseBroughtForward()
        {
            int intPKPay = Convert.ToInt32(SqlServerHost.Execute("INSERT INTO tblPay (strID, lngTaxWM) VALUES ('pay-holiday', 6)", "SELECT lngPKPay FROM tblPay WHERE strID = 'pay-holiday'"));
            SqlServerHost.Execute($"INSERT INTO tblPayHoliday (lngFKPay, dblHolidayPayCreditsTaken, dblBFHolidayPayCreditsTaken) VALUES ({intPKPay}, 2, 5)");
            var objPayDto = new PayDto { PayHolidays = new List<PayHolidayDto>() };

            new CyteFenClasses.Concrete.PayService(new CyteFenClasses.Factory.BllFactory(), new CyteFenClasses.Concrete.TempSyncService()).BuildPayHolidayDtoPayload(intPKPay, ref objPayDto);

            PayHolidayDto objHoliday = Assert.Single(objPayDto.PayHolidays);
            Assert.Equal(2m, objHoliday.decHolidayPayCreditsTaken);
            Assert.Equal(5m, objHoliday.decBFHolidayPayCreditsTaken);
        }

        [Fact]
        public void RecallTakesBackThePeriodsPayslipsAndTheJobSaysHowMany()
        {
            var objPayments = JsonConvert.DeserializeObject(
                "{\"CompanyPayments\":[{\"CompanyId\":\"company-1\",\"Payments\":[{\"strId\":\"pay-recall\",\"lngWFKEmployee\":101,\"lngTaxWM\":9,\"lngenmPayFrequency\":2,\"lngTaxYear\":1819}]}]}");
            PortalFixture.Send(clsWebApi.GetAPI2URI() + "companies/company-1/employees/payslips", "Create", objPayments);

            Job objJob = ParseJob(PortalFixture.Send(clsWebApi.GetAPI2URI() + "companies/company-1/payslips/recall?payFrequency=2&taxPeriod=9&taxYear=1819", "Delete", ""));
            // The job as recorded when it was sent, before the portal finished it.
            var drPortalJob = PortalJobService.GetNewRowFromJob(objJob, 0, 9, 2);
            drPortalJob.lngenmJobStatus = 0;
            drPortalJob.strData = "";
            int intPKPortalJob = 0;
            Assert.True(new clsPortalJob().SaveRow(drPortalJob, ref intPKPortalJob, ref mlsMessages));
            PortalJobService.ProcessPayslipRecallJob(objJob, ref mlsMessages);
            Assert.Equal("1 payslip recalled successfully.", Assert.Single(mlsMessages).MessageDescription);
            var dtPortalJob = new dstPortalJob.tblPortalJobDataTable();
            Assert.True(new clsPortalJob().GetRowsByJobId(objJob.strJobId, ref dtPortalJob));
            Assert.Equal("1", dtPortalJob[0].strData);
            Assert.Equal((int)JobStatus.COMPLETE, dtPortalJob[0].lngenmJobStatus);

            objJob = ParseJob(PortalFixture.Send(clsWebApi.GetAPI2URI() + "companies/company-1/payslips/recall?payFrequency=2&taxPeriod=9&taxYear=1819", "Delete", ""));
            Assert.Equal("0", objJob.strData);
        }

        [Fact]
        public void NewRecordsAndChangesComeDownUntilThePayrollReportsWhatItDidWithThem()
        {
            string strUri = clsWebApi.GetAPI2URI() + "/companies/company-1/newrecordsandupdates";
            var objService = new CyteFenClasses.Concrete.CustomerService(null, null);

            var objCustomer = JsonConvert.DeserializeObject<global::VALRAVAN.Classes.WebAPI.DTOs.Response.CustomerDto>(PortalFixture.Get(strUri), objService.JSONSettings());
            CompanyDto objCompany = Assert.Single(objCustomer.Companies);
            EmployeeDto objEmployee = Assert.Single(objCompany.Employees);
            Assert.Equal("employee-new", objEmployee.strId);
            Assert.Equal(global::GalneRen.Portal.Enums.DatabaseOperation.Insert, objEmployee.lngenmDatabaseOperation);
            TempUpdateDto objUpdate = Assert.Single(objCompany.TempUpdates);
            Assert.Equal("Smyth", objUpdate.strNewValue);

            // The change, kept in the payroll's table of downloaded changes, is applied to the employee with its web key.
            SqlServerHost.Execute("INSERT INTO tblEmployee (strSurname, lngWPKEmployee) VALUES ('Smith', 101)");
            var dtTempUpdate = new dstTempUpdate.tblTempUpdateDataTable();
            var drTempUpdate = PortalFixture.AddRow<dstTempUpdate.tblTempUpdateRow>(dtTempUpdate, r =>
            {
                r.strTableName = objUpdate.strTableName; r.strFieldName = objUpdate.strFieldName; r.strNewValue = objUpdate.strNewValue;
                r.strOldValue = objUpdate.strOldValue; r.strDataType = objUpdate.strDataType; r.lngWebPrimaryKey = (int)objUpdate.lngWebPrimaryKey; r.strID = objUpdate.strId;
            });
            int intPKTempUpdate = 0;
            Assert.True(new global::VALRAVAN.clsTempUpdate().InsertRow(drTempUpdate, ref intPKTempUpdate, ref mlsMessages), Messages());
            drTempUpdate.lngPKTempUpdate = intPKTempUpdate;
            var objStates = new CustomerProcessStateDto { Id = PortalFixture.CUSTOMER };
            objService.ProcessTempUpdateRow(ref objStates, drTempUpdate, global::GalneRen.Payroll.Enums.SyncState.ACCEPTED, ref mlsMessages);
            Assert.Equal(PortalProcessState.SUCCESSFUL_UPDATE, Assert.Single(objStates.CompaniesProcessStates[0].TempUpdateProcessStates).enmProcessState);
            Assert.Equal("Smyth", SqlServerHost.Execute("SELECT strSurname FROM tblEmployee WHERE lngWPKEmployee = 101"));

            objStates.CompaniesProcessStates[0].TempUpdateProcessStates.Clear();
            objStates.CompaniesProcessStates[0].TempUpdateProcessStates.Add(new TempUpdateProcessStateDto { strId = "update-1", enmProcessState = PortalProcessState.UPDATE_FAILURE });
            objStates.CompaniesProcessStates[0].EmployeeProcessStates = new List<EmployeeProcessStateDto> { new EmployeeProcessStateDto { strId = "employee-new", enmProcessState = PortalProcessState.PROCESSED } };
            Job objJob = ParseJob(PortalFixture.Send(clsWebApi.GetAPI2URI() + "customers/" + PortalFixture.CUSTOMER + "/acceptedandrejectedrecords", "NEW", objStates));
            Assert.Equal((int)JobStatus.COMPLETE, objJob.lngenmJobStatus);

            objCompany = Assert.Single(JsonConvert.DeserializeObject<global::VALRAVAN.Classes.WebAPI.DTOs.Response.CustomerDto>(PortalFixture.Get(strUri), objService.JSONSettings()).Companies);
            Assert.Empty(objCompany.Employees);
            Assert.Empty(objCompany.TempUpdates);
        }

        [Fact]
        public void APolledJobThatFailedValidationGivesOneMessagePerError()
        {
            var objStates = new CustomerProcessStateDto
            {
                Id = PortalFixture.CUSTOMER,
                CompaniesProcessStates = new List<CompanyProcessStateDto> { new CompanyProcessStateDto { AEGroupProcessStates = new List<EntityRowSyncState>
                    { new EntityRowSyncState { strId = "group-unknown", enmProcessState = PortalProcessState.PROCESSED } } } }
            };
            string strJobId = ParseJob(PortalFixture.Send(clsWebApi.GetAPI2URI() + "customers/" + PortalFixture.CUSTOMER + "/acceptedandrejectedrecords", "NEW", objStates)).strJobId;

            Job objJob = ParseJob(PortalFixture.Get(clsWebApi.GetAPI2URI() + "jobs/" + strJobId));
            Assert.Equal((int)JobStatus.FailDataProcessingValidation, objJob.lngenmJobStatus);
            PortalJobService.ProcessPortalJobErrors(objJob, ref mlsMessages);
            Assert.Equal("AEGroup group-unknown not found. (error 404)", Assert.Single(mlsMessages).MessageDescription);
        }
    }
}
