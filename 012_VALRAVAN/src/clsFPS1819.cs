/*
 * Reads a full payment submission XML file for the 1819 tax year into the IRenvelope object graph
 * and turns it into four CSV exports: company, employee, employee BF and employee BFNI. ImportFPS
 * calls DeserializeFPS and then ConvertFPSObjectToCSVFile, which builds each list and writes its
 * CSV in a fixed order, stopping when a conversion returns false. The company list is built first
 * because every later CSV takes its company name from that list's first entry. The employee and BF
 * lists read only each employee's first Employment, while the BFNI list walks all of them, and all
 * three skip a row whose staff number equals the one just before it. One message list, passed by
 * ref through every stage, collects warnings and information for the caller; UpliftTaxCodes is a
 * separate helper that hands its work to PAYEX.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using GalneRen.Generic;
using GalneRen.Generic.Constants;
using GalneRen.Payroll;
using IXVENOR.Datasets.Standard;
using System.Data.SqlClient;
using System.Windows.Forms;
using QPAYE1819;

namespace VALRAVAN
{
    public class clsFPS1819
    {
        /// <summary>
        /// Flag to identify which tax year FPS belong to
        /// </summary>
        public const bool mblnCurrentTaxYear = true;

        /// <summary>
        /// Year label for this class, matching the FPS1819 types it deserializes.
        /// </summary>
        public const string strTaxYear = "1819";

        /// <summary>
        /// Returns false when DeserializeFPS rejects the file or when any conversion stage stops
        /// early. vblnUseFilenameAsCompanyName and blnAddGP are passed on unchanged, and rlsMessage
        /// is passed by ref so the caller sees every message the stages add.
        /// </summary>
        public bool ImportFPS(string vstrFilePathToXML, bool vblnUseFilenameAsCompanyName, bool blnAddGP, ref List<clsMessage> rlsMessage)
        {
            bool blnReturn = true;
            // A new envelope is created only so it can be passed by ref; DeserializeFPS replaces
            // it when the file is accepted.
            VALRAVAN.Functions.FPS1819.IRenvelope robjDeserializedFPS = new VALRAVAN.Functions.FPS1819.IRenvelope();

            try
            {
                //Deserialize xml
                if (DeserializeFPS(vstrFilePathToXML, ref robjDeserializedFPS))
                {
                    blnReturn = ConvertFPSObjectToCSVFile(vstrFilePathToXML,robjDeserializedFPS, blnAddGP, vblnUseFilenameAsCompanyName,ref rlsMessage);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (Exception ex)
            {
                // Any exception is passed on to the caller rather than turned into a false return.
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Runs four convert-then-write steps, nested so that each CSV is written only after every
        /// conversion before it returned true: company, employee, employee BF, employee BFNI.
        /// Returns true only if all four conversions succeed, and a Create call that has already
        /// run is not undone by a later failure. Example: when the employee items are compressed,
        /// CreateCompanyCSV runs, ConvertFPSObjectToEmployeeList returns false, and the method
        /// returns false with only the company step done.
        /// </summary>
        public bool ConvertFPSObjectToCSVFile(string vstrXmlPath, VALRAVAN.Functions.FPS1819.IRenvelope vobjDeserializedFPS,bool blnAddGP, bool vblnUseFilenameAsCompanyName, ref List<clsMessage> rlsMessage)
        {
            bool blnReturn = false;
            dstEmployee.tblEmployeeDataTable tblEmployee = new dstEmployee.tblEmployeeDataTable();
            IXVENOR.Datasets.Standard.dstEmployeeBF.tblEmployeeBFDataTable tblEmployeeBF = new dstEmployeeBF.tblEmployeeBFDataTable();
            IXVENOR.Datasets.Standard.dstEmployeeBFNI.tblEmployeeBFNIDataTable tblEmployeeBFNI = new dstEmployeeBFNI.tblEmployeeBFNIDataTable();
            clsCompany buildCompany = new clsCompany();
            clsEmployee buildEmployee = new clsEmployee();
            clsEmployeeBF buildEmployeeBF = new clsEmployeeBF();
            clsEmployeeBFNI buildEmployeeBFNI = new clsEmployeeBFNI();
            // Each list is filled by ref by its Convert method and then handed to the matching
            // Create method.
            List<clsCompany.clsCompanyExport.clsCompanyExportFields> rlstCompany = new List<clsCompany.clsCompanyExport.clsCompanyExportFields>();
            List<clsEmployee.clsEmployeeExport.clsEmployeeExportFields> rlstEmployee = new List<clsEmployee.clsEmployeeExport.clsEmployeeExportFields>();
            List<clsEmployeeBF.clsEmployeeBFExport.clsEmployeeBFExportFields> rlstEmployeeBF = new List<clsEmployeeBF.clsEmployeeBFExport.clsEmployeeBFExportFields>();
            List<clsEmployeeBFNI.clsEmployeeBFNIExport.clsEmployeeBFNIExportFields> rlstEmployeeBFNI = new List<clsEmployeeBFNI.clsEmployeeBFNIExport.clsEmployeeBFNIExportFields>();
            
            try
            {
                //Convert Object to List Company
                if (ConvertFPSObjectToCompanyList(vobjDeserializedFPS, ref rlstCompany, vstrXmlPath, vblnUseFilenameAsCompanyName,ref rlsMessage))
                {
                    //Build Company.csv
                    buildCompany.CreateCompanyCSV(rlstCompany, ref rlsMessage);

                    //Convert Object to List Employee
                    if (ConvertFPSObjectToEmployeeList(vobjDeserializedFPS, ref rlstEmployee, vstrXmlPath, ref rlsMessage))
                    {
                         //Build Employee.csv
                        buildEmployee.CreateEmployeeCSV(rlstEmployee, rlstCompany[0].strCompanyName, ref rlsMessage);

                        //Convert Object to List EmployeeBF
                        if (ConvertFPSObjectToEmployeeBFList(vobjDeserializedFPS, blnAddGP,ref rlstEmployeeBF))
                        {
                            //Build EmployeeBF.csv
                            buildEmployeeBF.CreateEmployeeBFCSV(rlstEmployeeBF, rlstCompany[0].strCompanyName, ref rlsMessage);

                            //Convert Object to List EmployeeBFNI
                            if (ConvertFPSObjectToEmployeeBFNIList(vobjDeserializedFPS, ref rlstEmployeeBFNI, ref rlsMessage))
                            {
                                //Build EmployeeBFNI.csv
                                buildEmployeeBFNI.CreateEmployeeBFNICSV(rlstEmployeeBFNI, rlstCompany[0].strCompanyName, ref rlsMessage);

                                // Reached only when all four conversions returned true.
                                blnReturn = true;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Instance field of the envelope type; the methods here work on the envelope passed to
        /// them as a parameter.
        /// </summary>
        VALRAVAN.Functions.FPS1819.IRenvelope mobjDeserializedFPS = new VALRAVAN.Functions.FPS1819.IRenvelope();

        /// <summary>
        /// Returns false without replacing robjDeserializedFPS when clsIO.IsValidXMlFile rejects
        /// the path. Otherwise it reads the whole file, trims it with RemoveOuterTagFromXml and
        /// deserializes the result into an IRenvelope. A failure during deserialization is not
        /// turned into false; it escapes as an exception.
        /// </summary>
        public bool DeserializeFPS(string vstrFilePathToXML, ref VALRAVAN.Functions.FPS1819.IRenvelope robjDeserializedFPS)
        {
            bool blnReturn = true;
            clsString buildString = new clsString();
            try
            {
                if (!clsIO.IsValidXMlFile(vstrFilePathToXML))
                {
                    blnReturn = false;
                }
                else
                {
                    //Run Through some schema clean up steps
                    //Remove GovTalkMessage tag
                    string strXMLText = File.ReadAllText(vstrFilePathToXML);
                    // The serializer expects IRenvelope as the root element, so any enclosing
                    // elements around Body have to be removed from the text first.
                    string strXMLCleaned = buildString.RemoveOuterTagFromXml(strXMLText, "Body");

                    //Deserialize
                    robjDeserializedFPS = clsStringStatic.XmlDeserializeFromString<VALRAVAN.Functions.FPS1819.IRenvelope>(strXMLCleaned);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;

        }

        /// <summary>
        /// Builds one BF row per employee item from the first Employment's Payment and
        /// FiguresToDate values; any other Employment entries are ignored. Returns true whenever it
        /// returns, and any parse failure escapes as an exception.
        /// </summary>
        public bool ConvertFPSObjectToEmployeeBFList(VALRAVAN.Functions.FPS1819.IRenvelope robjDeserializedFPS,
                                              bool          blnAddGP,
                                              ref List<clsEmployeeBF.clsEmployeeBFExport.clsEmployeeBFExportFields> rlstEmployeeBF)
        {
            bool blnReturn = true;
            // Staff number of the previous item. A row is added only when its staff number
            // differs, so only adjacent repeats are dropped. Example: staff numbers A, A, B, A
            // give rows A, B, A.
            string strLastEmpNo = "";

            try
            {
                foreach (VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployee objFullPaymentSubmissionEmployee in robjDeserializedFPS.FullPaymentSubmission.Items)
                {
                    clsEmployeeBF.clsEmployeeBFExport.clsEmployeeBFExportFields robjEmpBF;
                    robjEmpBF = new clsEmployeeBF.clsEmployeeBFExport.clsEmployeeBFExportFields();

                    // PayId, or the NI number when PayId is null, or an empty string when both are
                    // null.
                    robjEmpBF.strStaffNo = ReturnStaffNumberFromEmployementFPS(objFullPaymentSubmissionEmployee);

                    // Payment.Item is text. When it is present it must parse as an integer, or
                    // int.Parse throws FormatException; when it is null, lngTaxWM is not set here.
                    if (objFullPaymentSubmissionEmployee.Employment[0].Payment.Item != null)
                    {
                        robjEmpBF.lngTaxWM = int.Parse(objFullPaymentSubmissionEmployee.Employment[0].Payment.Item);
                    }

                    // Amounts go through ToString and then float.Parse, both using the current
                    // culture. A float holds about seven significant digits, so 1234567.89 is
                    // stored as 1234567.875.
                    robjEmpBF.dblTaxGrs = float.Parse(objFullPaymentSubmissionEmployee.Employment[0].FiguresToDate.TaxablePay.ToString());

                    if (blnAddGP)
                    {
                        // With blnAddGP, the same taxable-pay-to-date figure is also stored in
                        // dblGP; without it, dblGP is not set here.
                        robjEmpBF.dblGP = float.Parse(objFullPaymentSubmissionEmployee.Employment[0].FiguresToDate.TaxablePay.ToString());
                    }

                    robjEmpBF.dblTax = float.Parse(objFullPaymentSubmissionEmployee.Employment[0].FiguresToDate.TotalTax.ToString());
                    // These YTD figures come from Payment, while taxable pay, tax and student loan
                    // come from FiguresToDate.
                    robjEmpBF.dblSMP = float.Parse(objFullPaymentSubmissionEmployee.Employment[0].Payment.SMPYTD.ToString());
                    robjEmpBF.dblOSPP = float.Parse(objFullPaymentSubmissionEmployee.Employment[0].Payment.SPPYTD.ToString());
                    robjEmpBF.dblSAP = float.Parse(objFullPaymentSubmissionEmployee.Employment[0].Payment.SAPYTD.ToString());
                    robjEmpBF.dblSharedPL = float.Parse(objFullPaymentSubmissionEmployee.Employment[0].Payment.ShPPYTD.ToString());
                    robjEmpBF.dblSloan = float.Parse(objFullPaymentSubmissionEmployee.Employment[0].FiguresToDate.StudentLoansTD.ToString());


                    if (strLastEmpNo != robjEmpBF.strStaffNo)
                    {
                        rlstEmployeeBF.Add(robjEmpBF);
                    }

                    strLastEmpNo = robjEmpBF.strStaffNo;
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Checks the first Employment's PayId first, then EmployeeDetails.NINO, and returns an
        /// empty string when both are null. ConvertEmploymentToEmployee uses the same order for
        /// strStaffNo, so an employee's rows in the employee, BF and BFNI lists get the same staff
        /// number whenever either value is present.
        /// </summary>
        public string ReturnStaffNumberFromEmployementFPS(VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployee objFullPaymentSubmissionEmployee)
        {
            string strReturnStaffNo = "";

            try
            {
                if (objFullPaymentSubmissionEmployee.Employment[0].PayId != null)
                {
                    strReturnStaffNo = objFullPaymentSubmissionEmployee.Employment[0].PayId;
                }
                else if (objFullPaymentSubmissionEmployee.EmployeeDetails.NINO != null)
                {
                    strReturnStaffNo = objFullPaymentSubmissionEmployee.EmployeeDetails.NINO;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strReturnStaffNo;
        }

        /// <summary>
        /// Walks every Employment of every employee and every NI letter entry inside it, and skips
        /// Employments that have no NIlettersAndValues. The staff number comes from the employee,
        /// not from the Employment, so every entry of one employee shares it and the
        /// adjacent-repeat check keeps only the first. Example: an employee with letters A and M
        /// yields one row, for A.
        /// </summary>
        public bool ConvertFPSObjectToEmployeeBFNIList(VALRAVAN.Functions.FPS1819.IRenvelope robjDeserializedFPS,
                                                       ref List<clsEmployeeBFNI.clsEmployeeBFNIExport.clsEmployeeBFNIExportFields> rlstEmployeeBFNI,
                                                       ref List<clsMessage> rlsMessage)
        {
            bool blnReturn = true;
            // Not changed in this method, so every row gets intNICodeOrder 1.
            int intCurNIOrder = 0;
            string strLastEmpNo = "";

            try
            {
                foreach (VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployee objFullPaymentSubmissionEmployee in robjDeserializedFPS.FullPaymentSubmission.Items)
                {
                    foreach (VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployeeEmployment objFullPaymentSubmissionEmployment in objFullPaymentSubmissionEmployee.Employment)
                    {
                        if (objFullPaymentSubmissionEmployment.NIlettersAndValues != null)
                        {
                            foreach (VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployeeEmploymentNIlettersAndValues objFullPaymentSubmissionEmployeeEmployment in objFullPaymentSubmissionEmployment.NIlettersAndValues)
                            {
                                clsEmployeeBFNI.clsEmployeeBFNIExport.clsEmployeeBFNIExportFields robjEmpBFNI;
                                robjEmpBFNI = new clsEmployeeBFNI.clsEmployeeBFNIExport.clsEmployeeBFNIExportFields();
                                robjEmpBFNI.strStaffNo = ReturnStaffNumberFromEmployementFPS(objFullPaymentSubmissionEmployee);
                                robjEmpBFNI.strNICode = objFullPaymentSubmissionEmployeeEmployment.NIletter.ToString();
                                // Gross NI earnings are cast to float, while the contribution and
                                // band amounts are copied into dec fields without conversion.
                                robjEmpBFNI.dblNIEarnings = (float)objFullPaymentSubmissionEmployeeEmployment.GrossEarningsForNICsYTD;
                                robjEmpBFNI.decNIEr = objFullPaymentSubmissionEmployeeEmployment.TotalEmpNICYTD;
                                robjEmpBFNI.decNIEe = objFullPaymentSubmissionEmployeeEmployment.EmpeeContribnsYTD;
                                // Total is the sum of the two contribution figures; for example,
                                // 120.50 and 98.40 give 218.90.
                                robjEmpBFNI.decNITotal = robjEmpBFNI.decNIEr + robjEmpBFNI.decNIEe;
                                // The earnings bands come from AtLELYTD, LELtoPTYTD and PTtoUELYTD
                                // on the same NI entry.
                                robjEmpBFNI.decUpToLELEarnings = objFullPaymentSubmissionEmployeeEmployment.AtLELYTD;
                                robjEmpBFNI.decLELtoPriTEarnings = objFullPaymentSubmissionEmployeeEmployment.LELtoPTYTD;
                                robjEmpBFNI.decSecTToUELEarnings = objFullPaymentSubmissionEmployeeEmployment.PTtoUELYTD;
                                robjEmpBFNI.decLELtoPriTEarnings = objFullPaymentSubmissionEmployeeEmployment.LELtoPTYTD;
                                robjEmpBFNI.intNICodeOrder = intCurNIOrder + 1;

                                if (strLastEmpNo != robjEmpBFNI.strStaffNo)
                                {
                                    rlstEmployeeBFNI.Add(robjEmpBFNI);
                                }

                                strLastEmpNo = robjEmpBFNI.strStaffNo;
                            }
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Adds exactly one company row unless an exception is thrown, so rlstCompany[0] exists for
        /// the later CSV steps. When vblnUseFilenameAsCompanyName is set, the XML file name without
        /// its extension, cut to 50 characters, becomes the company name. The other fields are
        /// copied from EmpRefs.
        /// </summary>
        public bool ConvertFPSObjectToCompanyList(VALRAVAN.Functions.FPS1819.IRenvelope objDeserializedFPS, ref List<clsCompany.clsCompanyExport.clsCompanyExportFields> rlstCompany, string vstrXmlPath, bool vblnUseFilenameAsCompanyName, ref List<clsMessage> rlsMessage)
        {
            bool blnReturn = true;
            clsCompany.clsCompanyExport.clsCompanyExportFields robjCompany = new clsCompany.clsCompanyExport.clsCompanyExportFields();
            clsString buildString = new clsString();

            try
            {
                //Company Name
                //Take Company name from the file name
                if (vblnUseFilenameAsCompanyName)
                {
                    robjCompany.strCompanyName = Path.GetFileNameWithoutExtension(vstrXmlPath);
                    robjCompany.strCompanyName = buildString.TruncateString(Path.GetFileNameWithoutExtension(vstrXmlPath), 50);
                }

                //If not Company Name then build one from TaxRef and TaxDist
                if (robjCompany.strCompanyName.Length == 0)
                {
                    // Example: OfficeNo 123 and PayeRef AB456 give "[Insert Company Name Here]
                    // 123-AB456".
                    robjCompany.strCompanyName = "[Insert Company Name Here] " + objDeserializedFPS.FullPaymentSubmission.EmpRefs.OfficeNo + "-" + objDeserializedFPS.FullPaymentSubmission.EmpRefs.PayeRef;
                }

                //Account Office Ref
                robjCompany.strAccountOfficeRef = objDeserializedFPS.FullPaymentSubmission.EmpRefs.AORef;

                //Paye Ref
                robjCompany.strTaxRef = objDeserializedFPS.FullPaymentSubmission.EmpRefs.PayeRef;

                //Tax District
                robjCompany.strTaxDistrict = objDeserializedFPS.FullPaymentSubmission.EmpRefs.OfficeNo;

                rlstCompany.Add(robjCompany);
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Only the first item is checked for compressed content. If it is a
        /// FullPaymentSubmissionCompressedPart, the method adds a warning naming the XML path and
        /// returns false, which stops ConvertFPSObjectToCSVFile right after the company step.
        /// Otherwise every item becomes one employee row, and adjacent rows with the same staff
        /// number are dropped.
        /// </summary>
        public bool ConvertFPSObjectToEmployeeList(VALRAVAN.Functions.FPS1819.IRenvelope robjDeserializedFPS, 
                                                   ref List<clsEmployee.clsEmployeeExport.clsEmployeeExportFields> rlstEmployee,
                                                   string vstrXmlPath, 
                                                   ref List<clsMessage> rlsMessage)
        {
            //Quick check for compressed data - cant handle just now
            if (robjDeserializedFPS.FullPaymentSubmission.Items[0] is VALRAVAN.Functions.FPS1819.FullPaymentSubmissionCompressedPart)
            {
                rlsMessage.Add(new clsMessage("Validation Warning", vstrXmlPath, "Employee Details are compressed using gzip and can not be read. Employee.csv not created.", GalneRen.Generic.Enums.MessageType.Warning));
                return false;
            }

            bool blnReturn = true;
            // Compared with strStaffNo, which may be a PayId or an NI number.
            string strLastPayId = "";

            try
            {
                foreach (VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployee objFullPaymentSubmissionEmployee in robjDeserializedFPS.FullPaymentSubmission.Items)
                {
                    clsEmployee.clsEmployeeExport.clsEmployeeExportFields robjEmployee;
                    robjEmployee = new clsEmployee.clsEmployeeExport.clsEmployeeExportFields();

                    // Must run before ConvertEmploymentToEmployee, whose staff number messages
                    // quote the forenames and surname set here.
                    ConvertEmployeeDetailsToEmployee(ref robjEmployee, objFullPaymentSubmissionEmployee);
                    ConvertEmploymentToEmployee(ref robjEmployee, objFullPaymentSubmissionEmployee,ref rlsMessage);

                    if (robjEmployee.strStaffNo != strLastPayId)
                    {
                        rlstEmployee.Add(robjEmployee);
                    }

                    strLastPayId = robjEmployee.strStaffNo;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Copies name, NI number, address, postcode, birth date, gender and passport number. Each
        /// value that can be null is copied only when present, otherwise the field keeps its
        /// earlier value. Returns true unless an exception escapes.
        /// </summary>
        public bool ConvertEmployeeDetailsToEmployee(ref clsEmployee.clsEmployeeExport.clsEmployeeExportFields robjEmployee, 
                                                     VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployee vobjFullPaymentSubmissionEmployee)
        {
            bool blnReturn = true;

            try
            {
                //Title
                if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.Name.Ttl != null)
                {
                    robjEmployee.strTitle = vobjFullPaymentSubmissionEmployee.EmployeeDetails.Name.Ttl;
                }

                //Surname
                if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.Name.Sur != null)
                {
                    robjEmployee.strSurname = vobjFullPaymentSubmissionEmployee.EmployeeDetails.Name.Sur;
                }

                //Foreneames
                if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.Name.Fore != null)
                {
                    // Forenames are joined in order with single spaces; for example, "Ann" and
                    // "Marie" give "Ann Marie". This relies on strForenames starting non-null,
                    // since its Length is read.
                    foreach (string strFore in vobjFullPaymentSubmissionEmployee.EmployeeDetails.Name.Fore)
                    {
                        if (robjEmployee.strForenames.Length == 0)
                        {
                            robjEmployee.strForenames = strFore;
                        }
                        else
                        {
                            robjEmployee.strForenames = robjEmployee.strForenames + " " + strFore;
                        }
                    }
                }

                //NINO
                if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.NINO!=null)
                {
                    robjEmployee.strNINumber = vobjFullPaymentSubmissionEmployee.EmployeeDetails.NINO;
                }
                
                //Address
                if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.Address != null)
                {
                    string[] arrAddress;
                    arrAddress = vobjFullPaymentSubmissionEmployee.EmployeeDetails.Address.Line;

                    // GetUpperBound(0) is the last index, so at most the first four lines are
                    // copied. Example: two lines (upper bound 1) fill only strAddress1 and
                    // strAddress2, and any line after the fourth is dropped.
                    if (arrAddress.GetUpperBound(0) >= 0)
                    {
                        robjEmployee.strAddress1 = arrAddress[0];
                    }
                    if (arrAddress.GetUpperBound(0) > 0)
                    {
                        robjEmployee.strAddress2 = arrAddress[1];
                    }
                    if (arrAddress.GetUpperBound(0) > 1)
                    {
                        robjEmployee.strAddress3 = arrAddress[2];
                    }
                    if (arrAddress.GetUpperBound(0) > 2)
                    {
                        robjEmployee.strAddress4 = arrAddress[3];
                    }

                    //Postcode
                    if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.Address.Item != null)
                    {
                        robjEmployee.strPostcode = vobjFullPaymentSubmissionEmployee.EmployeeDetails.Address.Item;
                    }
                }

                //DOB
                robjEmployee.strDOB = vobjFullPaymentSubmissionEmployee.EmployeeDetails.BirthDate.ToString("dd/MM/yyyy");

                //Gender
                if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.Gender == VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployeeEmployeeDetailsGender.M)
                {
                    robjEmployee.strGender = VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployeeEmployeeDetailsGender.M.ToString();

                    //Title guessing here, aint ideal but gets it partially there.
                    if (robjEmployee.strTitle.Length == 0)
                    {
                        robjEmployee.strTitle = "Mr";
                    }
                }
                else if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.Gender == VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployeeEmployeeDetailsGender.F)
                {
                    robjEmployee.strGender = VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployeeEmployeeDetailsGender.F.ToString();

                    //Title guessing here, aint ideal but gets it partially there.
                    if (robjEmployee.strTitle.Length == 0)
                    {
                        robjEmployee.strTitle = "Mrs";
                    }
                }

                //PassportNo
                if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.PassportNumber != null)
                {
                    robjEmployee.strPassportNo = vobjFullPaymentSubmissionEmployee.EmployeeDetails.PassportNumber;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Fills the employee row from the first Employment only: identifiers, pay frequency,
        /// hours, tax code and basis, NI letter, start and leave dates, director flags and a salary
        /// figure. Messages about missing identifiers quote names set by
        /// ConvertEmployeeDetailsToEmployee, so that method runs first. Returns true unless an
        /// exception escapes.
        /// </summary>
        public bool ConvertEmploymentToEmployee(ref clsEmployee.clsEmployeeExport.clsEmployeeExportFields robjEmployee, 
                                                VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployee vobjFullPaymentSubmissionEmployee, 
                                                ref List<clsMessage> rlsMessage)
        {
            bool blnReturn = true;

            clsString buildString = new clsString();
            clsEmployee buildEmployee = new clsEmployee();
            clsPay buildPay = new clsPay();
            int intTaxWk = 0;
            // Both dates start at the tax year start and change only when a director week is
            // found.
            DateTime dtmPeriodEnd = clsConstTaxYear.clsDates.dtmTaxYearStart;
            DateTime dtmPeriodStart = clsConstTaxYear.clsDates.dtmTaxYearStart;

            try
            {
                //CURRENT PAY
                //PayId
                if (vobjFullPaymentSubmissionEmployee.Employment[0].PayId!=null) 
                {
                    robjEmployee.strIRPRNumber = vobjFullPaymentSubmissionEmployee.Employment[0].PayId;
                    robjEmployee.strStaffNo = vobjFullPaymentSubmissionEmployee.Employment[0].PayId;
                }
                else
                {
                    //In the absence of a PayID use the NIN as a unique identifier - some clients dont give us PAYID
                    if (vobjFullPaymentSubmissionEmployee.EmployeeDetails.NINO !=null)
                    {
                        robjEmployee.strStaffNo = vobjFullPaymentSubmissionEmployee.EmployeeDetails.NINO;

                        rlsMessage.Add(new clsMessage("Validation Warning", "Staff Number", robjEmployee.strForenames + " " + robjEmployee.strSurname + " has no Staff Number so the NI Number has been used. Please check for any multiple employments.", GalneRen.Generic.Enums.MessageType.Information));

                    }
                    else
                    {
                        //Start to get a little nervy, no NINO so no identification.... Dispair!
                        rlsMessage.Add(new clsMessage("Validation Warning", "Staff Number", robjEmployee.strForenames + " " + robjEmployee.strSurname + " has no Staff Number ,IRPR Number or NI Number.", GalneRen.Generic.Enums.MessageType.Information));
                    }
                }

                //PayFreq
                buildEmployee.ConvertPayFreqToEmployee(ref robjEmployee, vobjFullPaymentSubmissionEmployee.Employment[0].Payment.PayFreq.ToString());

                //NormalHoursWorked
                robjEmployee.strNormalHoursWorked = vobjFullPaymentSubmissionEmployee.Employment[0].Payment.HoursWorked.ToString();
                
                //TaxCode
                if (vobjFullPaymentSubmissionEmployee.Employment[0].Payment.TaxCode.Value != null)
                {
                    robjEmployee.strCurTaxCode = vobjFullPaymentSubmissionEmployee.Employment[0].Payment.TaxCode.Value.ToString();

                    //TaxBasis
                    if (vobjFullPaymentSubmissionEmployee.Employment[0].Payment.TaxCode.BasisNonCumulativeSpecified)
                    {
                        if (vobjFullPaymentSubmissionEmployee.Employment[0].Payment.TaxCode.BasisNonCumulative == VALRAVAN.Functions.FPS1819.FullPaymentSubmission_YesType.yes)
                        {
                            robjEmployee.strCumulativeTaxBasis = VALRAVAN.Functions.FPS1819.FullPaymentSubmission_YesNoType.no.ToString().ToUpper();
                        }
                    }
                }

                //NICode
                if (vobjFullPaymentSubmissionEmployee.Employment[0].NIlettersAndValues !=null)
                {
                    robjEmployee.strNICode = vobjFullPaymentSubmissionEmployee.Employment[0].NIlettersAndValues[0].NIletter.ToString();
                }

                //starter elements
                if (vobjFullPaymentSubmissionEmployee.Employment[0].Starter !=null)
                {
                    //StartDate
                    robjEmployee.strJoinDate = vobjFullPaymentSubmissionEmployee.Employment[0].Starter.StartDate.ToString("dd/MM/yyyy");

                    //PrevEmpSloan
                    robjEmployee.strPrevEmpSloan = vobjFullPaymentSubmissionEmployee.Employment[0].Starter.StudentLoan.ToString().ToUpper();
                }

                //Leaving Date == Payroll Status
                //LeaveDate
                if (vobjFullPaymentSubmissionEmployee.Employment[0].LeavingDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                {
                    robjEmployee.strLeaveDate = vobjFullPaymentSubmissionEmployee.Employment[0].LeavingDate.ToString("dd/MM/yyyy");
                    robjEmployee.strPayrollStatus = "L";
                }

                //Directors NIC
                if (vobjFullPaymentSubmissionEmployee.Employment[0].DirectorsNICSpecified==false)
                {
                    robjEmployee.strDirector = "NO";
                    robjEmployee.strDirectorApplyNI = "NO";
                }
                else if (vobjFullPaymentSubmissionEmployee.Employment[0].DirectorsNIC == VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployeeEmploymentDirectorsNIC.AL)
                {
                    robjEmployee.strDirector = "YES";
                    robjEmployee.strDirectorApplyNI = "NO";
                }
                else if (vobjFullPaymentSubmissionEmployee.Employment[0].DirectorsNIC == VALRAVAN.Functions.FPS1819.FullPaymentSubmissionEmployeeEmploymentDirectorsNIC.AN)
                {
                    robjEmployee.strDirector = "YES";
                    robjEmployee.strDirectorApplyNI = "YES";
                }

                //DirectorDate
                //NB - We cant get the date from the element as the element contains the Week Number
                //DirTaxWeek - ie the week you became an employee (if known)
                if (int.TryParse(vobjFullPaymentSubmissionEmployee.Employment[0].TaxWkOfApptOfDirector, out intTaxWk))
                {
                    if (intTaxWk > 0)
                    {
                        buildPay.GetStartAndEndOfTaxPeriod(intTaxWk, "Weekly", ref dtmPeriodEnd, ref dtmPeriodStart);

                        robjEmployee.dtmDirectorDate = dtmPeriodEnd;
                    }
                }
            

                //GrossPayValueToDate
                if(buildString.IsNumeric(vobjFullPaymentSubmissionEmployee.Employment[0].Payment.PeriodsCovered) && buildString.IsNumeric(vobjFullPaymentSubmissionEmployee.Employment[0].Payment.TaxablePay.ToString()))
                {
                    float fltPaymentCovered = float.Parse(vobjFullPaymentSubmissionEmployee.Employment[0].Payment.PeriodsCovered);
                    float fltTaxablePay = float.Parse(vobjFullPaymentSubmissionEmployee.Employment[0].Payment.TaxablePay.ToString());
                    robjEmployee.dblSalary = (float)buildEmployee.GetSalaryFromPayFrequencyForExport(fltTaxablePay, fltPaymentCovered, robjEmployee.strPayFrequency);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Builds PAYEX's tax code group and uplift lists and asks PAYEX to uplift rstrCurTaxCode.
        /// When PAYEX reports success, rstrCurTaxCode is replaced by the code returned in
        /// strPrevTaxCode; otherwise it stays as it was. rstrMessage is passed through for PAYEX to
        /// fill. The method returns true unless an exception escapes, so the outcome shows only in
        /// rstrCurTaxCode.
        /// </summary>
        public bool UpliftTaxCodes(ref string rstrCurTaxCode, ref string rstrMessage)
        {
            bool blnReturn = true;
            PAYEX mobjPAYEX = new PAYEX();

            string strPrevTaxCode = "";
            List<string> rlstGroup = new List<string>();
            List<string> rlstTaxCodeUpliftList = new List<string>();
            int intUpliftedNumber = 0;

            try
            {
                // Both lists are built first because the uplift call takes them as inputs.
                mobjPAYEX.BuildTaxCodeGroupList(ref rlstGroup);
                mobjPAYEX.BuildTaxCodeUpliftList(ref rlstTaxCodeUpliftList);

                if (mobjPAYEX.UpliftTaxCodes(rstrCurTaxCode, ref strPrevTaxCode, ref intUpliftedNumber, rlstGroup, rlstTaxCodeUpliftList, ref rstrMessage))
                {
                    rstrCurTaxCode = strPrevTaxCode;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }
    }
}
