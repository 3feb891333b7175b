/*
 * Builds a SQL Server connection string and reads single settings from INI files kept in a
 * DataFiles folder beside the executing assembly. Each method builds its own file path, opens the
 * file with IniParser, reads keys from the Database section and passes the value back through a
 * ref parameter. The methods share no state, so they can be called in any order. A method that
 * completes returns true, and a failure reaches the caller as an exception, never as a false
 * result.
 */
using System;
using System.Data.SqlClient;
using GalneRen.Generic;

namespace IxneRex
{
    public class clsConnection
    {
        public bool GetConnectionString(ref string rstrConnection)
        {
            bool blnSuccess = true;
            string strServer = "";
            string strDatabase = "";
            string strUserId = "";
            string strTimeout = "";
            string strAuthType = "";
            string strPwd = "<database-password>";
            string strIniFilePath = "";

            try
            {
                strIniFilePath = System.Reflection.Assembly.GetExecutingAssembly().Location;
                // The INI file name is fixed here, while the other methods take it from the
                // caller.
                strIniFilePath = System.IO.Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\Payroll.ini";

                IniParser objINIFile = new IniParser(strIniFilePath);

                strServer = objINIFile.GetSetting("Database", "DataSource");
                strDatabase = objINIFile.GetSetting("Database", "DatabaseName");
                // Strips the first ".mdf", in any letter case, so a file name becomes a database
                // name. For "Payroll.mdf" the upper-cased copy has ".MDF" at index 7, and
                // Remove(7, 4) on the original leaves "Payroll".
                if (strDatabase.ToUpper().Contains(".MDF"))
                {
                    strDatabase = strDatabase.Remove(strDatabase.ToUpper().IndexOf(".MDF", StringComparison.Ordinal), 4);
                }
                strUserId = objINIFile.GetSetting("Database", "UserID");
                // A missing UserID falls back to "sa".
                if (strUserId == null)
                {
                    strUserId = "sa";

                }
                strTimeout = objINIFile.GetSetting("Database", "ConnectionTimout");
                strAuthType = objINIFile.GetSetting("Database", "Authentication");

                rstrConnection = "Server=" + strServer + ";Database=" + strDatabase + ";Uid=" + strUserId + ";Pwd=" + strPwd + ";Connection Timeout=" + strTimeout;

                // Only an Authentication value equal to "windows", in any letter case, adds
                // Integrated Security=SSPI. With that setting SqlClient uses the Windows identity
                // and ignores Uid and Pwd. A missing value keeps the SQL login.
                if (strAuthType != null)
                {
                    if (strAuthType.ToUpper() == "WINDOWS")
                    {
                        rstrConnection = rstrConnection + ";Integrated Security=SSPI";
                    }
                }

                return blnSuccess;
            }
            catch (Exception)
            {
                // The flag is set but never returned, because the exception is rethrown.
                blnSuccess = false;
                throw;
            }
        }

        public bool GetDatabaseNameFromINIFile(ref string rstrDatabaseName, string vstrINIFileName)
        {
            bool blnSuccess = true;
            string strDatabase = "";
            string strIniFilePath = "";

            try
            {
                strIniFilePath = System.Reflection.Assembly.GetExecutingAssembly().Location;
                strIniFilePath = System.IO.Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\" + vstrINIFileName;

                IniParser objINIFile = new IniParser(strIniFilePath);

                strDatabase = objINIFile.GetSetting("Database", "DatabaseName");
                // Uses the same ".mdf" stripping as GetConnectionString, so both methods give the
                // same database name for one file.
                if (strDatabase.ToUpper().Contains(".MDF"))
                {
                    strDatabase = strDatabase.Remove(strDatabase.ToUpper().IndexOf(".MDF", StringComparison.Ordinal), 4);
                }

                rstrDatabaseName = strDatabase;

                return blnSuccess;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }
        }

		public bool GetDALNamespaceFromINIFile(ref string rstrDALNamespace, string vstrINIFileName)
		{
			bool blnSuccess = true;
			string strNamespace = "";
			string strIniFilePath = "";

			try
			{
				strIniFilePath = System.Reflection.Assembly.GetExecutingAssembly().Location;
				strIniFilePath = System.IO.Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\" + vstrINIFileName;

				IniParser objINIFile = new IniParser(strIniFilePath);

				// The value is passed back unchanged, and no default is applied when the key is
				// absent.
				strNamespace = objINIFile.GetSetting("Database", "DALNamespace");

				rstrDALNamespace = strNamespace;

				return blnSuccess;
			}
			catch (Exception ex)
			{
				blnSuccess = false;
				throw ex;
			}
		}

		public bool GetBLLNamespaceFromINIFile(ref string rstrBLLNamespace, string vstrINIFileName)
		{
			bool blnSuccess = true;
			string strNamespace = "";
			string strIniFilePath = "";

			try
			{
				strIniFilePath = System.Reflection.Assembly.GetExecutingAssembly().Location;
				strIniFilePath = System.IO.Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\" + vstrINIFileName;

				IniParser objINIFile = new IniParser(strIniFilePath);

				// Reads BLLNamespace from the same Database section and otherwise matches
				// GetDALNamespaceFromINIFile.
				strNamespace = objINIFile.GetSetting("Database", "BLLNamespace");

				rstrBLLNamespace = strNamespace;

				return blnSuccess;
			}
			catch (Exception ex)
			{
				blnSuccess = false;
				throw ex;
			}
		}
    }
}
