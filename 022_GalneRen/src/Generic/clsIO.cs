using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using GalneRen.Generic;


namespace GalneRen.Generic
{
    using GalneRen.Generic;
    /// <summary>
    /// Static helpers that return false plus messages in rlsMessage for expected file problems, and
    /// throw for anything else.
    /// </summary>
    public class clsIO
    {
        /// <summary>
        /// Reads a setting from the Payroll.ini file in the application's DataFiles folder
        /// </summary>
        /// <param name="strSectionName">The ini section name</param>
        /// <param name="strKeyName">The ini key name</param>
        /// <returns>The value of the setting</returns>
        static public string GetINIFileString(string strSectionName, string strKeyName)
        {
            string strResult = "";
            string strFilePath = "";

            try
            {
                // The INI file is found from the assembly's folder. The path helpers below use the
                // process working directory instead, and the two can differ.
                strFilePath = System.Reflection.Assembly.GetExecutingAssembly().Location;
                strFilePath = Path.GetDirectoryName(strFilePath) + "\\DataFiles\\Payroll.ini";

                IniParser ini = new IniParser(strFilePath);

                strResult = ini.GetSetting(strSectionName, strKeyName);
            }
            catch(Exception)
            {
                throw;
            }

            return strResult;
        }

        /// <summary>
        /// Saves text data to a file in the given directory
        /// </summary>
        /// <param name="vstrDirectory">The directory location</param>
        /// <param name="vstrFileName">the file name</param>
        /// <param name="venmFileExtension">the .txt, .xml, .csv, .dat or another extension</param>
        /// <param name="vstrData">the text data for saving</param>
        /// <param name="vblnOverwrite">Overwrite any existing files</param>
        /// <param name="rlsMessage">List of exceptions or int informational data</param>
        /// <returns>Boolean true = file saved, false = filenot saved</returns>
        internal bool SaveTextFile(string vstrDirectory, string vstrFileName, Enums.FileExtension venmFileExtension, string vstrData, Boolean vblnOverwrite, ref List<clsMessage> rlsMessage)
        {
            bool blnResult = true;
            string strExt = "";
            clsEnumConversion subEnum = new clsEnumConversion();
            try
            {
                CheckSlashPositioning(vstrDirectory, ref vstrDirectory);
                if (CheckAndCreateDirectory(vstrDirectory, ref rlsMessage))
                {
                    // The existence check and the write below both use the name with the
                    // extension. Keep the two in step when changing either.
                    if (subEnum.GetFileExtensionFromEnum(venmFileExtension, ref strExt) == true && FileExists(vstrDirectory + vstrFileName + "." + strExt) && vblnOverwrite == false)
                    {
                        {
                            rlsMessage.Add(new clsMessage("File already exists and overwrite mode is off.", Enums.MessageType.Critical));
                            blnResult = false;
                        }
                    }
                    else
                    {
                        if (subEnum.GetFileExtensionFromEnum(venmFileExtension, ref strExt) == true)
                        {
                            // WriteAllText replaces any existing file of the final name.
                            File.WriteAllText(vstrDirectory + vstrFileName + "." + strExt, vstrData);
                        }
                        else
                        {
                            rlsMessage.Add(new clsMessage("Invalid file extension.", Enums.MessageType.Critical));
                            blnResult = false;
                        }
                    }
                    }
                    else{blnResult = false;}
                }

            catch (IOException ex)
            {
                // Errors are classified by message text. Only exceptions whose message holds this
                // wording become a false result. Every other IOException propagates.
                if (ex.Message.Contains("The process cannot access the file"))
                {
                    rlsMessage.Add(new clsMessage("File is currently in use by another application. Please close the application and try again.", Enums.MessageType.Critical));
                    blnResult = false;
                }
                else
                {
                    throw ex;
                }
            }
            catch (Exception ex)
            {
                // Any non-IO exception whose message holds this wording becomes a false result.
                // All others propagate.
                if (ex.Message.Contains("Access to the path"))
                {
                    rlsMessage.Add(new clsMessage("Unable to create file - Access is denied. Please check permissions and try again.", Enums.MessageType.Critical));
                    blnResult = false;
                }
                else
                {
                    throw ex;
                }
            }

            return blnResult;
        }



