using System;
using System.Diagnostics;
using System.IO;

namespace CSharpTests.SqlServer
{
    /// <summary>
    /// The SQL Server stand-in (stubs/SqlServer), started once for the test assembly on a free port with a fresh
    /// data folder; its PAYROLL1819 database is made from the shipped script (datafiles/PAYROLL1819.sql).
    /// </summary>
    internal static class SqlServerHost
    {
        private static readonly Lazy<int> mintPort = new Lazy<int>(Start);

        public static int Port => mintPort.Value;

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
