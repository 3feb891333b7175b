using System;
using System.Data.SqlClient;
using System.Collections.Generic;

namespace BRASAVEL
{
    public partial class clsPay
    {
        /// <summary>
        /// Gives every column of a new pay row a starting value so the row can be validated and
        /// saved without unset fields. Keys and counters become 0, amounts 0.0, flags false, text
        /// "", and dates the shared default from GalneRen.Generic.Constants.clsDefaultColumnValues. A column added
        /// to tblPay needs a line here, or new rows will carry whatever the dataset leaves in it.
        /// </summary>
        public bool SetRowDefaults(ref DORVAVO.Datasets.Standard.dstPay.tblPayRow rdrPay)
        {
            //====================================================================================================
            //  Function:       SetRowDefaults
            //  Description:    sets the default values of the passed row
            //  Return:         true to indicate success else false
            //  Parameters:     rdrPay      As DORVAVO.Datasets.Standard.dstPay.tblPayRow       I/O
            //  Notes:
            //====================================================================================================
            bool blnRowGet = true;

            // Only plain assignments follow. The method returns true unless an assignment throws,
            // and then the exception reaches the caller rather than a false result.
            try
            {
                // Every foreign key starts at 0. The row is not linked to an employee, division,
                // department or location until the caller sets these keys.
                rdrPay.lngFKEmployee = 0; 
                rdrPay.lngFKDivision = 0; 
                rdrPay.lngFKDepartment = 0; 
                rdrPay.lngFKLocation = 0; 
                // The tax year, pay frequency, NI code and payment method lookups also start at 0.
                // The caller must set them before saving if validation requires real lookup
                // values.
                rdrPay.lngFKLUTaxYear = 0; 
                rdrPay.lngFKLUPayFrequency = 0; 
                rdrPay.lngFKLUNICode = 0; 
                rdrPay.lngFKLUPaymentMethod = 0; 
                // All flags default to false here, so no mode, basis or status is switched on for
                // a new row unless the caller sets it.
                rdrPay.blnQPayMode = false; 
                rdrPay.lngTaxWM = 0; 
                rdrPay.lngPayWM = 0; 
                // The pay date uses the shared default date constant rather than a literal. Code
                // that treats that constant as "no date" sees a new row as undated.
                rdrPay.dtmPayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                // The tax code starts as an empty string rather than null, so string checks on it
                // do not have to handle null for new rows.
                rdrPay.strTaxCode = ""; 
                rdrPay.blnCumulativeTaxBasis = false; 
                rdrPay.blnDirector = false; 
                // The director date takes the same default date constant as the pay date, to match
                // blnDirector starting at false.
                rdrPay.dtmDirectorDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                // The brought-forward (BF) amounts all start at 0.0. A new row carries nothing
                // forward from an earlier period until the caller fills these in.
                rdrPay.dblBFNIEarnings = 0.0; 
                rdrPay.dblBFNIGrs = 0.0; 
                rdrPay.dblBFSSP = 0.0; 
                rdrPay.dblBFSMP = 0.0; 
                rdrPay.dblBFSPP = 0.0; 
                rdrPay.dblBFSAP = 0.0; 
                rdrPay.dblBFSLoan = 0.0; 
                rdrPay.dblBFWFTC = 0.0; 
                // The P45 gross pay and tax start at zero and are set only where the caller
                // supplies them.
                rdrPay.dblP45GP = 0.0; 
                rdrPay.dblP45Tax = 0.0; 
                rdrPay.dblBFGP = 0.0; 
                rdrPay.dblBFTax = 0.0; 
                rdrPay.dblBFKTax = 0.0; 
                rdrPay.dblBFRound = 0.0; 
                rdrPay.dblBFHolsTaken = 0.0; 
                // The basic hours, rate and pay start at zero. Whatever calculates pay fills them
                // in later, not this method.
                rdrPay.dblBasicHrs = 0.0; 
                rdrPay.dblBasicRate = 0.0; 
                rdrPay.dblBasicPay = 0.0; 
                // Both pro-rata day counts start at 0.0, so a consumer that divides worked days by
                // days in period must guard against a zero divisor on a defaulted row.
                rdrPay.dblProRataDaysWorked = 0.0; 
                rdrPay.dblProRataDaysInPeriod = 0.0; 
                // The SSP day counts are integers (lng) while the SSP amounts are doubles (dbl).
                // Keep each default in the type its column uses.
                rdrPay.lngSSPDays = 0; 
                rdrPay.dblSSPAmount = 0.0; 
                rdrPay.lngSSPStdDays = 0; 
                rdrPay.lngSSPBasicAdj = 0; 
                rdrPay.dblSSP = 0.0; 
                rdrPay.dblSMP = 0.0; 
                rdrPay.dblSPP = 0.0; 
                rdrPay.dblSAP = 0.0; 
                rdrPay.dblSMPReclaim = 0.0; 
                rdrPay.dblHolDays = 0.0; 
                rdrPay.blnCalculateStudentLoan = false; 
                rdrPay.dblSLoanDedn = 0.0; 
                rdrPay.dblNICars = 0.0; 
                rdrPay.dblTaxGrs = 0.0; 
                rdrPay.dblNIEE = 0.0; 
                rdrPay.dblNIER = 0.0; 
                rdrPay.dblNITotal = 0.0; 
                rdrPay.dblNIEeRebate = 0.0; 
                rdrPay.dblNIErRebate = 0.0; 
                rdrPay.dblTax = 0.0; 
                rdrPay.dblNIEeRefund = 0.0; 
                rdrPay.dblNIErRefund = 0.0; 
                // The NI refund code starts as an empty string, in line with the other text
                // columns.
                rdrPay.strNIRefundNICode = ""; 
                rdrPay.dblNetPay = 0.0; 
                rdrPay.dblPayForPeriod = 0.0; 
                rdrPay.dblPayCF = 0.0; 
                // The carried-forward period count starts at 0, with no periods carried.
                rdrPay.lngCFPeriods = 0; 
                rdrPay.dblKTaxUnpaid = 0.0; 
                rdrPay.dblGrossPay = 0.0; 
                rdrPay.dblTaxCredits = 0.0; 
                rdrPay.dblPensionDeductions = 0.0; 
                rdrPay.dblOtherDeductions = 0.0; 
                rdrPay.dblCFRound = 0.0; 
                rdrPay.lngNoWksPay = 0; 
                rdrPay.blnGrossToNet = false; 
                rdrPay.blnExactNICMethod = false;
                // The pay status starts at 0 so every new row begins in the same status value.
                rdrPay.lngPayStatus = 0; 
                // The three PayBackProcess links (first, previous, next) all start at 0, so a new
                // row is not yet chained to other pay-back rows.
                rdrPay.lngFKPayBackProcessFirst = 0; 
                rdrPay.lngFKPayBackProcessPrevious = 0; 
                rdrPay.lngFKPayBackProcessNext = 0; 
                // The creation date is not set to the current time here. It holds the default
                // constant until something else assigns it.
                rdrPay.dtmCreationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                rdrPay.blnPrintAssistantRecord = false; 
                rdrPay.dblSPPReclaim = 0.0; 
                rdrPay.dblSAPReclaim = 0.0; 
                rdrPay.dblHolidayPayCredits = 0.0; 
                rdrPay.blnReportsIgnore = false; 
                rdrPay.dblCFHolsTaken = 0.0; 
                rdrPay.dblHolAllowance = 0.0; 
                rdrPay.blnHolidayHours = false; 
                rdrPay.dblCFTotalFreePayTD = 0.0; 
                rdrPay.dblCFTotalTaxablePayTD = 0.0; 
                rdrPay.dblBFTaxGrs = 0.0; 
                rdrPay.lngNIRecalcFromPeriod = 0; 
                // All print flags start false, so a new row is treated as not yet printed for
                // payslip, P11 and P45 output.
                rdrPay.blnPayslipPrinted = false; 
                rdrPay.blnP11NIPrinted = false; 
                rdrPay.blnP11TaxPrinted = false; 
                rdrPay.blnP11ComboPrinted = false; 
                rdrPay.blnP45Printed = false; 
                rdrPay.blnFinalPayment = false; 
                // The payslip message defaults to an empty string rather than null.
                rdrPay.strPayslipMessage = ""; 
                rdrPay.lngChequeNumber = 0; 
                rdrPay.dblBFGrossPay = 0.0; 
                rdrPay.dblCFGrossPay = 0.0; 
                rdrPay.dblOSPP = 0.0; 
                rdrPay.dblOSPPReclaim = 0.0; 
                rdrPay.dblBFOSPP = 0.0; 
                rdrPay.blnDirectorsNIApplied = false; 
                // The RTI log link starts at 0, so a new row is not tied to any log entry.
                rdrPay.lngFKRTILog = 0; 
                // The BACS reference starts empty and must be set before anything that relies on
                // it is produced.
                rdrPay.strBACSReference = ""; 
                rdrPay.dblQEPRP = 0.0; 
                rdrPay.dblDedTaxNIC = 0.0; 
                rdrPay.dblDedNoTaxNIC = 0.0; 
                rdrPay.dblDedTaxNoNIC = 0.0; 
                rdrPay.dblDedNoTaxNoNIC = 0.0; 
                rdrPay.dblUKlessForiegnTaxDeduction = 0.0; 
                rdrPay.blnForiegnTaxDeduction = false; 
                rdrPay.dblBFUKlessForiegnTaxDeduction = 0.0; 
                rdrPay.dblBFForeignTax = 0.0; 
                rdrPay.dblQualifyingEarnings = 0.0; 
                rdrPay.lngLateSubmissionReason = 0; 
                rdrPay.lngAEContZeroReason = 0;
                rdrPay.dblErNICSaving = 0.0; 
                rdrPay.dblErNICReinvestment = 0.0; 
                rdrPay.blnStarterInPeriod = false; 
                rdrPay.blnLeaverInPeriod = false; 
                // The PRP start and end dates both take the default date constant together, so a
                // range check on a new row compares two equal default dates.
                rdrPay.dtmPRPStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                rdrPay.dtmPRPEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrPay.dblSharedPL = 0.0;
                rdrPay.dblBFSharedPL = 0.0;
                rdrPay.dblSharedPLReclaim = 0.0;
                // The payslip-emailed date takes the default constant, so a new row is treated as
                // not yet emailed.
                rdrPay.dtmDatePayslipEmailed = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                // lngWPKPay and the other W-prefixed keys start at 0. They are kept apart from the
                // FK columns and, where read by key, are looked up as long values.
                rdrPay.lngWPKPay = 0;
                // The enm-prefixed columns are stored as integers and all start at 0. Whatever
                // enumeration member has value 0 is the starting state.
                rdrPay.lngenmPortalRowStatus = 0;
                // The contribution submissions date takes the default date constant, in line with
                // the other unset dates.
                rdrPay.dtmUpdateContributionSubmissionsSent = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrPay.lngenmPRPDefinition = 0;
                rdrPay.dblPensionablePay = 0.0;
                rdrPay.lngenmContributionSubmissionMethod = 0;
                rdrPay.lngenmContributionSubmissionStatus = 0;
                rdrPay.lngWFKEmployee = 0;
                rdrPay.lngenmInvoiceStatus = 0;
                rdrPay.lngWFKPortalRegistration = 0;
                rdrPay.dblTaxableBenefitTP = 0.0;
                rdrPay.dblBFTaxableBenefit = 0.0;
                // The brought-forward flag starts false, even though the BF amounts above are also
                // zeroed.
                rdrPay.blnBroughtForward = false;
                rdrPay.lngenmReprocessingReason = 0;
                rdrPay.lngenmReprocessingCharge = 0;
                // The payroll group key is assigned last. Its default is 0 like the other foreign
                // keys. The primary key lngPKPay is never assigned in this method, so SaveRow sees
                // whatever value the row already holds.
                rdrPay.lngFKPayrollGroup = 0; 
            }
            catch (SqlException exc)
            {
                blnRowGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowGet = false;
                throw exc;
            }

            // Only reached when no assignment threw, so the value returned here is always true.
            return blnRowGet;
        }

