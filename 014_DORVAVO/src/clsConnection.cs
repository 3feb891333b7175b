using System;
using System.IO;
using System.Text.RegularExpressions;

namespace DORVAVO
{
    /// <summary>
    /// Builds the SQL Server connection string of the 2017-18 database from the Database section
    /// of DataFiles\Payroll.ini next to the running assembly. A name holding 1819 is pointed at
    /// the 1718 database, so "Payroll1819" becomes "Payroll1718".
    /// </summary>
    public class clsConnection
    {
        public Boolean GetConnectionString(ref string rstrConnection)
        {
            String strPassword = "<password>";

            String strFileConn = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + @"\DataFiles\Payroll.ini";
            IniParser ini = new IniParser(strFileConn);

            String strDBName = ini.GetSetting("Database", "DatabaseName");
            if (strDBName.Contains("1819"))
            {
                strDBName = strDBName.Replace("1819", "1718");
            }
            strDBName = Regex.Replace(strDBName, @"\.MDF", "", RegexOptions.IgnoreCase);

            String strUserID = ini.GetSetting("Database", "UserID") ?? "sa";
            String strAuthentication = ini.GetSetting("Database", "Authentication");

            rstrConnection = @"Server=" + ini.GetSetting("Database", "DataSource") +
                ";Database=" + strDBName +
                ";Uid=" + strUserID +
                ";Pwd=" + strPassword +
                ";Connection Timeout=" + ini.GetSetting("Database", "ConnectionTimeout");

            if (strAuthentication != null && strAuthentication.ToUpper() == "WINDOWS")
            {
                rstrConnection = rstrConnection + ";Integrated Security=SSPI";
            }

            return true;
        }
    }
}