        /// <summary>
        /// Saves text data to a file in the given directory, optionally appending to an existing file
        /// </summary>
        /// <param name="vstrDirectory">The directory location</param>
        /// <param name="vstrFileName">the file name</param>
        /// <param name="vstrData">the text data for saving</param>
        /// <param name="vblnAppend">Append to an existing file instead of overwriting it</param>
        /// <param name="rlsMessage">List of exceptions or int informational data</param>
        /// <returns>Boolean true = file saved, false = filenot saved</returns>
        static public bool SaveTextFile(string vstrDirectory, string vstrFileName, string vstrData, Boolean vblnAppend, ref List<clsMessage> rlsMessage)
        {
            bool blnResult = true;

            try
            {
                CheckSlashPositioning(vstrDirectory, ref vstrDirectory);
                if (CheckAndCreateDirectory(vstrDirectory, ref rlsMessage))
                {
                    // The method appends only when the file exists and append mode is on. In every
                    // other case the file is created or overwritten. No extension is added here,
                    // so vstrFileName must already carry one.
                    if (FileExists(vstrDirectory + vstrFileName) && vblnAppend == true)
                    {
                        {
                            using (StreamWriter writer = File.AppendText(vstrDirectory + vstrFileName))
                            {
                                // WriteLine adds a line break after appended data. The path
                                // below adds one too when append mode is on.
                                writer.WriteLine(vstrData);
                            }
                        }
                    }
                    else
                    {
                        File.WriteAllText(vstrDirectory + vstrFileName, vblnAppend ? vstrData + Environment.NewLine : vstrData);
                    }
                }
                else{blnResult = false;}
            }
            catch (IOException ex)
            {
                if (ex.Message.Contains("The process cannot access the file"))
                {
                    rlsMessage.Add(new clsMessage("File is currently in use by another application. Please close the application and try again.", Enums.MessageType.Critical));
                    blnResult = false;
                }
                else
                {
                    throw ex;
                }
            }
            catch (Exception ex)
            {
                if (ex.Message.Contains("Access to the path"))
                {
                    rlsMessage.Add(new clsMessage("Unable to create file - Access is denied. Please check permissions and try again.", Enums.MessageType.Critical));
                    blnResult = false;
                }
                else
                {
                    throw ex;
                }
            }

            return blnResult;
        }


        /// <summary>
        /// Saves lines of text data to a file in the given directory
        /// </summary>
        /// <param name="vstrDirectory">The directory location</param>
        /// <param name="vstrFileName">the file name</param>
        /// <param name="venmFileExtension">the .txt, .xml, .csv, .dat or another extension</param>
        /// <param name="vlsData">the text data for saving</param>
        /// <param name="rlsMessage">List of exceptions or int informational data</param>
        /// <returns>Boolean true = file saved, false = filenot saved</returns>
        static public bool SaveTextFile(string vstrDirectory, string vstrFileName, Enums.FileExtension venmFileExtension, List<string> vlsData, ref List<clsMessage> rlsMessage)
        {
            bool blnResult = true;
            string strExt = "";
            clsEnumConversion subEnum = new clsEnumConversion();
            try
            {
                CheckSlashPositioning(vstrDirectory, ref vstrDirectory);
                if (CheckAndCreateDirectory(vstrDirectory, ref rlsMessage))
                {
                    if (subEnum.GetFileExtensionFromEnum(venmFileExtension, ref strExt) == true)
                    {
                        // This overload always overwrites, with no existence check. A null vlsData
                        // throws on ToArray.
                        File.WriteAllLines(vstrDirectory + vstrFileName + "." + strExt, vlsData.ToArray());
                    }
                    else
                    {
                        rlsMessage.Add(new clsMessage("Invalid file extension.", Enums.MessageType.Critical));
                        blnResult = false;
                    }
                }
                else
                {  blnResult = false;   }
            }
            catch (IOException ex)
            {
                if (ex.Message.Contains("The process cannot access the file"))
                {
                    rlsMessage.Add(new clsMessage("File is currently in use by another application. Please close the application and try again.", Enums.MessageType.Critical));
                    blnResult = false;
                }
                else
                {
                    throw ex;
                }
            }
            catch (Exception ex)
            {
                if (ex.Message.Contains("Access to the path"))
                {
                    rlsMessage.Add(new clsMessage("Unable to create file - Access is denied. Please check permissions and try again.", Enums.MessageType.Critical));
                    blnResult = false;
                }
                else
                {
                    throw ex;
                }
            }

            return blnResult;
        }