        /// <summary>
        /// Fills the passed data table with the row whose primary key equals vintPK and returns the
        /// result reported by the DAL. Whether a missing key gives false or an empty table is
        /// decided by clsDALPay.SelectRow.
        /// </summary>
        public bool GetPayRow(int vintPK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetPayRow
            //  Description:    returns the row identified by the passed primary key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintPK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowGet = true;

            // A new DAL object is created for each call, so no state is shared between calls to
            // this class.
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowGet = clsDALPay.SelectRow(vintPK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowGet = false;
                throw exc;
            }

            return blnRowGet;
         }

        /// <summary>
        /// Same lookup as the data table overload, but the result goes into a list of Pay objects.
        /// Both overloads call the same DAL method name, so they should stay consistent when either
        /// changes.
        /// </summary>
        public bool GetPayRow(int vintPK, ref List<DORVAVO.Lists.Table.Pay> rlsPay)
        {
            //====================================================================================================
            //  Function:       GetPayRow
            //  Description:    returns the row identified by the passed primary key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintPK      As int                                  I
            //                  rlsPay      As List<DORVAVO.Lists.Table.Pay>    IO
            //  Notes:
            //====================================================================================================
            bool blnRowGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowGet = clsDALPay.SelectRow(vintPK, ref rlsPay);
            }
            catch (SqlException exc)
            {
                blnRowGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowGet = false;
                throw exc;
            }

