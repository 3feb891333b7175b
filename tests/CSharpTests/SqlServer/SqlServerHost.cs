using System;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Reflection;

namespace CSharpTests.SqlServer
{
    /// <summary>
    /// The SQL Server stand-in (stubs/SqlServer), started once for the test assembly on a free port with a fresh
    /// data folder; its PAYROLL1819 database is made from the shipped script (datafiles/PAYROLL1819.sql).
    /// </summary>
    internal static class SqlServerHost
    {
        private static readonly Lazy<int> mintPort = new Lazy<int>(Start);
        private static readonly Lazy<int> mintUpgradedPort = new Lazy<int>(Upgrade);

        public static int Port => mintPort.Value;

        /// <summary>The port once 003's upgrade has added the procedures, views and functions, as the program runs it.</summary>
        public static int UpgradedPort => mintUpgradedPort.Value;

        /// <summary>
        /// Points the data layers at the upgraded PAYROLL1819 the way the programs are pointed: DataFiles\Payroll.ini
        /// beside the assemblies, the programs' shipped Database section naming the stand-in's port; vstrKeys goes before it.
        /// </summary>
        public static void WritePayrollIni(string vstrKeys = "")
        {
            string strDataFiles = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DataFiles");
            Directory.CreateDirectory(strDataFiles);
            File.WriteAllText(Path.Combine(strDataFiles, "Payroll.ini"), "[Database]\r\n" + vstrKeys +
                $"Datasource=localhost,{UpgradedPort}\r\nDatabaseName=PAYROLL1819\r\nUserID=sa\r\nAuthentication=SQL\r\n");
        }

        /// <summary>Runs each statement on the upgraded database; the last one's single value comes back.</summary>
        public static object Execute(params string[] varrSQL)
        {
            object objResult = null;
            _ = UpgradedPort;
            using (SqlConnection cnn = new SqlConnection(ConnectionString()))
            {
                cnn.Open();
                foreach (string strSQL in varrSQL)
                    objResult = new SqlCommand(strSQL, cnn).ExecuteScalar();
            }
            return objResult;
        }

        private static int Upgrade()
        {
            using (SqlConnection cnn = new SqlConnection(ConnectionString()))
            using (DatabaseUpgrade1819.frmDBUpgrade frmUpgrade = new DatabaseUpgrade1819.frmDBUpgrade())
            {
                cnn.Open();
                // Its Load reads the DLL's version and the debug-messages folder that the upgrade uses.
                typeof(DatabaseUpgrade1819.frmDBUpgrade).GetMethod("frmDBUpgrade_Load", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(frmUpgrade, new object[] { frmUpgrade, EventArgs.Empty });
                frmUpgrade.UpdateSQL(cnn);
            }
            return Port;
        }

        public static string ConnectionString(string vstrDatabase = "PAYROLL1819") =>
            $"Data Source=localhost,{Port};Initial Catalog={vstrDatabase};User ID=sa;Password=x;Pooling=false";

        private static int Start()
        {
            string strFolder = AppDomain.CurrentDomain.BaseDirectory;
            string strData = Path.Combine(Path.GetTempPath(), "payroll-sql-" + Guid.NewGuid().ToString("N"));
            string strScript = Path.Combine(strFolder, "datafiles", "PAYROLL1819.sql");
            Process prcServer = Process.Start(new ProcessStartInfo("mono", $"\"{Path.Combine(strFolder, "SqlServer.exe")}\" 0 \"{strData}\" PAYROLL1819=\"{strScript}\"")
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
            });
            EventHandler Stop = (sender, e) => { try { prcServer.Kill(); } catch (InvalidOperationException) { } };
            AppDomain.CurrentDomain.DomainUnload += Stop;
            AppDomain.CurrentDomain.ProcessExit += Stop;
            string strLine;
            while ((strLine = prcServer.StandardOutput.ReadLine()) != null)
                if (strLine.StartsWith("listening on port "))
                    return int.Parse(strLine.Substring("listening on port ".Length));
            throw new InvalidOperationException("The SQL Server stand-in did not start.");
        }
    }
}