        /// <summary>
        /// The directory location checked for existance ... IF not it will be created
        /// </summary>
        /// <param name="vstrDirectory">The directory location to be checked and created</param>
        /// <param name="rlsMessage">List of exceptions or int informational data</param>
        /// <returns>Boolean true = the directory was created/exists ... false = there is an issue</returns>
        static public bool CheckAndCreateDirectory(string vstrDirectory, ref List<clsMessage> rlsMessage)
        {
            bool blnResult = true;

            try
            {
                if (!DirectoryExists(vstrDirectory))
                {
                    // CreateDirectory also creates any missing parent folders.
                    Directory.CreateDirectory(vstrDirectory);
                }
            }
            catch (Exception ex)
            {
                if (ex.Message.Contains("Access to the path"))
                {
                    rlsMessage.Add(new clsMessage("Access is denied. Unable to create directory. Please check permissions and try again.", Enums.MessageType.Critical));
                }

                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// The directory location is checked for existance
        /// </summary>
        /// <param name="vstrDirectory">The directory location to be checked</param>
        /// <returns>Boolean true = the directory exists ... false = directory not found</returns>
        static public bool DirectoryExists(string vstrDirectory)
        {
            bool blnResult = true;

            try
            {
                if (!Directory.Exists(vstrDirectory))
                {
                    blnResult = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Appends a dynamic suffix to a filename, E.G. 'testfile.xml' with 'suffix123' becomes 'testfilesuffix123.xml'
        /// </summary>
        /// <param name="vstrFilePathAndFileName">The filename and location</param>
        /// <param name="vstrSuffixToAppendToFileName">The suffix to append to a file</param>
        /// <param name="rstrNewFileName">The file name and path with the attached suffix</param>
        /// <returns>Boolean false = Target file does not exist ... true = file found</returns>
        static public bool GetFileNameWithAddedSuffix(string vstrFilePathAndFileName, string vstrSuffixToAppendToFileName, ref string rstrNewFileName)
        {
            bool blnResult = true;
            string strParentPath = "";
            string strFileName = "";
            string strExtension = "";

            try
            {

                // On false, rstrNewFileName keeps the caller's value.
                if (!File.Exists(vstrFilePathAndFileName))
                {
                    blnResult = false;
                }
                else
                {
                    // A bare file name has an empty parent path, so CheckSlashPositioning fails.
                    // The method then returns true with rstrNewFileName unchanged.
                    strParentPath = Path.GetDirectoryName(vstrFilePathAndFileName);

                    if (CheckSlashPositioning(strParentPath, ref strParentPath))
                    {
                        strFileName = Path.GetFileNameWithoutExtension(vstrFilePathAndFileName);
                        strExtension = Path.GetExtension(vstrFilePathAndFileName);
                        // "C:\Out\pay.xml" with suffix "_v2" becomes "C:\Out\pay_v2.xml".
                        rstrNewFileName = strParentPath + strFileName + vstrSuffixToAppendToFileName + strExtension;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }


        /// <summary>
        /// Checks the path and filename of the given and returns the filename of the file within.
        /// </summary>
        /// <param name="vstrFilePathAndFileName">The filename and location</param>
        /// <param name="rstrFileName">The filename if the file was found</param>
        /// <returns>Boolean false = Target file does not exist ... true = file found and filename name obtained</returns>
        static public bool GetFileNameFromPath(string vstrFilePathAndFileName, ref string rstrFileName)
        {
            bool blnResult = true;
            string strParentPath = "";

            try
            {
                if (!File.Exists(vstrFilePathAndFileName))
                {
                    blnResult = false;
                }
                else
                {
                    strParentPath = Path.GetDirectoryName(vstrFilePathAndFileName);
                    if (CheckSlashPositioning(strParentPath, ref strParentPath))
                    {
                        // The result is returned only when the parent path is non-empty, so a bare
                        // relative name returns true without setting rstrFileName.
                        rstrFileName = Path.GetFileName(vstrFilePathAndFileName);
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }




        /// <summary>
        /// Checks that the file exists and has an .xml extension
        /// </summary>
        /// <param name="vstrFilePath">The file path to be checked</param>
        /// <returns>Boolean true = existing xml file ... false = file not found or not an xml file</returns>
        static public bool IsValidXMlFile(string vstrFilePath)
        {
            bool blnResult = true;

            try
            {
                // Both checks always run. A null path throws at ToLower, since File.Exists returns
                // false for null.
                if (!FileExists(vstrFilePath)) { blnResult = false; }
                if (!CheckFileExtension(vstrFilePath.ToLower(), ".xml")) { blnResult = false; }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }





        /// <summary>
        /// Checks if the file extension is correct
        /// </summary>
        /// <param name="vstrFilename">The file name to be checked</param>
        /// <returns>Boolean true = correct filename extension ... false = incorrect filename extension </returns>
        static public bool IsValidImageFile(string vstrFilename)
        {
            bool blnResult = false;

            try
            {
                // Only the name is checked, not the file's existence or content. Matching is on
                // the lower-cased extension, so ".JPG" passes but ".tiff" does not.
                if (CheckFileExtension(vstrFilename.ToLower(), ".jpg")) { blnResult = true; }
                else
                    if (CheckFileExtension(vstrFilename.ToLower(), ".jpeg")) { blnResult = true; }
                else
                    if (CheckFileExtension(vstrFilename.ToLower(), ".png")) { blnResult = true; }
                else
                    if (CheckFileExtension(vstrFilename.ToLower(), ".gif")) { blnResult = true; }
                else
                    if (CheckFileExtension(vstrFilename.ToLower(), ".tif")) { blnResult = true; }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }


        /// <summary>
        /// Checks if the file Exists
        /// </summary>
        /// <param name="vstrFilePath">The directory location to be checked</param>
        /// <returns>Boolean true = Filename already exists ... false = Filename does not exist</returns>
        public static bool FileExists(string vstrFilePath)
        {
            bool blnResult = true;

            try
            {
                if (!File.Exists(vstrFilePath))
                {
                    blnResult = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }


        /// <summary>
        /// Checks if the file extension is correct
        /// </summary>
        /// <param name="vstrFilePath">The file name to be checked</param>
        /// <param name="vstrExtension">The extension to be checked against</param>
        /// <returns>Boolean true = correct filename extension ... false = incorrect filename extension </returns>
        static public bool CheckFileExtension(string vstrFilePath, string vstrExtension)
        {
            bool blnResult = true;

            try
            {
                // GetExtension includes the dot and the comparison is case-sensitive, so callers
                // lower-case the path and pass e.g. ".xml".
                string strFileNameAndExtension = Path.GetExtension(vstrFilePath);

                if (strFileNameAndExtension != vstrExtension)
                {
                    blnResult = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }


        /// <summary>
        /// The file path is checked for correctness in the slash
        /// </summary>
        /// <param name="vstrFilePath">The path/directory string to be checked</param>
        /// <param name="rstrFilePath">The path with the leading slash removed and a trailing slash added</param>
        /// <returns>Boolean true = the path was checked ... false = the path is empty</returns>
        static public bool CheckSlashPositioning(string vstrFilePath, ref string rstrFilePath)
        {
            bool blnResult = true;
            string strSlashChar = "/";

            try
            {

                // An empty path returns false and leaves rstrFilePath unchanged. A null path
                // passes this test and then throws on Contains.
                if (vstrFilePath != "")
                {

                    if (vstrFilePath.Contains("\\"))
                    {
                        strSlashChar = "\\";
                    }

                    // A leading separator is dropped and a trailing one added, using backslash if
                    // the path holds any backslash, otherwise forward slash. "C:\Data" becomes
                    // "C:\Data\", and "/exports" becomes "exports/". Callers pass the same
                    // variable as both arguments, so rstrFilePath already holds the input when
                    // only the trailing check fires.
                    if (vstrFilePath[0].ToString() == strSlashChar)
                    {
                        rstrFilePath = vstrFilePath.Substring(1);
                    }
                    // The test reads the original input, not rstrFilePath, so removing a leading
                    // slash never stops the trailing one from being added.
                    if (vstrFilePath[vstrFilePath.Length - 1].ToString() != strSlashChar)
                    {
                        rstrFilePath = rstrFilePath + strSlashChar;
                    }
                    if (vstrFilePath.Contains("//"))
                    {
                        vstrFilePath = vstrFilePath.Replace("//", "/");
                    }
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }


        /// <summary>
        /// Removes special characters from a string making that string suitable for a file name
        /// </summary>
        /// <param name="vstr">The string that needs special characters removing</param>
        static public string CleanStringForFileName(string vstr)
        {
            // Only these five characters are removed. Other characters that are invalid in file
            // names, such as "*" or "?", pass through.
            vstr = vstr.Replace("'", "");
            vstr = vstr.Replace("/", "");
            vstr = vstr.Replace("\\", "");
            vstr = vstr.Replace("@", "");
            vstr = vstr.Replace(":", "");
            return vstr;
        }


        /// <summary>
        /// Checks a file extenstion against a list of allowed file extensions when uploading files to the portal
        /// </summary>
        /// <param name="strFileExtension">The file extention being submitted for checking</param>
        /// <returns>Bool True = Portal Extension found, Bool False = Portal Extension Not Found</returns>
        static public bool IsValidFileExtensionForPortalUpload(string strFileExtension)
        {
            List<string> lstValidExtensions = new List<string>();

            lstValidExtensions.Add(".jpg");
            lstValidExtensions.Add(".jpeg");
            lstValidExtensions.Add(".png");
            lstValidExtensions.Add(".gif");
            lstValidExtensions.Add(".pdf");
            lstValidExtensions.Add(".doc");
            lstValidExtensions.Add(".docx");
            lstValidExtensions.Add(".ppt");
            lstValidExtensions.Add(".pptx");
            lstValidExtensions.Add(".pps");
            lstValidExtensions.Add(".ppsx");
            lstValidExtensions.Add(".odt");
            lstValidExtensions.Add(".xls");
            lstValidExtensions.Add(".xlsx");
            lstValidExtensions.Add(".key");
            lstValidExtensions.Add(".xml");
            lstValidExtensions.Add(".csv");
            lstValidExtensions.Add(".txt");

            // The argument must include the leading dot. Case is ignored, so ".PDF" matches.
            if (lstValidExtensions.Any(t => String.Equals(strFileExtension, t, StringComparison.OrdinalIgnoreCase)))
            {
                return true;
            }
            else
            {
                return false;
            }
        }


        /// <summary>
        /// Checks a filename against a list of condition to ensure a filename is valid for the portal upload
        /// </summary>
        /// <param name="vstr">The file name to be checked</param>
        /// Alpha numeric - Current used characters { a-z A-Z 0-9 - _ . [ ] and a space }
        static public bool IsValidStringForFileName(string vstr)
        {
            bool blnResult = true;

            // An empty string returns true. \w also accepts underscores, digits and non-ASCII
            // letters, so the allowed set is wider than the listed characters.
            if (vstr.Length > 0)
            {
                blnResult = System.Text.RegularExpressions.Regex.IsMatch(vstr.ToUpper(), @"^[\w\-.\[\] ]+$");
            }
            return blnResult;
        }



        /// <summary>
        /// Checks a filename for characters that are invalid in file names
        /// </summary>
        /// <param name="vstrFileName">The file name to be checked</param>
        static public bool IsFileNameValid(string vstrFileName)
        {
            bool blnResult = true;
            // This checks file-name characters only, so any path separator makes the name invalid.
            if (vstrFileName.IndexOfAny(Path.GetInvalidFileNameChars()) != -1)
            {
                blnResult = false;
            }

            return blnResult;
        }



        /// <summary>
        /// Checks a filename exension against a corresponding valid file extension String
        /// </summary>
        /// <param name="vstrFileName">The file name to be checked</param>
        /// <param name="vstrFileExtension">The expected file extension</param>
        static public bool IsFileNameMatchingFileExtension(string vstrFileName, string vstrFileExtension)
        {
            bool blnResult = true;
            // The comparison ignores case. An empty expected extension always matches.
            if (vstrFileName.Length < vstrFileExtension.Length)
            {
                blnResult = false;
            }
            else if (vstrFileName.Substring(vstrFileName.Length - vstrFileExtension.Length, vstrFileExtension.Length).ToUpper() != vstrFileExtension.ToUpper())
            {
                blnResult = false;
            }

            return blnResult;
        }


        /// <summary>
        /// Returns the application folder for PDF files
        /// </summary>
        static public string GetApplicationPDFPath()
        {
            string strPDFPath = "";

            try
            {
                // Every path below depends on the working directory at call time, not the
                // executable's folder. The mixed "/" and "\" separators are both accepted on
                // Windows.
                strPDFPath = @Environment.CurrentDirectory + "/PDF";
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strPDFPath;
        }

        static public string ReturnApplicationXMLPath()
        {
            string strPDFPath = "";

            try
            {
                strPDFPath = @Environment.CurrentDirectory + "/XML";
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strPDFPath;
        }


        static public string GetApplicationPath()
        {
            string strPDFPath = "";

            try
            {
                strPDFPath = @Environment.CurrentDirectory;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strPDFPath;
        }

        static public string GetApplicationDatafilesPath()
        {
            string strPDFPath = "";

            try
            {
                strPDFPath = @Environment.CurrentDirectory + "\\Datafiles";
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strPDFPath;
        }

        static public string GetApplicationReportPath()
        {
            string strPath = "";

            try
            {
                strPath = @Environment.CurrentDirectory + "/Datafiles\\rpt";
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strPath;
        }

        static public string GetApplicationCompanyImportPath()
        {
            string strPath = "";

            try
            {
                strPath = @Environment.CurrentDirectory + "/Company Import";
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strPath;
        }

        /// <summary>
        /// Returns the contents of the given file as bytes
        /// </summary>
        /// <param name="strFilePath">The path of the file to read</param>
        static public byte[] CovertFileToBytes(string strFilePath)
        {
            try
            {
                // The whole file is loaded into memory at once.
                return File.ReadAllBytes(strFilePath);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Builds the file path for new PDF files for Invoice
        /// </summary>
        /// <param name="vstrPath">The base path, returned with the full invoice file path</param>
        static public bool BuildInvoiceReportPath(ref string vstrPath, string vstrCompanyName, string vstrInvoiceNumber, string vstrAccountingReference, ref List<clsMessage> rlsMessage)
        {
            bool blnResult = true;
            string strBaseName = "Invoice";

            try
            {
                // These characters are stripped before the parts go into the path. Without this, a
                // "/" or ":" in a company name would create extra folders or an illegal path.
                vstrCompanyName = CleanStringForFileName(vstrCompanyName);
                vstrInvoiceNumber = CleanStringForFileName(vstrInvoiceNumber);
                vstrAccountingReference = CleanStringForFileName(vstrAccountingReference);

                // The base path is joined directly to the current-directory PDF path, so callers
                // normally pass "". Company "Acme", reference "R1" and invoice "123" give
                // "...\PDF/Acme/Invoices/Invoice_R1_Acme_123.pdf".
                vstrPath = vstrPath + GetApplicationPDFPath();
                vstrPath = vstrPath + "/";

                vstrPath = vstrPath + vstrCompanyName + "/Invoices/";

                // CheckAndCreateDirectory returns true or throws, so on return the file name has
                // always been added.
                if (CheckAndCreateDirectory(vstrPath, ref rlsMessage))
                {
                    vstrPath = vstrPath + strBaseName + "_" + vstrAccountingReference + "_" + vstrCompanyName + "_" + vstrInvoiceNumber + ".pdf";
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }


        /// <summary>
        /// Adds a file extention to a file name if it does not already exist.
        /// </summary>
        /// <param name="strFileName">The file name with/without a file extension.</param>
        /// <param name="strFileExtension">The file extension, E.g .pdf</param>
        /// <returns>E.g. test___1415_P60.pdf </returns>
        public static string AppendFileExtension(string strFileName, string strFileExtension)
        {
            // EndsWith here is case-sensitive, so "report.PDF" with ".pdf" becomes
            // "report.PDF.pdf".
            if (!strFileName.EndsWith(strFileExtension))
            {
                strFileName += strFileExtension;
            }

            return strFileName;
        }


        /// <summary>
        /// Checks the PDF file name and sets it to the default format if blank.
        /// </summary>
        /// <param name="vlngPKCompany">The company unique ID.</param>
        /// <param name="vlngPKEmployee">The employee unique ID.</param>
        /// <param name="strReportName">Report name (used for P60s).</param>
        /// <returns>E.g. test___1415_P60.pdf </returns>
        public static string GetDefaultPDFFileFormat(string strPDFFileName, int vlngPKEmployee, int vlngPKCompany, string strEmployeeName, string strStaffNo, string strReportName)
        {
            string strFileName = "";
            try
            {
                // The P60 and Payslip patterns are returned without ".pdf". Only the general
                // branch below appends it. Bracketed tokens come back as literal text and are
                // never replaced here. Employee "Smith" with ID 42 gives "Smith_42_1819_P60".
                if (strReportName == "Electronic P60" && strPDFFileName == "")
                {
                    if (strEmployeeName.Length > 0)
                    {
                        strPDFFileName = strEmployeeName + "_" + vlngPKEmployee + "_1819_P60";
                    }
                    else
                    {
                        strPDFFileName = "[CompanyName]_" + vlngPKCompany + "_1819_P60";
                    }
                }
                else if (strReportName == "Payslip" && strPDFFileName == "")
                {
                    if (strEmployeeName.Length > 0)
                    {
                        strPDFFileName = strEmployeeName + "_" + vlngPKEmployee + "_1819_[FrequencyCode][StartTaxPeriod]_[ReportName]";
                    }
                    else
                    {
                        strPDFFileName = "[CompanyName]_" + vlngPKCompany + "_1819_[FrequencyCode][StartTaxPeriod]_[ReportName]";
                    }
                }
                else if (strPDFFileName == "")
                {
                    // strFileName is built from the name and staff number, but only its length
                    // picks the pattern. The staff number itself never appears in the result.
                    if (strEmployeeName.Length > 0 )
                    {
                        strFileName = strEmployeeName;
                    }
                    if (strStaffNo.Length > 0 )
                    {
                        strFileName = strFileName + "_" + strStaffNo;
                    }

                    if(strFileName.Length > 0)
                    {
                        strPDFFileName = "[CompanyName]_[CompanyRef]_" + vlngPKEmployee + "_" + strEmployeeName + "_[FrequencyCode][StartTaxPeriod]_[ReportName]";
                    }
                    else if((vlngPKEmployee > 0))
                    {
                        strPDFFileName = "[CompanyName]_[CompanyRef]_" + vlngPKEmployee + "_[FrequencyCode][StartTaxPeriod]_[ReportName]";
                    }
                    else
                    {
                        strPDFFileName = "[CompanyName]_[CompanyRef]_" + vlngPKCompany + "_[FrequencyCode][StartTaxPeriod]_[ReportName]_[Grouping]_[DivDepLoc]_[PayrollGroup]";
                    }

                    strPDFFileName = strPDFFileName + ".pdf";
                }
            }
            catch (Exception)
            {
                throw;
            }

            // A non-empty strPDFFileName is returned exactly as given, whatever the report name.
            return strPDFFileName;
        }
    }
}