            return blnRowGet;
        }

        /// <summary>
        /// Loads every pay row into the passed table. The ordering and any filter are set inside
        /// clsDALPay.SelectRows, not here.
        /// </summary>
        public bool GetPayRows(
                                ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay
                              )
        {
            //====================================================================================================
            //  Function:       GetPayRows
            //  Description:    gets all rows from the database in the order defined by the BLL
            //  Return:         true to indicate success else false
            //  Parameters:     rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectRows(ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }
     
        /// <summary>
        /// The list form of GetPayRows. It returns the same set of rows as the data table form,
        /// taken from the DAL's list overload.
        /// </summary>
        public bool GetPayRows(
                                ref List<DORVAVO.Lists.Table.Pay> rlsPay
                              )
        {
            //====================================================================================================
            //  Function:       GetPayRows
            //  Description:    gets all rows from the database in the order defined by the BLL
            //  Return:         true to indicate success else false
            //  Parameters:     rlsPay      As List<DORVAVO.Lists.Table.Pay>    IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectRows(ref rlsPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
         }

        /// <summary>
        /// Deletes the single row with primary key vintPK with no validation step first. Whether an
        /// absent key gives false or throws is up to clsDALPay.DeleteRow.
        /// </summary>
        public bool DeletePayRow(int vintPK)
        {
            //====================================================================================================
            //  Function:       DeletePayRow
            //  Description:    deletes the row identified by the passed primary key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintPK      As int      I
            //  Notes:
            //====================================================================================================
            bool blnRowDeleted = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowDeleted = clsDALPay.DeleteRow(vintPK);
            }
            catch (SqlException exc)
            {
                blnRowDeleted = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowDeleted = false;
                throw exc;
            }

            return blnRowDeleted;
        }

