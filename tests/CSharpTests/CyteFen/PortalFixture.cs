using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.Responses;
using Xunit;
using clsWebApi = global::CyteFen.clsWebApi;

namespace CSharpTests.CyteFen
{
    /// <summary>
    /// The portal stand-in, started for a test class on a data file of its own, with
    /// DataFiles\Payroll.ini beside the library pointing the library at it (PortalEndpoint
    /// Development) and at the payroll database on the SQL Server stand-in. The portal holds company-1
    /// (web key 100) with employee-1 (101), as uploaded before, and an employee and a field change
    /// made by its own users that the payroll has not taken yet.
    /// </summary>
    public sealed class PortalFixture : IDisposable
    {
        public const string EMAIL = "payroll@example.test", PASSWORD = "stand-in-password", CUSTOMER = "customer-1";

        public readonly string DataFile = Path.GetTempFileName();
        public readonly PortalService.PortalService Service;

        public PortalFixture()
        {
            WriteIni("PortalEndpoint=Development\r\n");
            File.WriteAllText(DataFile, new JObject
            {
                ["Accounts"] = new JArray(new JObject
                {
                    ["strEmailAddress"] = EMAIL, ["strPassword"] = PASSWORD, ["intRole"] = 1, ["strForename"] = "Pay", ["strSurname"] = "Roll",
                    ["intWPKPortalUser"] = 7, ["intWPKPortalRegistration"] = 3, ["strCustomerId"] = CUSTOMER
                }),
                ["Customers"] = new JArray(new JObject { ["Id"] = CUSTOMER, ["lngQUnits"] = 50 }),
                ["Records"] = new JObject
                {
                    ["Company"] = new JArray(Stored(new JObject { ["strId"] = "company-1", ["lngWPKCompany"] = 100, ["strCompanyName"] = "Stand-in Ltd" }, 2)),
                    ["Employee"] = new JArray(
                        Stored(new JObject { ["strId"] = "employee-1", ["lngWPKEmployee"] = 101, ["lngWFKCompany"] = 100, ["strSurname"] = "Smith" }, 2),
                        Stored(new JObject { ["strId"] = "employee-new", ["lngWPKEmployee"] = 102, ["lngWFKCompany"] = 100, ["strSurname"] = "Jones", ["strForenames"] = "Ann" }, 0)),
                    ["TempUpdate"] = new JArray(Stored(new JObject
                    {
                        ["strId"] = "update-1", ["lngWPKTempUpdate"] = 103, ["lngWFKCompany"] = 100, ["strTableName"] = "tblEmployee", ["strFieldName"] = "strSurname",
                        ["strOldValue"] = "Smith", ["strNewValue"] = "Smyth", ["strDataType"] = "System.String", ["lngWebPrimaryKey"] = 101, ["lngenmProcessState"] = 0
                    }, 2))
                },
                ["NextKey"] = 1000
            }.ToString());
            Service = new PortalService.PortalService(DataFile);
            Service.Start();
        }

        private static JObject Stored(JObject vobjRecord, int vintState)
        {
            vobjRecord["_strCustomerId"] = CUSTOMER;
            vobjRecord["_enmState"] = vintState;
            return vobjRecord;
        }

        public void Dispose()
        {
            Service.Dispose();
            File.Delete(DataFile);
        }

        /// <summary>Payroll.ini's Database section, naming the payroll database on the SQL Server stand-in.</summary>
        public static void WriteIni(string vstrPortalKeys)
        {
            SqlServer.SqlServerHost.WritePayrollIni(vstrPortalKeys);
        }

        /// <summary>
        /// The session the library's sign-in exchange (User2/Login) gives; the library itself reads
        /// the login for it from the database.
        /// </summary>
        public static clsUserSession SignIn()
        {
            object objResponse = null;
            clsUserSession objSession = new clsUserSession();
            string strStatus = "";
            List<clsBLLMessage> lsMessages = new List<clsBLLMessage>();
            Assert.True(clsWebApi.SubmitAuthenticateToPortal("User2/Login?blnClearActiveSessions=false", EMAIL, PASSWORD, ref objResponse, ref objSession, ref strStatus, ref lsMessages));
            return objSession;
        }

