using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using GalneRen.Generic;
using GalneRen.Generic.Constants;
using GalneRen.Payroll;
using GalneRen.Payroll.Enums;

namespace VALRAVAN
{
    /// <summary>
    /// This class is a BLL for the table tblPayHistory
    /// 
    /// Methods are arranged in section as below;
    ///     Section: Global Methods
    ///     Section: Custom Methods
    ///     Section: Stored Procedure Methods
    /// 
    /// </summary>
    /// <remarks>
    /// Code Generated: 3/28/2005 8:51:08 PM
    /// </remarks>
    public class clsPayHistory
    {
        /// <summary>
        /// Creates PayHistoryRow from employee data row
        /// </summary>
        /// <param name="intPKEmployee"></param>
        /// <param name="drEmployee"></param>
        /// <param name="rlsBLLMessage"></param>
        /// <returns>True if successful, False if not</returns>
        public bool CreatePayHistoryRowFromEmployeeDataRow(int intPKEmployee,
                                dstEmployee.tblEmployeeRow drEmployee,
                                ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;
            int intPKRowJustInserted = 0;

            clsPayHistory standardPayHistory = new clsPayHistory();
            dstPayHistory.tblPayHistoryDataTable dtPayHistory = new dstPayHistory.tblPayHistoryDataTable();
            dstPayHistory.tblPayHistoryRow drPayHistory = (dstPayHistory.tblPayHistoryRow)dtPayHistory.NewRow();

            drPayHistory.blnSalaried = drEmployee.blnSalaried;
            drPayHistory.dblPayRate = drEmployee.dblPayRate;
            drPayHistory.dblSalary = drEmployee.dblSalary;
            drPayHistory.dblStdHours = drEmployee.dblStdHours;
            // A creation date at or before the default checking value counts as unset, so the
            // history starts at the tax year start instead and always gets a real start date.
            if (drEmployee.dtmCreationDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
            {
                drPayHistory.dtmStartDate = clsConstTaxYear.clsDates.dtmTaxYearStart;
            }
            else
            {
                drPayHistory.dtmStartDate = drEmployee.dtmCreationDate;
            }
            drPayHistory.lngCalculationType = drEmployee.lngCalculationType;
            drPayHistory.lngFKEmployee = intPKEmployee;
            drPayHistory.lngFKPayFrequency = drEmployee.lngFKLUPayFrequency;

            blnSuccessful = standardPayHistory.SaveRow(drPayHistory, ref intPKRowJustInserted, ref rlsBLLMessage);

            return blnSuccessful;
        }

        /// <summary>
        /// Matches companyID to employee id for change the std hours an employee has
        /// </summary>
        /// <param name="lngFKCompany">Company ID</param>
        /// <param name="lngFKLUPayFrequency">Pay frequency ID</param>
        /// <param name="dblStdHours">New hours</param>
        /// <param name="intRowsAffected">Rows affected return call</param>
        /// <returns></returns>
        public bool UpdateStdHoursByCompany(int lngFKCompany, int lngFKLUPayFrequency, float dblStdHours, ref int intRowsAffected)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALFilter = new clsDALPayHistory();

            try
            {
                // The DAL reports the number of rows changed back through intRowsAffected.
                blnSuccessful = objDALFilter.UpdateStdHoursByCompany(lngFKCompany, lngFKLUPayFrequency, dblStdHours, ref intRowsAffected);
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }
        
        /// <summary>
        /// Gets most recent employee pay history
        /// </summary>
        /// <param name="vintFK">Employee ID</param>
        /// <param name="rdtPayHistory">Will only return 1 row</param>
        /// <returns></returns>
        public bool GetMostRecentEmployeePayHistory(int vintFK, ref dstPayHistory.tblPayHistoryDataTable rdtPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALStandardPayHistoryType = new clsDALPayHistory();

            try
            {
                // The result table is expected to hold a single row, the latest entry for the
                // employee.
                blnSuccessful = objDALStandardPayHistoryType.SelectMostRecentByFKEmployee(vintFK, ref rdtPayHistory);
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Gets whether the tblEmployee field is linked to tblPayHistory
        /// </summary>
        /// <param name="strTableName"></param>
        /// <param name="strFieldName"></param>
        /// <returns></returns>
        public static bool IsPayHistoryFieldLinkedToEmployee(string strTableName,
                                                            string strFieldName)
        {
            bool blnIsLinked = false;

            try
            {
                // Only these five tblEmployee columns are mirrored in pay history; any other table
                // or field returns false.
                if (strTableName == "tblEmployee")
                {
                    switch (strFieldName)
                    {
                        case "lngFKLUPayFrequency":
                            blnIsLinked = true;
                            break;
                        case "blnSalaried":
                            blnIsLinked = true;
                            break;
                        case "dblPayRate":
                            blnIsLinked = true;
                            break;
                        case "dblStdHours":
                            blnIsLinked = true;
                            break;
                        case "dblSalary":
                            blnIsLinked = true;
                            break;
                    }
                }
            }
            catch (SqlException sqlError)
            {
                blnIsLinked = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnIsLinked = false;
                throw error;
            }

            return blnIsLinked;
        }

        /// <summary>
        /// Tries to save the pay rate details from a temporary change (via portal, fingertip, sap or other HR system)
        /// </summary>
        /// <param name="drTempUpdate"></param>
        /// <param name="strFieldName"></param>
        /// <param name="strNewValue"></param>
        /// <param name="strSQL"></param>
        /// <param name="rlsBLLMessage"></param>
        /// <returns></returns>
        public static bool SavePayHistoryFromTempUpdateRecord(dstTempUpdate.tblTempUpdateRow drTempUpdate,
                                                              string strFieldName,
                                                              string strNewValue,
                                                              ref string strSQL,
                                                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = false;

            clsPayHistory objBLLPayHistory = new clsPayHistory();
            dstPayHistory.tblPayHistoryDataTable dtPayHistory = new dstPayHistory.tblPayHistoryDataTable();
            dstPayHistory.tblPayHistoryRow drPayHistory = (dstPayHistory.tblPayHistoryRow)dtPayHistory.NewRow();
            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();
            clsEmployee objBLLEmployee = new clsEmployee();

            try
            {
                if (objBLLEmployee.GetRowsByWPKEmployee((int)drTempUpdate.lngWebPrimaryKey, ref dtEmployee))
                {
                    // The created timestamp is cut to its date part, so the lookup matches the row
                    // in force on that day whatever the time of the change.
                    if (GetRowsByFKEmployeeAndDate(dtEmployee[0].lngPKEmployee, DateTime.Parse(drTempUpdate.dtmCreated.ToShortDateString()), ref dtPayHistory))
                    {
                        // Keep the employee column name, because GetNewPayHistoryRow switches on
                        // tblEmployee names while the update string needs the tblPayHistory name.
                        string strEmployeeFieldName = strFieldName;

                        // Only the pay frequency column is named differently in tblPayHistory;
                        // every other linked field keeps its name.
                        ReturnPayHistoryFieldName(ref strFieldName);

                        strSQL = clsString.GetUpdateString("tblPayHistory",
                                                           strFieldName,
                                                           strNewValue,
                                                           dtPayHistory[0].lngPKPayHistory,
                                                           drTempUpdate.strDataType,
                                                           "lngPK");

                        // When a row is already in force on that date, it is edited in place and
                        // no new history row is added.
                        blnSuccessful = objBLLPayHistory.ApplyTempUpdateToPayHistoryRow(dtPayHistory[0], strEmployeeFieldName, strFieldName, strNewValue, ref rlsBLLMessage);
                        if (!blnSuccessful)
                        {
                            rlsBLLMessage.Add(new clsBLLMessage("Unable to update " + drTempUpdate.strTableName + "." + strFieldName + " with value " + strNewValue,
                                                                clsEnum.enmMessageType.Critical));
                        }
                    }
                    else
                    {
                        // When no row is in force on that date, a new history row is built from
                        // the most recent entry instead.
                        blnSuccessful = objBLLPayHistory.CreatePayHistoryFromTempUpdateRecord(drTempUpdate, strFieldName, strNewValue, dtPayHistory, dtEmployee, ref rlsBLLMessage);
                    }
                }
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Sets the changed field on an existing pay history row and saves it
        /// </summary>
        private bool ApplyTempUpdateToPayHistoryRow(dstPayHistory.tblPayHistoryRow drPayHistory, string strEmployeeFieldName, string strPayHistoryFieldName, string strNewValue, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // An unknown column name returns false here rather than throwing from the row indexer
            // below.
            if (!drPayHistory.Table.Columns.Contains(strPayHistoryFieldName))
            {
                return false;
            }

            // The change is worked out on a detached copy, and only the one changed column is
            // copied back. The existing row keeps its key and all other values, so UpdateRow hits
            // the same record.
            dstPayHistory.tblPayHistoryRow drChanged = GetNewPayHistoryRow(strEmployeeFieldName, strNewValue, drPayHistory);
            drPayHistory[strPayHistoryFieldName] = drChanged[strPayHistoryFieldName];

            return UpdateRow(drPayHistory, ref rlsBLLMessage);
        }

        /// <summary>
        /// Amends the field name value to work with pay history if required
        /// </summary>
        /// <param name="strFieldName"></param>
        public static void ReturnPayHistoryFieldName(ref string strFieldName)
        {
            try
            {
                strFieldName = strFieldName == "lngFKLUPayFrequency" ? "lngFKPayFrequency" : strFieldName; //Converts to tblPayHistory field name
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// Creates a new row in tblPayHistory for the employee with the change
        /// </summary>
        /// <param name="drTempUpdate"></param>
        /// <param name="strFieldName"></param>
        /// <param name="strNewValue"></param>
        /// <param name="dtPayHistory"></param>
        /// <param name="rlsBLLMessage"></param>
        /// <returns></returns>
        public bool CreatePayHistoryFromTempUpdateRecord(dstTempUpdate.tblTempUpdateRow drTempUpdate, 
                                                        string strFieldName, 
                                                        string strNewValue, 
                                                        dstPayHistory.tblPayHistoryDataTable dtPayHistory, 
                                                        dstEmployee.tblEmployeeDataTable dtEmployee,
                                                        ref List<clsBLLMessage> rlsBLLMessage)
        {
            dstPayHistory.tblPayHistoryRow drPayHistory = (dstPayHistory.tblPayHistoryRow)dtPayHistory.NewRow();
            clsPayHistory objBLLPayHistory = new clsPayHistory();
            clsEmployee objBLLEmployee = new clsEmployee();
            bool blnSuccessful = false;
            int intPKRowJustInserted = 0;

            try
            {
                //If this section called from a BLL then employee will be retrieved and set in dtEmployee before being passed
                //If this section called when employee is being created then dtEmployee will already contain employee details
                //so we don't want to call fetch again.
                if (!objBLLPayHistory.GetMostRecentEmployeePayHistory(dtEmployee[0].lngPKEmployee, ref dtPayHistory))
                {
                    // With no earlier history, default values are built for the employee looked up
                    // by web key.
                    SetDefaultPayHistoryRecord((int)drTempUpdate.lngWebPrimaryKey, dtEmployee, ref drPayHistory);
                }
                else
                {
                    drPayHistory = dtPayHistory[0];
                }
                // The new entry takes effect from the time the temporary update was created, not
                // from its date part.
                drPayHistory.dtmStartDate = drTempUpdate.dtmCreated;

                //Sets the bit of data we want to update based on the employee change
                drPayHistory = GetNewPayHistoryRow(drTempUpdate.strFieldName, strNewValue, drPayHistory);

                blnSuccessful = objBLLPayHistory.SaveRow(drPayHistory, ref intPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Gets the new pay history row based on what bit of data we are changing
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="strNewValue"></param>
        /// <param name="drPayHistory"></param>
        /// <returns></returns>
        private dstPayHistory.tblPayHistoryRow GetNewPayHistoryRow(string strFieldName, string strNewValue, dstPayHistory.tblPayHistoryRow drPayHistory)
        {
            // The values are changed on a copy, so the caller's row is left untouched.
            dstPayHistory.tblPayHistoryRow drNewPayHistory = GetNewDataRowFromOldRow(drPayHistory);
            clsLUPayFrequency objBLLPayFrequency = new clsLUPayFrequency();
            PayFrequency enmOldPayFrequency = new PayFrequency();
            PayFrequency enmNewPayFrequency = new PayFrequency();

            switch (strFieldName)
            {
                case "lngFKLUPayFrequency" :
                    
                    objBLLPayFrequency.GetEnumFromPK(ref enmOldPayFrequency, drNewPayHistory.lngFKPayFrequency);
                    objBLLPayFrequency.GetEnumFromPK(ref enmNewPayFrequency, int.Parse(strNewValue));

                    drNewPayHistory.lngFKPayFrequency = int.Parse(strNewValue);

                    // Only positive values are rounded. The rate keeps 4 decimals, for example
                    // 12.345678 becomes 12.3457, while salary and hours keep 2. Math.Round rounds
                    // midpoints to even by default.
                    if (drNewPayHistory.dblPayRate > 0)
                    {
                        drNewPayHistory.dblPayRate = Math.Round(drNewPayHistory.dblPayRate, 4);
                    }

                    if (drNewPayHistory.dblSalary > 0)
                    {
                        drNewPayHistory.dblSalary = Math.Round(drNewPayHistory.dblSalary, 2);
                    }

                    if (drNewPayHistory.dblStdHours > 0)
                    {
                        drNewPayHistory.dblStdHours = Math.Round(drNewPayHistory.dblStdHours, 2);
                    }

                    break;
                case "blnSalaried" :
                    // Only "1" means salaried. Any other value, including "True", sets false.
                    drNewPayHistory.blnSalaried = strNewValue == "1" ? Convert.ToBoolean("True") : Convert.ToBoolean("False");
                    break;
                case "dblPayRate" :
                    // A non-numeric value leaves the field as it was rather than throwing from
                    // Convert.
                    if (clsMath.IsNumber(strNewValue))
                    {
                        drNewPayHistory.dblPayRate = Convert.ToDouble(strNewValue);
                    }
                    break;
                case "dblStdHours" :
                    if (clsMath.IsNumber(strNewValue))
                    {
                        drNewPayHistory.dblStdHours = Convert.ToDouble(strNewValue);
                    }
                    break;
                case "dblSalary" :
                    if (clsMath.IsNumber(strNewValue))
                    {
                        drNewPayHistory.dblSalary = Convert.ToDouble(strNewValue);
                    }
                    break;
            }

            return drNewPayHistory;
        }

        /// <summary>
        /// Returns new row from old row
        /// </summary>
        /// <param name="drOldRow"></param>
        /// <returns></returns>
        private dstPayHistory.tblPayHistoryRow GetNewDataRowFromOldRow(dstPayHistory.tblPayHistoryRow drOldRow)
        {
            dstPayHistory.tblPayHistoryDataTable dtPayHistory = new dstPayHistory.tblPayHistoryDataTable();
            dstPayHistory.tblPayHistoryRow drNewPayHistory = (dstPayHistory.tblPayHistoryRow)dtPayHistory.NewRow();

            foreach (System.Data.DataColumn dcColumn in drOldRow.Table.Columns)
            {
                // Key and row-number columns are skipped, so the copy carries no identity of the
                // source row.
                if (dcColumn.ColumnName.StartsWith("lngPK") || dcColumn.ColumnName.ToUpper().StartsWith("ROWNUM"))
                {

                }
                else
                {
                    // Only columns that also exist on the target table are copied.
                    if (drNewPayHistory.Table.Columns.Contains(dcColumn.ColumnName))
                    {
                        drNewPayHistory[dcColumn.ColumnName] = drOldRow[dcColumn.ColumnName];
                    }
                }
            }

            return drNewPayHistory;
        }

        /// <summary>
        /// Determines if we are changing a pay frequency from weekly/fortnightly to monthly
        /// </summary>
        /// <param name="enmOldPayFrequency"></param>
        /// <param name="enmNewPayFrequency"></param>
        /// <returns></returns>
        private bool IsPayFrequencyChangeFromWeeklyToMonthly(PayFrequency enmOldPayFrequency, PayFrequency enmNewPayFrequency)
        {
            // Weekly, Weekly4Thursday and Fortnightly form the weekly group; FourWeekly,
            // Monthly4Weekly, Monthly and Monthly5Week form the monthly group.
            if ((enmOldPayFrequency == PayFrequency.PayFrequencyWeekly ||
                enmOldPayFrequency == PayFrequency.Weekly4Thursday ||
                enmOldPayFrequency == PayFrequency.PayFrequency2Weekly) &&
                    (enmNewPayFrequency == PayFrequency.PayFrequency4Weekly ||
                    enmNewPayFrequency == PayFrequency.Monthly4Weekly ||
                    enmNewPayFrequency == PayFrequency.PayFrequencyMonthly ||
                    enmNewPayFrequency == PayFrequency.Monthly5Week))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Determines if we are changing a pay frequency from monthly to weekly/fortnightly
        /// </summary>
        /// <param name="enmOldPayFrequency"></param>
        /// <param name="enmNewPayFrequency"></param>
        /// <returns></returns>
        private bool IsPayFrequencyChangeFromMonthlyToWeekly(PayFrequency enmOldPayFrequency, PayFrequency enmNewPayFrequency)
        {
            // Same two groups as the weekly-to-monthly test, with the direction reversed.
            if ((enmOldPayFrequency == PayFrequency.PayFrequency4Weekly ||
                enmOldPayFrequency == PayFrequency.Monthly4Weekly ||
                enmOldPayFrequency == PayFrequency.PayFrequencyMonthly ||
                enmOldPayFrequency == PayFrequency.Monthly5Week) &&
                    (enmNewPayFrequency == PayFrequency.PayFrequencyWeekly ||
                    enmNewPayFrequency == PayFrequency.Weekly4Thursday ||
                    enmNewPayFrequency == PayFrequency.PayFrequency2Weekly))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Determines if the employees pay frequency is weekly/fortnightly
        /// </summary>
        /// <param name="enmPayFrequency"></param>
        /// <returns></returns>
        private bool IsPayFrequencyWeekly(PayFrequency enmPayFrequency)
        {
            // Annual and the monthly-type frequencies return false.
            if (enmPayFrequency == PayFrequency.PayFrequencyWeekly ||
                enmPayFrequency == PayFrequency.Weekly4Thursday ||
                enmPayFrequency == PayFrequency.PayFrequency2Weekly)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        
        /// <summary>
        /// This routine sets the default pay details for the employee
        /// </summary>
        /// <param name="intWPKEmployee"></param>
        /// <param name="dtEmployee"></param>
        /// <param name="drPayHistory"></param>
        private void SetDefaultPayHistoryRecord(int intWPKEmployee, dstEmployee.tblEmployeeDataTable dtEmployee, ref dstPayHistory.tblPayHistoryRow drPayHistory)
        {
            dstPayHistory.tblPayHistoryDataTable dtPayHistory = new dstPayHistory.tblPayHistoryDataTable();
            // The caller's row is replaced by a fresh row from a new table, so nothing from the
            // passed row survives.
            drPayHistory = (dstPayHistory.tblPayHistoryRow)dtPayHistory.NewRow();

            clsPayHistory objBLLPayHistory = new clsPayHistory();
            clsEmployee objBLLEmployee = new clsEmployee();

            objBLLPayHistory.SetRowDefaults(ref drPayHistory);

            // This lookup refills the dtEmployee table that was passed in, by web key.
            if (objBLLEmployee.GetRowsByWPKEmployee(intWPKEmployee, ref dtEmployee))
            {
                drPayHistory.lngFKPayFrequency = dtEmployee[0].lngFKLUPayFrequency;
                drPayHistory.lngFKEmployee = dtEmployee[0].lngPKEmployee;
            }
        }

        /// <summary>
        /// Returns active employee record for employee and start date
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="vdtmStartDate"></param>
        /// <param name="rdtPayHistory"></param>
        /// <returns></returns>
        public static bool GetRowsByFKEmployeeAndDate(int vintFK, DateTime vdtmStartDate, ref dstPayHistory.tblPayHistoryDataTable rdtPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
                blnSuccessful = objDALPayHistoryType.SelectRowsByFKEmployeeAndDate(vintFK, vdtmStartDate, ref rdtPayHistory);
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }


            return blnSuccessful;
        }

        /// <summary>
        /// Returns employee pay history for current employee
        /// </summary>
        /// <param name="intFKEmployee"></param>
        /// <returns></returns>
        public bool GetCurrentEmployeePayHistory(int intFKEmployee, ref dstPayHistory.tblPayHistoryRow drPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            dstPay.tblPayDataTable dtPay = new dstPay.tblPayDataTable();
            dstPay.tblPayRow drPay;
            clsPay objBLLPayType = new clsPay();

            try
            {
                //Employees last pay
                drPay = (dstPay.tblPayRow)dtPay.NewRow();

                // With no pay record, the result stays true and the row passed in is left as the
                // caller set it.
                if (objBLLPayType.GetLatestPayRecordByFKEmployee(intFKEmployee, ref drPay))
                {
                    //Employees Pay History for last pay date
                    blnSuccessful = GetFirstPayHistoryAfterPayDateForEmployee(intFKEmployee, drPay.dtmPayDate, ref drPayHistory);
                }
            }
            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Gets the first pay history record where pay date 
        /// </summary>
        /// <param name="intFKEmployee"></param>
        /// <param name="dtmPayDate"></param>
        /// <param name="rdrPayHistory"></param>
        /// <returns></returns>
        public bool GetFirstPayHistoryAfterPayDateForEmployee(int intFKEmployee, DateTime dtmPayDate, ref dstPayHistory.tblPayHistoryRow rdrPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            dstPayHistory.tblPayHistoryDataTable dtPayHistory = new dstPayHistory.tblPayHistoryDataTable();
            // The default setting date is the starting lower bound, so any real start date beats
            // it.
            DateTime dtmClosestDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;

            try
            {
                blnSuccessful = objDALPayHistoryType.SelectByFKEmployee(intFKEmployee, ref dtPayHistory);

                // A single history row is returned whatever its start date, even one after the pay
                // date.
                if (dtPayHistory.Rows.Count == 1)
                {
                    rdrPayHistory = dtPayHistory[0];
                }
                else
                {
                    // Among several rows, the one kept has the latest start date on or before the
                    // pay date. Because the test is strict >, the first row met wins a tie on
                    // start date.
                    foreach (dstPayHistory.tblPayHistoryRow drPayHistory in dtPayHistory)
                    {
                        // Rows starting after the pay date are never chosen. If none qualify,
                        // rdrPayHistory keeps the value the caller passed in.
                        if (drPayHistory.dtmStartDate <= dtmPayDate &&
                            drPayHistory.dtmStartDate > dtmClosestDate)
                        {
                            dtmClosestDate = drPayHistory.dtmStartDate;

                            rdrPayHistory = drPayHistory;

                            blnSuccessful = true;
                        }
                    }
                }
            }
            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Gets the employees GPP for a pay period based on the employees most recent pay history entry and their pay frequency
        /// </summary>
        /// <param name="intFKEmployee"></param>
        /// <returns></returns>
        public static double GetCurrentPayForPeriodFromPayHistory(int intFKEmployee, ref PayFrequency enmPayFrequency)
        {
            clsPayHistory objBLLPayHistory = new clsPayHistory();

            dstPayHistory.tblPayHistoryDataTable dtPayHistory = new dstPayHistory.tblPayHistoryDataTable();
            dstPayHistory.tblPayHistoryRow drPayHistory;

            clsLUPayFrequency objLUPayFrequency = new clsLUPayFrequency();
            // Stays 0 when no history entry is found.
            double currentPayForPeriod = 0;

            try
            {
                drPayHistory = (dstPayHistory.tblPayHistoryRow)dtPayHistory.NewRow();

                if (objBLLPayHistory.GetCurrentEmployeePayHistory(intFKEmployee, ref drPayHistory))
                {
                    // The frequency is resolved from the chosen history row, not from the employee
                    // record, and is handed back to the caller by reference.
                    objLUPayFrequency.GetEnumFromPK(ref enmPayFrequency, drPayHistory.lngFKPayFrequency);

                    //Pay per period is;
                    //SALARIED : salary
                    // - if salary is yearly then just divide to get monthly salary
                    //
                    //NOT SALARIED : pay rate * std hours
                    // - divided to a monthly figure for monthly frequencies

                    if (drPayHistory.blnSalaried)
                    {
                        // For a salaried employee in the annual or monthly group, pay is the
                        // salary divided by 12, for example 24000 gives 2000. Every other
                        // frequency uses the salary as it stands.
                        switch (enmPayFrequency)
                        {
                            case PayFrequency.PayFrequencyAnnually:
                            case PayFrequency.PayFrequencyMonthly:
                            case PayFrequency.Monthly4Weekly:
                            case PayFrequency.Monthly5Week:
                                currentPayForPeriod = (drPayHistory.dblSalary / 12);
                                break;
                            default:
                                currentPayForPeriod = drPayHistory.dblSalary;
                                break;
                        }
                    }
                    else
                    {
                        // Pay is rate times standard hours, for example 15 x 160 = 2400. For the
                        // annual and monthly group that figure is then divided by 12, giving 200.
                        currentPayForPeriod = drPayHistory.dblPayRate * drPayHistory.dblStdHours;

                        switch (enmPayFrequency)
                        {
                            case PayFrequency.PayFrequencyAnnually:
                            case PayFrequency.PayFrequencyMonthly:
                            case PayFrequency.Monthly4Weekly:
                            case PayFrequency.Monthly5Week:
                                currentPayForPeriod = (currentPayForPeriod / 12);
                                break;
                        }
                    }


                }
            }
            catch (SqlException sqlError)
            {
                throw sqlError;
            }
            catch (Exception error)
            {
                throw error;
            }

            return currentPayForPeriod;
        }

        /// <summary>
        /// Sets row defaults
        /// </summary>
        /// <param name="rdrPayHistory">pass by reference</param>
        /// <returns>True if successful, False if not</returns>
        public bool SetRowDefaults(ref dstPayHistory.tblPayHistoryRow rdrPayHistory)
        {
            bool blnSuccessful = true;

            try
            {			

				// Zero foreign keys and the default setting date mark the row as not yet filled
				// in.
				rdrPayHistory.lngFKEmployee = 0;

				rdrPayHistory.lngFKPayFrequency = 0;

				rdrPayHistory.dtmStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;

				rdrPayHistory.blnSalaried = false;

				rdrPayHistory.dblPayRate = 0;

				rdrPayHistory.dblStdHours = 0;

				rdrPayHistory.dblSalary = 0;

				rdrPayHistory.lngCalculationType = 0;
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        #region Section: Stored Procedure Methods

        #region Select

        /// <summary>
        /// Selects a specific row in to the data table passed by reference
        /// </summary>
        /// <param name="vintPK">Integer parameter for the PK</param>
        /// <param name="rdtPayHistory">Table to write the select to</param>
        /// <returns>True if selection is successful, False if not</returns>
        public bool GetPayHistoryRow(int vintPK, ref dstPayHistory.tblPayHistoryDataTable rdtPayHistory)
        {
            bool blnSuccessful = true;
            
            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.SelectRow(vintPK, ref rdtPayHistory);
            }
            
            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Selects a specific row in to the object list passed by reference
        /// </summary>
        /// <param name="vintPK">Integer parameter for the PK</param>
        /// <param name="rlsPayHistory">List to write the select to</param>
        /// <returns>True if selection is successful, False if not</returns>
        public bool GetPayHistoryRow(int vintPK, ref List<PayHistory> rlsPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.SelectRow(vintPK, ref rlsPayHistory);
            }
            
            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }


        /// <summary>
        /// Selects all row in to the data table passed by reference
        /// </summary>
        /// <param name="rdtPayHistory">Table to write the select to</param>
        /// <returns>True if selection is successful, False if not</returns>
        public bool GetPayHistoryRows(ref dstPayHistory.tblPayHistoryDataTable rdtPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.SelectRows(ref rdtPayHistory);
            }
            
            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Selects all rows in to the object list passed by reference
        /// </summary>
        /// <param name="rlsPayHistory">List to write the select to</param>
        /// <returns>True if selection is successful, False if not</returns>
        public bool GetPayHistoryRows(ref List<PayHistory> rlsPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.SelectRows(ref rlsPayHistory);
            }
            
            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }
        #endregion
        #region Delete

        /// <summary>
        /// Deletes a specific row based on the PK
        /// </summary>
        /// <param name="vintPK">Integer parameter for the PK</param>
        /// <returns>True if deletion successful, False if not</returns>
        public bool DeletePayHistoryRow(int vintPK)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.DeleteRow(vintPK);
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }


        /// <summary>
        /// Deletes all rows 
        /// </summary>
        /// <returns>True if deletion successful, False if not</returns>
        public bool DeletePayHistoryRows()
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.DeleteRows();
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        #endregion
        #region Insert

        /// <summary>
        /// Attempts to insert a row into tblPayHistory
        /// </summary>
        /// <param name="vdrPayHistory">Reference to the row to insert</param>
        /// <param name="rintPKRowJustInserted">Returns the PK of the data record inserted</param>
        /// <returns>True if successful, False if not</returns>
        public bool InsertRow(dstPayHistory.tblPayHistoryRow vdrPayHistory, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            clsPayHistoryValidate objBLLPayHistoryValidate = new clsPayHistoryValidate();

            try
            {                
                // When validation fails, nothing is written, false is returned and the reasons are
                // left in rlsBLLMessage.
                if (objBLLPayHistoryValidate.ValidatePayHistory(vdrPayHistory, ref rlsBLLMessage))
                {
		            blnSuccessful = objDALPayHistoryType.InsertRow(vdrPayHistory, ref rintPKRowJustInserted);   
                }
                else
                {
                    blnSuccessful = false; //error
                }

            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Attempts to insert a row into tblPayHistory
        /// </summary>
        /// <param name="vobjPayHistory">Object to insert</param>
        /// <param name="rintPKRowJustInserted">Returns the PK of the data record inserted</param>
        /// <returns>True if successful, False if not</returns>
        public bool InsertRow(PayHistory vobjPayHistory, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            clsPayHistoryValidate objBLLPayHistoryValidate = new clsPayHistoryValidate();

            try
            {
                if (objBLLPayHistoryValidate.ValidatePayHistory(vobjPayHistory, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALPayHistoryType.InsertRow(vobjPayHistory, ref rintPKRowJustInserted);
                }
                else
                {
                    blnSuccessful = false; //error
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Attempts to insert a row into tblPayHistory -- but only if the validation has passed
        /// </summary>
        /// <param name="vdrPayHistory">Row to insert</param>
        /// <param name="rintPKRowJustInserted">Returns the PK of the data record inserted</param>
        /// <param name="rlsBLLMessage">List of messages returned from validation process</param>
        /// <param name="rcnn">Connection used for transactional methods</param>
        /// <param name="rtrn">Transaction used for transactional methods</param>
        /// <returns>True if successful, False if not</returns>
        public bool InsertRow(dstPayHistory.tblPayHistoryRow vdrPayHistory, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            clsPayHistoryValidate objBLLPayHistoryValidate = new clsPayHistoryValidate();

            try
            {
                // Same validation rule as the non-transactional insert; the DAL call joins the
                // caller's connection and transaction.
                if (objBLLPayHistoryValidate.ValidatePayHistory(vdrPayHistory, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALPayHistoryType.InsertRow(vdrPayHistory, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = false; //error
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Attempts to insert a row into tblPayHistory
        /// </summary>
        /// <param name="vobjPayHistory">Object to insert</param>
        /// <param name="rintPKRowJustInserted">Returns the PK of the data record inserted</param>
        /// <param name="rlsBLLMessage">List of messages returned from validation process</param>
        /// <returns>True if successful, False if not</returns>
        public bool InsertRow(PayHistory vobjPayHistory, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            clsPayHistoryValidate objBLLPayHistoryValidate = new clsPayHistoryValidate();

            try
            {
                if (objBLLPayHistoryValidate.ValidatePayHistory(vobjPayHistory, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALPayHistoryType.InsertRow(vobjPayHistory, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = false; //error
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        #endregion
        #region Update


        /// <summary>
        /// Attempts to update a row in tblPayHistory -- but only if the validation has passed
        /// </summary>
        /// <param name="vdrPayHistory">Row to update</param>
        /// <param name="rlsBLLMessage">List of messages returned from the validation process</param>
        /// <returns>True if successful, False if not</returns>
        public bool UpdateRow(dstPayHistory.tblPayHistoryRow vdrPayHistory, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            clsPayHistoryValidate objBLLPayHistoryValidate = new clsPayHistoryValidate();

            try
            {                
                // When validation fails, nothing is written and the reasons are left in
                // rlsBLLMessage.
                if (objBLLPayHistoryValidate.ValidatePayHistory(vdrPayHistory, ref rlsBLLMessage))
                {
		            blnSuccessful = objDALPayHistoryType.UpdateRow(vdrPayHistory);   
                }
                else
                {
                    blnSuccessful = false; //error
                }

            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Attempts to update a row in tblPayHistory -- but only if the validation has passed
        /// </summary>
        /// <param name="vobjPayHistory">Object to update</param>
        /// <param name="rlsBLLMessage">List of messages returned from the validation process</param>
        /// <returns>True if successful, False if not</returns>
        public bool UpdateRow(PayHistory vobjPayHistory, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            clsPayHistoryValidate objBLLPayHistoryValidate = new clsPayHistoryValidate();

            try
            {
                if (objBLLPayHistoryValidate.ValidatePayHistory(vobjPayHistory, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALPayHistoryType.UpdateRow(vobjPayHistory);
                }
                else
                {
                    blnSuccessful = false; //error
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }


        /// <summary>
        /// Attempts to update a row in tblPayHistory -- but only if the validation has passed
        /// </summary>
        /// <param name="vdrPayHistory">Row to update</param>
        /// <param name="rlsBLLMessage">List of messages returned from the validation process</param>
        /// <param name="rcnn">Connection used for transactional methods</param>
        /// <param name="rtrn">Transaction used for transactional methods</param>
        /// <returns>True if successful, False if not</returns>
        public bool UpdateRow(dstPayHistory.tblPayHistoryRow vdrPayHistory, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            clsPayHistoryValidate objBLLPayHistoryValidate = new clsPayHistoryValidate();

            try
            {                
                if (objBLLPayHistoryValidate.ValidatePayHistory(vdrPayHistory, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALPayHistoryType.UpdateRow(vdrPayHistory, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = false; //error
                }

            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Attempts to update a row in tblPayHistory -- but only if the validation has passed
        /// </summary>
        /// <param name="vobjPayHistory">Object to update</param>
        /// <param name="rlsBLLMessage">List of messages returned from the validation process</param>
        /// <param name="rcnn">Connection used for transactional methods</param>
        /// <param name="rtrn">Transaction used for transactional methods</param>
        /// <returns>True if successful, False if not</returns>
        public bool UpdateRow(PayHistory vobjPayHistory, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();
            clsPayHistoryValidate objBLLPayHistoryValidate = new clsPayHistoryValidate();

            try
            {
                if (objBLLPayHistoryValidate.ValidatePayHistory(vobjPayHistory, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALPayHistoryType.UpdateRow(vobjPayHistory, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = false; //error
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        #endregion
        #region Save

        /// <summary>
        /// Based on the PK, attempts to insert or update a row into tblPayHistory
        /// </summary>
        /// <param name="vdrPayHistory">Row to update</param>
        /// <param name="rintPKRowJustInserted">Returns the PK of the data record inserted</param>
        /// <param name="rlsBLLMessage">List of messages returned from the validation process</param>
        /// <returns>True if successful, False if not</returns>
        public bool SaveRow(dstPayHistory.tblPayHistoryRow vdrPayHistory, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;

            try
            {
                // A positive key means the row already exists and is updated; zero or negative
                // means it is inserted and the new key comes back through rintPKRowJustInserted.
                if (vdrPayHistory.lngPKPayHistory > 0)
                {
                    blnSuccessful = UpdateRow(vdrPayHistory, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccessful = InsertRow(vdrPayHistory, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Based on the PK, attempts to insert or update a row into tblPayHistory
        /// </summary>
        /// <param name="vobjPayHistory">Object to update</param>
        /// <param name="rintPKRowJustInserted">Returns the PK of the data record inserted</param>
        /// <param name="rlsBLLMessage">List of messages returned from the validation process</param>
        /// <returns>True if successful, False if not</returns>
        public bool SaveRow(PayHistory vobjPayHistory, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;

            try
            {
                if (vobjPayHistory.lngPKPayHistory > 0)
                {
                    blnSuccessful = UpdateRow(vobjPayHistory, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccessful = InsertRow(vobjPayHistory, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }


        /// <summary>
        /// Based on the PK, attempts to insert or update a row into tblPayHistory
        /// </summary>
        /// <param name="vdrPayHistory">Row to update</param>
        /// <param name="rintPKRowJustInserted">Returns the PK of the data record inserted</param>
        /// <param name="rlsBLLMessage">List of messages returned from the validation process</param>
        /// <param name="rcnn">Connection used for transactional methods</param>
        /// <param name="rtrn">Transaction used for transactional methods</param>
        /// <returns>True if successful, False if not</returns>
        public bool SaveRow(dstPayHistory.tblPayHistoryRow vdrPayHistory, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;

            try
            {
                // Same insert-or-update rule as the non-transactional SaveRow, inside the caller's
                // transaction.
                if (vdrPayHistory.lngPKPayHistory > 0)
                {
                    blnSuccessful = UpdateRow(vdrPayHistory, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = InsertRow(vdrPayHistory, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Based on the PK, attempts to insert or update a row into tblPayHistory
        /// </summary>
        /// <param name="vobjPayHistory">Object to update</param>
        /// <param name="rintPKRowJustInserted">Returns the PK of the data record inserted</param>
        /// <param name="rlsBLLMessage">List of messages returned from the validation process</param>
        /// <param name="rcnn">Connection used for transactional methods</param>
        /// <param name="rtrn">Transaction used for transactional methods</param>
        /// <returns>True if successful, False if not</returns>
        public bool SaveRow(PayHistory vobjPayHistory, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            bool blnSuccessful = true;

            try
            {
                if (vobjPayHistory.lngPKPayHistory > 0)
                {
                    blnSuccessful = UpdateRow(vobjPayHistory, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = InsertRow(vobjPayHistory, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }
        #endregion
        #region Select By Foreign Key

        /// <summary>
        /// Selects All from tblPayHistory filtered on the FK
        /// </summary>
        /// <param name="vintFK">Integer parameter for the FK</param>
        /// <param name="rdtPayHistory">Table to write the select to</param>
        /// <returns>True if selection is successful, False if not</returns>
        public bool GetRowsByFKEmployee(int vintFK, ref dstPayHistory.tblPayHistoryDataTable rdtPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.SelectByFKEmployee(vintFK, ref rdtPayHistory);
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }


        /// <summary>
        /// Selects All from tblPayHistory filtered on the FK
        /// </summary>
        /// <param name="vintFK">Integer parameter for the FK</param>
        /// <param name="rdtPayHistory">Table to write the select to</param>
        /// <returns>True if selection is successful, False if not</returns>
        public bool GetRowsByFKPayFrequency(int vintFK, ref dstPayHistory.tblPayHistoryDataTable rdtPayHistory)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.SelectByFKPayFrequency(vintFK, ref rdtPayHistory);
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        #endregion 
        #region Delete By Foreign Key

        /// <summary>
        /// Deletes from tblPayHistory filtered on the FK
        /// </summary>
        /// <param name="vintFK">Integer parameter for the FK</param>
        /// <returns>True if deletion successful, False if not</returns>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.DeleteByFKEmployee(vintFK);
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }


        /// <summary>
        /// Deletes from tblPayHistory filtered on the FK
        /// </summary>
        /// <param name="vintFK">Integer parameter for the FK</param>
        /// <returns>True if deletion successful, False if not</returns>
        public bool DeleteRowsByFKPayFrequency(int vintFK)
        {
            bool blnSuccessful = true;

            clsDALPayHistory objDALPayHistoryType = new clsDALPayHistory();

            try
            {
				blnSuccessful = objDALPayHistoryType.DeleteByFKPayFrequency(vintFK);
            }

            catch (SqlException sqlError)
            {
                blnSuccessful = false;
                throw sqlError;
            }
            catch (Exception error)
            {
                blnSuccessful = false;
                throw error;
            }

            return blnSuccessful;
        }

        #endregion

        #endregion
    }
}