        /// <summary>
        /// Deletes every row that matches the DAL's criteria, with no argument and no validation.
        /// Calling it can remove many pay records at once.
        /// </summary>
        public bool DeletePayRows()
        {
            //====================================================================================================
            //  Function:       DeletePayRows
            //  Description:    deletes all row from the database that meet the criteria defined by the DAL
            //  Return:         true to indicate success else false
            //  Parameters:     none
            //  Notes:
            //====================================================================================================
            bool blnRowsDeleted = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsDeleted = clsDALPay.DeleteRows();
            }
            catch (SqlException exc)
            {
                blnRowsDeleted = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsDeleted = false;
                throw exc;
            }

            return blnRowsDeleted;
        }

        /// <summary>
        /// Validates the row and inserts it only when validation passes. If validation fails the
        /// DAL is never called: rintPKRowJustInserted keeps its incoming value, false is returned,
        /// and the reasons are left in rlsBLLMessage.
        /// </summary>
        public bool InsertRow(
                                DORVAVO.Datasets.Standard.dstPay.tblPayRow vdrPay,
                                ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage
                             )
        {
            //====================================================================================================
            //  Function:       InsertRow
            //  Description:    inserts a new row into the database
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay                  As DORVAVO.Datasets.Standard.dstPay.tblPayRow   I 
            //                  rintPKRowJustInserted   As int                                              IO
            //                  rlsBLLMessage           As List<clsBLLMessage>                              O
            //  Notes:          if an error is encountered and the calling application needs to know what caused
            //                  the problems then use the rlsBLLMessage argument.  The class defines what can go
            //                  wrong and clsBLLMessages.Add adds a new message to the list along with the message type.
            //====================================================================================================
            bool blnRowInserted = true;
            // clsPayValidate is created fresh on every call, so validation state from one insert
            // never reaches the next.
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();
            clsPayValidate clsValidate = new clsPayValidate();

            try
            {
                // This ordering is required: validation must run before the DAL call so that an
                // invalid row never reaches the database.
                if
                (clsValidate.ValidatePay(vdrPay, ref rlsBLLMessage) == true)
                {
                    // The new primary key comes back through rintPKRowJustInserted only on this
                    // path. Callers should read it only when the method returns true.
                    blnRowInserted = clsDALPay.InsertRow(vdrPay, ref rintPKRowJustInserted);
                }
                else
                {
                    // A failed validation gives false, not an exception. Callers must check both
                    // the return value and rlsBLLMessage to tell a rejected row from a database
                    // error, which throws.
                    blnRowInserted = false;
                }
            }
            catch (SqlException exc)
            {
                blnRowInserted = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowInserted = false;
                throw exc;
            }

            return blnRowInserted;
        }

        /// <summary>
        /// The same flow as the row-based InsertRow but for a Pay object. Validation uses the Pay
        /// overload of ValidatePay, so both sets of rules need to agree.
        /// </summary>
        public bool InsertRow(
                                DORVAVO.Lists.Table.Pay vobjPay,
                                ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage
                             )
        {
            //====================================================================================================
            //  Function:       InsertRow
            //  Description:    inserts a new row into the database
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay                  As DORVAVO.Lists.Table.Pay      I 
            //                  rintPKRowJustInserted   As int                              IO
            //                  rlsBLLMessage           As List<clsBLLMessage>              O
            //  Notes:          if an error is encountered and the calling application needs to know what caused
            //                  the problems then use the rlsBLLMessage argument.  The class defines what can go
            //                  wrong and clsBLLMessages.Add adds a new message to the list along with the message type.
            //====================================================================================================
            bool blnRowInserted = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();
            clsPayValidate clsValidate = new clsPayValidate();

            try
            {
                // When validation fails the object is not inserted and the key argument is left
                // unchanged.
                if
                (clsValidate.ValidatePay(vobjPay, ref rlsBLLMessage) == true)
                {
                    blnRowInserted = clsDALPay.InsertRow(vobjPay, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRowInserted = false;
                }
            }
            catch (SqlException exc)
            {
                blnRowInserted = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowInserted = false;
                throw exc;
            }

            return blnRowInserted;
        }
        /// <summary>
        /// A transactional insert. The connection and transaction are handed to the DAL by
        /// reference, and this method neither commits, rolls back nor closes them. The caller owns
        /// the transaction and decides its outcome, including after a false return from validation.
        /// </summary>
        public bool InsertRow(
                                DORVAVO.Datasets.Standard.dstPay.tblPayRow vdrPay,
                                ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn
                             )
        {
            //====================================================================================================
            //  Function:       InsertRow
            //  Description:    inserts a new row into the database
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay                  As DORVAVO.Datasets.Standard.dstPay.tblPayRow   I 
            //                  rintPKRowJustInserted   As int                                              IO
            //                  rlsBLLMessage           As List<clsBLLMessage>                              O
            //                  rcnn                    As SqlConnection                                    IO
            //                  rtrn                    As SqlTransaction                                   IO
            //  Notes:          if an error is encountered and the calling application needs to know what caused
            //                  the problems then use the rlsBLLMessage argument.  The class defines what can go
            //                  wrong and clsBLLMessages.Add adds a new message to the list along with the message type.
            //====================================================================================================
            bool blnRowInserted = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();
            clsPayValidate clsValidate = new clsPayValidate();

            try
            {
                // Validation runs outside the database and does not use rcnn or rtrn. A row
                // rejected here leaves the caller's transaction untouched.
                if
                (clsValidate.ValidatePay(vdrPay, ref rlsBLLMessage) == true)
                {
                    // The insert is issued under the caller's transaction, so the new key returned
                    // here refers to a row that exists only if the caller later commits.
                    blnRowInserted = clsDALPay.InsertRow(
                                                            vdrPay,
                                                            ref rintPKRowJustInserted,
                                                            ref rcnn, 
                                                            ref rtrn
                                                        );
                }
                else
                {
                    blnRowInserted = false;
                }
            }
            catch (SqlException exc)
            {
                blnRowInserted = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowInserted = false;
                throw exc;
            }

            return blnRowInserted;
        }
        /// <summary>
        /// The Pay object form of the transactional insert. The caller keeps ownership of rcnn and
        /// rtrn, as in the row-based overload.
        /// </summary>
        public bool InsertRow(
                                DORVAVO.Lists.Table.Pay vobjPay,
                                ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn
                             )
        {
            //====================================================================================================
            //  Function:       InsertRow
            //  Description:    inserts a new row into the database
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay                  As DORVAVO.Lists.Table.Pay      I 
            //                  rintPKRowJustInserted   As int                              IO
            //                  rlsBLLMessage           As List<clsBLLMessage>              O
            //                  rcnn                    As SqlConnection                    IO
            //                  rtrn                    As SqlTransaction                   IO
            //  Notes:          if an error is encountered and the calling application needs to know what caused
            //                  the problems then use the rlsBLLMessage argument.  The class defines what can go
            //                  wrong and clsBLLMessages.Add adds a new message to the list along with the message type.
            //====================================================================================================
            bool blnRowInserted = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();
            clsPayValidate clsValidate = new clsPayValidate();

            try
            {
                if
                (clsValidate.ValidatePay(vobjPay, ref rlsBLLMessage) == true)
                {
                    // Because rcnn and rtrn are passed by reference, the DAL can replace them, and
                    // the caller should keep using the variables it passed in.
                    blnRowInserted = clsDALPay.InsertRow(
                                                        vobjPay,
                                                        ref rintPKRowJustInserted,
                                                        ref rcnn,
                                                        ref rtrn
                                                    );
                }
                else
                {
                    blnRowInserted = false;
                }
            }
            catch (SqlException exc)
            {
                blnRowInserted = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowInserted = false;
                throw exc;
            }

            return blnRowInserted;
        }

        /// <summary>
        /// Validates and then updates the row identified by its own primary key. An invalid row is
        /// not written, and the method returns false with the messages in rlsBLLMessage.
        /// </summary>
        public bool UpdateRow(
                                DORVAVO.Datasets.Standard.dstPay.tblPayRow vdrPay,
                                ref List<clsBLLMessage> rlsBLLMessage
                             )
        {
            //====================================================================================================
            //  Function:       UpdateRow
            //  Description:    updates the passed row in the database
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay              As DORVAVO.Datasets.Standard.dstPay.tblPayRow   I
            //                  rlsBLLMessage       As List<clsBLLMessage>                              O
            //  Notes:          if an error is encountered and the calling application needs to know what caused
            //                  the problems then use the rlsBLLMessage argument.  The class defines what can go
            //                  wrong and clsBLLMessages.Add adds a new message to the list along with the message type.
            //====================================================================================================
            bool blnRowUpdated = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();
            clsPayValidate clsValidate = new clsPayValidate();

            try
            {
                // Validation is the same as for inserts, since the same ValidatePay call is used
                // for both paths.
                if
                (clsValidate.ValidatePay(vdrPay, ref rlsBLLMessage) == true)
                {
                    // The DAL picks the target row from the primary key held in vdrPay. This
                    // method does not check that the key is above 0; SaveRow makes that choice.
                    blnRowUpdated = clsDALPay.UpdateRow(vdrPay);
                }
                else
                {
                    blnRowUpdated = false;
                }
            }
            catch (SqlException exc)
            {
                blnRowUpdated = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowUpdated = false;
                throw exc;
            }

            return blnRowUpdated;
        }

        /// <summary>
        /// The Pay object form of UpdateRow, using the Pay overload of ValidatePay.
        /// </summary>
        public bool UpdateRow(
                                DORVAVO.Lists.Table.Pay vobjPay,
                                ref List<clsBLLMessage> rlsBLLMessage
                             )
        {
            //====================================================================================================
            //  Function:       UpdateRow
            //  Description:    updates the passed row in the database
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay              As DORVAVO.Lists.Table.Pay      I
            //                  rlsBLLMessage       As List<clsBLLMessage>              O
            //  Notes:          if an error is encountered and the calling application needs to know what caused
            //                  the problems then use the rlsBLLMessage argument.  The class defines what can go
            //                  wrong and clsBLLMessages.Add adds a new message to the list along with the message type.
            //====================================================================================================
            bool blnRowUpdated = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();
            clsPayValidate clsValidate = new clsPayValidate();

            try
            {
                if
                (clsValidate.ValidatePay(vobjPay, ref rlsBLLMessage) == true)
                {
                    blnRowUpdated = clsDALPay.UpdateRow(vobjPay);
                }
                else
                {
                    blnRowUpdated = false;
                }
            }
            catch (SqlException exc)
            {
                blnRowUpdated = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowUpdated = false;
                throw exc;
            }

            return blnRowUpdated;
        }
        /// <summary>
        /// A transactional update. The write joins the caller's transaction, and committing,
        /// rolling back and closing the connection stay with the caller.
        /// </summary>
        public bool UpdateRow(
                                DORVAVO.Datasets.Standard.dstPay.tblPayRow vdrPay,
                                ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn
                             )
        {
            //====================================================================================================
            //  Function:       UpdateRow
            //  Description:    updates the passed row in the database
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay              As DORVAVO.Datasets.Standard.dstPay.tblPayRow       I
            //                  rlsBLLMessage       As List<clsBLLMessage>                                  O
            //                  rcnn                As SqlConnection                                        IO
            //                  rtrn                As SqlTransaction                                       IO
            //  Notes:          if an error is encountered and the calling application needs to know what caused
            //                  the problems then use the rlsBLLMessage argument.  The class defines what can go
            //                  wrong and clsBLLMessages.Add adds a new message to the list along with the message type.
            //====================================================================================================
            bool blnRowUpdated = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();
            clsPayValidate clsValidate = new clsPayValidate();

            try
            {
                // When validation fails the transaction is not touched, and the caller decides
                // whether the whole unit of work should be rolled back.
                if
                (clsValidate.ValidatePay(vdrPay, ref rlsBLLMessage) == true)
                {
                    blnRowUpdated = clsDALPay.UpdateRow(vdrPay, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRowUpdated = false;
                }
            }
            catch (SqlException exc)
            {
                blnRowUpdated = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowUpdated = false;
                throw exc;
            }

            return blnRowUpdated;
        }
        /// <summary>
        /// The Pay object form of the transactional update. Ownership of rcnn and rtrn stays with
        /// the caller.
        /// </summary>
        public bool UpdateRow(
                                DORVAVO.Lists.Table.Pay vobjPay,
                                ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn
                             )
        {
            //====================================================================================================
            //  Function:       UpdateRow
            //  Description:    updates the passed row in the database
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay              As DORVAVO.Lists.Table.Pay      I
            //                  rlsBLLMessage       As List<clsBLLMessage>              O
            //                  rcnn                As SqlConnection                    IO
            //                  rtrn                As SqlTransaction                   IO
            //  Notes:          if an error is encountered and the calling application needs to know what caused
            //                  the problems then use the rlsBLLMessage argument.  The class defines what can go
            //                  wrong and clsBLLMessages.Add adds a new message to the list along with the message type.
            //====================================================================================================
            bool blnRowUpdated = true;
            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();
            clsPayValidate clsValidate = new clsPayValidate();

            try
            {
                if
                (clsValidate.ValidatePay(vobjPay, ref rlsBLLMessage) == true)
                {
                    blnRowUpdated = clsDALPay.UpdateRow(vobjPay, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRowUpdated = false;
                }
            }
            catch (SqlException exc)
            {
                blnRowUpdated = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowUpdated = false;
                throw exc;
            }

            return blnRowUpdated;
        }

        /// <summary>
        /// Chooses between update and insert from lngPKPay. A value above 0 updates; 0 or any
        /// negative value inserts. With lngPKPay = 42 the row is updated and rintPKRowJustInserted
        /// is left as passed in. With lngPKPay = 0 a new row is inserted and its key is written to
        /// rintPKRowJustInserted.
        /// </summary>
        public bool SaveRow(
                                DORVAVO.Datasets.Standard.dstPay.tblPayRow vdrPay,
                                ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage
                           )
        {
            //====================================================================================================
            //  Function:       SaveRow
            //  Description:    saves an updated or new row depending on the value of the pk value
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay                   As DORVAVO.Datasets.Standard.dstPay.tblPayRow  I
            //                  rintPKRowJustInserted   As int                                              IO
            //                  rlsBLLMessage           As List<clsBLLMessage>                              O
            //  Notes:         
            //====================================================================================================
            bool blnRowSaved = true;

            try
            {
                // The test is "greater than zero", not "not equal to zero", so a negative key is
                // also treated as a new record and goes to InsertRow.
                if  // 0 (zero) tells us that we are saving a new record
                (vdrPay.lngPKPay > 0)
                {
                    // On the update path the key argument is never passed on, so callers must not
                    // read rintPKRowJustInserted after saving an existing row.
                    blnRowSaved = UpdateRow(vdrPay, ref rlsBLLMessage);
                }
                else
                {
                    // Validation happens inside InsertRow, so SaveRow itself adds no rules of its
                    // own.
                    blnRowSaved = InsertRow(vdrPay, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException exc)
            {
                blnRowSaved = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowSaved = false;
                throw exc;
            }

            return blnRowSaved;
        }

        /// <summary>
        /// The Pay object form of SaveRow, with the same rule: lngPKPay above 0 updates, otherwise
        /// inserts.
        /// </summary>
        public bool SaveRow(
                                DORVAVO.Lists.Table.Pay vobjPay,
                                ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage
                           )
        {
            //====================================================================================================
            //  Function:       SaveRow
            //  Description:    saves an updated or new row depending on the value of the pk value
            //  Return:         true to indicate success else false
            //  Parameters:     vobjPay                 As DORVAVO.Lists.Table.Pay      I
            //                  rintPKRowJustInserted   As int                              IO
            //                  rlsBLLMessage           As List<clsBLLMessage>              O
            //  Notes:         
            //====================================================================================================
            bool blnRowSaved = true;

            try
            {
                // As in the row-based form, a zero or negative key sends the object down the
                // insert path.
                if  // 0 (zero) tells us that we are saving a new record
                (vobjPay.lngPKPay > 0)
                {
                    blnRowSaved = UpdateRow(vobjPay, ref rlsBLLMessage);
                }
                else
                {
                    blnRowSaved = InsertRow(vobjPay, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException exc)
            {
                blnRowSaved = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowSaved = false;
                throw exc;
            }

            return blnRowSaved;
        }
        /// <summary>
        /// The transactional form of SaveRow. Both branches pass the caller's connection and
        /// transaction through, so an insert and an update made in the same unit of work commit or
        /// roll back together.
        /// </summary>
        public bool SaveRow(
                                DORVAVO.Datasets.Standard.dstPay.tblPayRow vdrPay,
                                ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn
                           )
        {
            //====================================================================================================
            //  Function:       SaveRow
            //  Description:    saves an updated or new row depending on the value of the pk value
            //  Return:         true to indicate success else false
            //  Parameters:     vdrPay                   As DORVAVO.Datasets.Standard.dstPay.tblPayRow  I
            //                  rintPKRowJustInserted   As int                                              IO
            //                  rlsBLLMessage           As List<clsBLLMessage>                              O
            //                  rcnn                    As SqlConnection                                    IO
            //                  rtrn                    As SqlTransaction                                   IO
            //  Notes:         
            //====================================================================================================
            bool blnRowSaved = true;

            try
            {
                // Only the update or the insert runs, never both, and either one joins the
                // caller's transaction.
                if  // 0 (zero) tells us that we are saving a new record
                (vdrPay.lngPKPay > 0)
                {
                    blnRowSaved = UpdateRow(vdrPay, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRowSaved = InsertRow(vdrPay, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException exc)
            {
                blnRowSaved = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowSaved = false;
                throw exc;
            }

            return blnRowSaved;
        }
        /// <summary>
        /// The Pay object form of the transactional SaveRow. The caller owns rcnn and rtrn and must
        /// commit or roll back after reading the result.
        /// </summary>
        public bool SaveRow(
                                DORVAVO.Lists.Table.Pay vobjPay,
                                ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn
                           )
        {
            //====================================================================================================
            //  Function:       SaveRow
            //  Description:    saves an updated or new row depending on the value of the pk value
            //  Return:         true to indicate success else false
            //  Parameters:     vobjPay                 As DORVAVO.Lists.Table.Pay      I
            //                  rintPKRowJustInserted   As int                              IO
            //                  rlsBLLMessage           As List<clsBLLMessage>              O
            //                  rcnn                    As SqlConnection                    IO
            //                  rtrn                    As SqlTransaction                   IO
            //  Notes:         
            //====================================================================================================
            bool blnRowSaved = true;

            try
            {
                // When the key is above 0 the object is updated; otherwise it is inserted and the
                // new key goes to rintPKRowJustInserted.
                if  // 0 (zero) tells us that we are saving a new record
                (vobjPay.lngPKPay > 0)
                {
                    blnRowSaved = UpdateRow(vobjPay, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRowSaved = InsertRow(vobjPay, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException exc)
            {
                blnRowSaved = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowSaved = false;
                throw exc;
            }

            return blnRowSaved;
        }

        /// <summary>
        /// Fills rdtPay with all pay rows linked to the given employee key. The result can hold
        /// many rows, one for each pay record of that employee, and the DAL decides the order.
        /// </summary>
        public bool GetRowsByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKEmployee
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKEmployee(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the pay rows whose division key equals vintFK. Passing 0 asks for rows still
        /// holding the default key set by SetRowDefaults.
        /// </summary>
        public bool GetRowsByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKDivision
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKDivision(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the pay rows for one department key. As with the other FK lookups, a key of 0
        /// matches rows left at their default.
        /// </summary>
        public bool GetRowsByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKDepartment
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKDepartment(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the pay rows for one location key, using the same pattern as the other FK
        /// lookups.
        /// </summary>
        public bool GetRowsByFKLocation(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKLocation
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns all pay rows for one tax year lookup key, which may cover many employees and
        /// periods.
        /// </summary>
        public bool GetRowsByFKLUTaxYear(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKLUTaxYear
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the pay rows that use the given pay frequency lookup key.
        /// </summary>
        public bool GetRowsByFKLUPayFrequency(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKLUPayFrequency
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the pay rows that use the given NI code lookup key.
        /// </summary>
        public bool GetRowsByFKLUNICode(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKLUNICode
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the pay rows that use the given payment method lookup key.
        /// </summary>
        public bool GetRowsByFKLUPaymentMethod(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKLUPaymentMethod
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the rows whose first pay-back process link equals vintFK. This is one of three
        /// separate links, so it does not also match on the previous or next link.
        /// </summary>
        public bool GetRowsByFKPayBackProcessFirst(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKPayBackProcessFirst
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Matches only on the previous pay-back process link.
        /// </summary>
        public bool GetRowsByFKPayBackProcessPrevious(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKPayBackProcessPrevious
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Matches only on the next pay-back process link.
        /// </summary>
        public bool GetRowsByFKPayBackProcessNext(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKPayBackProcessNext
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the pay rows linked to one RTI log key. New rows start at 0 for this key, so 0
        /// matches rows not yet logged.
        /// </summary>
        public bool GetRowsByFKRTILog(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKRTILog
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Unlike the FK lookups, the W-prefixed employee key is taken as long, not int. Callers
        /// must not narrow it to int before the call.
        /// </summary>
        public bool GetRowsByWFKEmployee(long vlngWFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByWFKEmployee
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vlngWFK             As long                                                 I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByWFKEmployee(vlngWFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// The portal registration key is also a long W-prefixed key, handled the same way as
        /// GetRowsByWFKEmployee.
        /// </summary>
        public bool GetRowsByWFKPortalRegistration(long vlngWFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByWFKPortalRegistration
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vlngWFK             As long                                                 I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByWFKPortalRegistration(vlngWFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }

        /// <summary>
        /// Returns the pay rows in one payroll group. This key is int like the other FK columns,
        /// unlike the W-prefixed lookups.
        /// </summary>
        public bool GetRowsByFKPayrollGroup(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            //====================================================================================================
            //  Function:       GetRowsByFKPayrollGroup
            //  Description:    returns datatable of rows identified by the passed foreign key value
            //  Return:         true to indicate success else false
            //  Parameters:     vintFK              As int                                                  I
            //                  rdtPay              As DORVAVO.Datasets.Standard.dstPay.tblPayDataTable IO
            //  Notes:
            //====================================================================================================
            bool blnRowsGet = true;

            DORVAVO.clsDALPay clsDALPay = new DORVAVO.clsDALPay();

            try
            {
                blnRowsGet = clsDALPay.SelectByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException exc)
            {
                blnRowsGet = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnRowsGet = false;
                throw exc;
            }

            return blnRowsGet;
        }
    }
}
