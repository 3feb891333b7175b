/*
 * Builds a SQL Server connection string from the Database section of a Payroll.ini file kept
 * beside the running assembly. GetConnectionString reads the data source, database name, user ID,
 * timeout and authentication settings, and rewrites the database name. It then writes the
 * assembled string into its ref argument and returns true. Any failure is rethrown to the caller,
 * so the method never returns false.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.IO;
using System.Reflection;
using System.Data.SqlClient;

namespace IXVENOR
{
    public class clsConnection
    {
        public Boolean GetConnectionString(ref string rstrConnection)
        {
            Boolean blnResult = true;
            String strPath = "";
            String strDataSource = "";
            String strDBName = "";
            String strUserID = "";
            String strPassword = "<password>";
            String strTimeout = "";
            String strAuthentication = "";
            String strFileConn = "";

            try
            {
                clsConnection objConn = new clsConnection();

                strFileConn = System.Reflection.Assembly.GetExecutingAssembly().Location;
                // For example, C:\App\bin\IXVENOR.dll gives C:\App\bin\DataFiles\Payroll.ini.
                strFileConn = Path.GetDirectoryName(strFileConn) + @"\DataFiles\Payroll.ini";

                IniParser ini = new IniParser(strFileConn);

                strDataSource = ini.GetSetting("Database", "DataSource");
                strDBName = ini.GetSetting("Database", "DatabaseName");
                // Both substitutions map to 1819: Payroll1718 and Payroll1920 each become
                // Payroll1819, and a name that already holds 1819 is left as is.
                if (strDBName.Contains("1718"))
                {
                    strDBName = strDBName.Replace("1718", "1819");
                }

                if (strDBName.Contains("1920"))
                {
                    strDBName = strDBName.Replace("1920", "1819");
                }
                // Contains is tested on the upper-cased name, and the regex then removes every
                // .MDF in any letter case. For example, Payroll1819.mdf becomes Payroll1819.
                if (strDBName.ToUpper().Contains(".MDF"))
                {
                    strDBName = Regex.Replace(strDBName, @"\.MDF", "", RegexOptions.IgnoreCase);
                }

                strUserID = ini.GetSetting("Database", "UserID");

                if (strUserID == null)
                {
                    strUserID = "sa";
                }

                strTimeout = ini.GetSetting("Database", "ConnectionTimeout");
                strAuthentication = ini.GetSetting("Database", "Authentication");

                // A null timeout from the ini file concatenates as an empty string, which leaves
                // Connection Timeout= with no value.
                rstrConnection = @"Server=" + strDataSource +
                    ";Database=" + strDBName +
                    ";Uid=" + strUserID +
                    ";Pwd=" + strPassword +
                    ";Connection Timeout=" + strTimeout;

                if (strAuthentication != null)
                {
                    // Only the value WINDOWS, in any letter case, adds Integrated Security=SSPI;
                    // the Uid and Pwd parts stay in the string either way.
                    if (strAuthentication.ToUpper() == "WINDOWS")
                    {
                        rstrConnection = rstrConnection + ";Integrated Security=SSPI";
                    }
                }

                return blnResult;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
        }
    }
}