        /// <summary>Sends the object as the library's senders do, signed in; returns the answer.</summary>
        public static string Send(string vstrUri, string vstrMethod, object vobjPayload)
        {
            string strData = "", strStatus = "";
            Assert.True(clsWebApi.SubmitJSONToPortal(JsonConvert.SerializeObject(vobjPayload), vstrUri, EMAIL, vstrMethod, SignIn(), ref strData, ref strStatus));
            return strData;
        }

        public static string Get(string vstrUri)
        {
            string strData = "", strStatus = "";
            Assert.True(clsWebApi.RetrieveFromPortal(vstrUri, "GET", SignIn(), ref strData, ref strStatus));
            return strData;
        }

        /// <summary>A new row of the table with every column set to its type's empty value, then the caller's.</summary>
        public static T AddRow<T>(DataTable vdtTable, Action<T> vfnSet) where T : DataRow
        {
            T drRow = (T)vdtTable.NewRow();
            foreach (DataColumn objColumn in vdtTable.Columns)
                drRow[objColumn] = objColumn.DataType == typeof(string) ? "" : objColumn.DataType == typeof(DateTime) ? new DateTime(2018, 4, 6)
                    : objColumn.DataType.IsValueType ? Activator.CreateInstance(objColumn.DataType) : (object)DBNull.Value;
            vfnSet(drRow);
            vdtTable.Rows.Add(drRow);
            return drRow;
        }
    }

    /// <summary>
    /// Hands typed rows to the library the way its business layer would: an interface whose methods
    /// answer the given table of their return type (or of its rows), an empty one otherwise, and
    /// interfaces (the BLL factory's products) as further such objects.
    /// </summary>
    public class RowsProxy : RealProxy
    {
        private readonly DataTable[] marrTables;

        public RowsProxy(Type vtypInterface, params DataTable[] varrTables) : base(vtypInterface)
        {
            marrTables = varrTables;
        }

        public static T Of<T>(params DataTable[] varrTables)
        {
            return (T)new RowsProxy(typeof(T), varrTables).GetTransparentProxy();
        }

        public override IMessage Invoke(IMessage vobjMessage)
        {
            IMethodCallMessage objCall = (IMethodCallMessage)vobjMessage;
            System.Reflection.MethodInfo objMethod = (System.Reflection.MethodInfo)objCall.MethodBase;
            Type typReturn = objMethod.ReturnType;
            object[] arrArgs = objCall.Args;
            object objResult = null;
            bool blnFilled = false;

            // A table passed by ref is given the handed-in table of its type.
            System.Reflection.ParameterInfo[] arrParameters = objMethod.GetParameters();
            for (int i = 0; i < arrParameters.Length; i++)
            {
                Type typParameter = arrParameters[i].ParameterType.GetElementType();
                DataTable dtTable = typParameter == null ? null : Array.Find(marrTables, t => typParameter.IsInstanceOfType(t));
                if (dtTable != null) { arrArgs[i] = dtTable; blnFilled = true; }
            }

            if (typReturn.IsInterface)
                objResult = new RowsProxy(typReturn, marrTables).GetTransparentProxy();
            else if (typeof(DataTable).IsAssignableFrom(typReturn))
                objResult = Array.Find(marrTables, t => typReturn.IsInstanceOfType(t)) ?? Activator.CreateInstance(typReturn, true);
            else if (typeof(DataRow).IsAssignableFrom(typReturn))
            {
                foreach (DataTable dtTable in marrTables)
                    if (dtTable.Rows.Count > 0 && typReturn.IsInstanceOfType(dtTable.Rows[0])) objResult = dtTable.Rows[0];
            }
            else if (typReturn == typeof(bool))
                objResult = blnFilled;
            else if (typReturn.IsValueType && typReturn != typeof(void))
                objResult = Activator.CreateInstance(typReturn);

            return new ReturnMessage(objResult, arrArgs, arrArgs.Length, objCall.LogicalCallContext, objCall);
        }
    }
}
