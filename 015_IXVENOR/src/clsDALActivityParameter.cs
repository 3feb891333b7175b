using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    class clsDALActivityParameter
    {
        /// <summary>
        /// Set the stored procedure parameters from the Activity row
        /// </summary>

        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstActivity.tblActivityRow vdrActivity, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Starts true and is returned only after every parameter was added; a failure leaves
            // through a rethrow instead, so callers see either true or an exception, never false.
            // Parameters added before a failing step stay on the command.
            bool blnResult = true;
            try
            {
                // Only Update sends the primary key; for any other operation value lngPKActivity
                // is not read at all and @lngPK is not added.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // Parameters.Add appends, so the command should arrive without these names;
                    // passing the same command to a second call adds every name again.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrActivity.lngPKActivity;
                }
                // Each column is tested with IsNull before its typed property is read, because a
                // typed DataSet getter throws StrongTypingException when the stored value is
                // DBNull. A null column is replaced by a fixed default instead of DBNull, so a
                // null lngFKLUActivityType is sent as 0 and the procedure cannot tell it from a
                // stored 0.
                if(vdrActivity.IsNull("lngFKLUActivityType"))
                {
                    rcmd.Parameters.Add("@lngFKLUActivityType", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUActivityType", System.Data.SqlDbType.Int).Value = vdrActivity.lngFKLUActivityType;
                }
                // For example, a row whose lngFKLUPayFrequency is DBNull sends
                // @lngFKLUPayFrequency = 0, while a row holding 3 sends 3.
                if(vdrActivity.IsNull("lngFKLUPayFrequency"))
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = vdrActivity.lngFKLUPayFrequency;
                }
                // The foreign key columns that follow use the same rule: 0 when null, otherwise
                // the row value as it stands.
                if(vdrActivity.IsNull("lngFKCreatedBy"))
                {
                    rcmd.Parameters.Add("@lngFKCreatedBy", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCreatedBy", System.Data.SqlDbType.Int).Value = vdrActivity.lngFKCreatedBy;
                }
                if(vdrActivity.IsNull("lngFKAssignedTo"))
                {
                    rcmd.Parameters.Add("@lngFKAssignedTo", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKAssignedTo", System.Data.SqlDbType.Int).Value = vdrActivity.lngFKAssignedTo;
                }
                if(vdrActivity.IsNull("lngFKOwner"))
                {
                    rcmd.Parameters.Add("@lngFKOwner", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKOwner", System.Data.SqlDbType.Int).Value = vdrActivity.lngFKOwner;
                }
                // The lngenm columns are sent as plain Int values with no check against any enum,
                // so whatever integer the row holds reaches the procedure unchanged.
                if(vdrActivity.IsNull("lngenmAction"))
                {
                    rcmd.Parameters.Add("@lngenmAction", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmAction", System.Data.SqlDbType.Int).Value = vdrActivity.lngenmAction;
                }
                if(vdrActivity.IsNull("lngenmProgress"))
                {
                    rcmd.Parameters.Add("@lngenmProgress", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmProgress", System.Data.SqlDbType.Int).Value = vdrActivity.lngenmProgress;
                }
                if(vdrActivity.IsNull("lngenmState"))
                {
                    rcmd.Parameters.Add("@lngenmState", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmState", System.Data.SqlDbType.Int).Value = vdrActivity.lngenmState;
                }
                // Null strings are sent as "", so the procedure receives an empty string rather
                // than NULL. No size is given, so SqlClient takes the parameter length from the
                // value.
                if(vdrActivity.IsNull("strSubject"))
                {
                    rcmd.Parameters.Add("@strSubject", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSubject", System.Data.SqlDbType.NVarChar).Value = vdrActivity.strSubject;
                }
                // The description goes out as NText, unlike the NVarChar subject, and uses the
                // same empty string default.
                if(vdrActivity.IsNull("strDescription"))
                {
                    rcmd.Parameters.Add("@strDescription", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDescription", System.Data.SqlDbType.NText).Value = vdrActivity.strDescription;
                }
                // Every null DateTime column in this method gets
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE. SqlDbType.DateTime accepts only years
                // 1753 through 9999, so a value outside that range fails when the command runs,
                // not here.
                if(vdrActivity.IsNull("dtmDueDate"))
                {
                    rcmd.Parameters.Add("@dtmDueDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDueDate", System.Data.SqlDbType.DateTime).Value = vdrActivity.dtmDueDate;
                }
                // A null bit column is sent as false, so it cannot be told apart from a stored
                // false.
                if(vdrActivity.IsNull("blnRecurringActivity"))
                {
                    rcmd.Parameters.Add("@blnRecurringActivity", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnRecurringActivity", System.Data.SqlDbType.Bit).Value = vdrActivity.blnRecurringActivity;
                }
                // SqlDbType.Float maps to a C# double; the 0d literal keeps the default a double,
                // so a null duration arrives as 0.0.
                if(vdrActivity.IsNull("dblEstimatedDuration"))
                {
                    rcmd.Parameters.Add("@dblEstimatedDuration", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEstimatedDuration", System.Data.SqlDbType.Float).Value = vdrActivity.dblEstimatedDuration;
                }
                if(vdrActivity.IsNull("dblActualDuration"))
                {
                    rcmd.Parameters.Add("@dblActualDuration", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblActualDuration", System.Data.SqlDbType.Float).Value = vdrActivity.dblActualDuration;
                }
                // Actual start and end follow the same date default, so an activity with no start
                // recorded still sends a date.
                if(vdrActivity.IsNull("dtmActualStart"))
                {
                    rcmd.Parameters.Add("@dtmActualStart", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmActualStart", System.Data.SqlDbType.DateTime).Value = vdrActivity.dtmActualStart;
                }
                if(vdrActivity.IsNull("dtmActualEnd"))
                {
                    rcmd.Parameters.Add("@dtmActualEnd", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmActualEnd", System.Data.SqlDbType.DateTime).Value = vdrActivity.dtmActualEnd;
                }
                // CreatedOn and ModifiedOn are copied from the row as they are; this method does
                // not stamp the current time on either.
                if(vdrActivity.IsNull("dtmCreatedOn"))
                {
                    rcmd.Parameters.Add("@dtmCreatedOn", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmCreatedOn", System.Data.SqlDbType.DateTime).Value = vdrActivity.dtmCreatedOn;
                }
                if(vdrActivity.IsNull("dtmModifiedOn"))
                {
                    rcmd.Parameters.Add("@dtmModifiedOn", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmModifiedOn", System.Data.SqlDbType.DateTime).Value = vdrActivity.dtmModifiedOn;
                }
                // The activity group key defaults to 0 like the other foreign keys.
                if(vdrActivity.IsNull("lngFKLUActivityGroup"))
                {
                    rcmd.Parameters.Add("@lngFKLUActivityGroup", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUActivityGroup", System.Data.SqlDbType.Int).Value = vdrActivity.lngFKLUActivityGroup;
                }
                // The recurrence fields (type, day of week, week in month, day in month) are each
                // sent as 0 when null, with no range check on their values.
                if(vdrActivity.IsNull("lngenmRecurringType"))
                {
                    rcmd.Parameters.Add("@lngenmRecurringType", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmRecurringType", System.Data.SqlDbType.Int).Value = vdrActivity.lngenmRecurringType;
                }
                if(vdrActivity.IsNull("lngenmDayOfWeek"))
                {
                    rcmd.Parameters.Add("@lngenmDayOfWeek", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmDayOfWeek", System.Data.SqlDbType.Int).Value = vdrActivity.lngenmDayOfWeek;
                }
                if(vdrActivity.IsNull("lngenmWeekInMonth"))
                {
                    rcmd.Parameters.Add("@lngenmWeekInMonth", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmWeekInMonth", System.Data.SqlDbType.Int).Value = vdrActivity.lngenmWeekInMonth;
                }
                if(vdrActivity.IsNull("lngDayInMonth"))
                {
                    rcmd.Parameters.Add("@lngDayInMonth", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngDayInMonth", System.Data.SqlDbType.Int).Value = vdrActivity.lngDayInMonth;
                }
                // lngPayWM follows the same rule of 0 when null.
                if(vdrActivity.IsNull("lngPayWM"))
                {
                    rcmd.Parameters.Add("@lngPayWM", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPayWM", System.Data.SqlDbType.Int).Value = vdrActivity.lngPayWM;
                }
                // The payslip date uses the same date default as the other DateTime columns.
                if(vdrActivity.IsNull("dtmPayslipDate"))
                {
                    rcmd.Parameters.Add("@dtmPayslipDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPayslipDate", System.Data.SqlDbType.DateTime).Value = vdrActivity.dtmPayslipDate;
                }
                // Like strSubject, strTaxYear becomes "" when null.
                if(vdrActivity.IsNull("strTaxYear"))
                {
                    rcmd.Parameters.Add("@strTaxYear", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTaxYear", System.Data.SqlDbType.NVarChar).Value = vdrActivity.strTaxYear;
                }
                // The two dtmTime durations are DateTime columns rather than numbers, so a null
                // one gets the same date default, not zero.
                if(vdrActivity.IsNull("dtmTimeEstimatedDuration"))
                {
                    rcmd.Parameters.Add("@dtmTimeEstimatedDuration", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmTimeEstimatedDuration", System.Data.SqlDbType.DateTime).Value = vdrActivity.dtmTimeEstimatedDuration;
                }
                if(vdrActivity.IsNull("dtmTimeActualDuration"))
                {
                    rcmd.Parameters.Add("@dtmTimeActualDuration", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmTimeActualDuration", System.Data.SqlDbType.DateTime).Value = vdrActivity.dtmTimeActualDuration;
                }
                // Last parameter added; the object overload must end with the same name so the two
                // parameter lists stay matched.
                if(vdrActivity.IsNull("lngFKActivityPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKActivityPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKActivityPreviousYear", System.Data.SqlDbType.Int).Value = vdrActivity.lngFKActivityPreviousYear;
                }

            }
            catch (SqlException e_sql)
            {
				// Both catch blocks rethrow the caught exception, so a SqlException or any other
				// error reaches the caller. DataRow.IsNull raises an ArgumentException when the
				// column name is not in the table. Setting blnResult here has no effect on the
				// result, since the method leaves by the throw.
				blnResult = false;
                throw e_sql;
            }
            catch (Exception e)
            {
				blnResult = false;
                throw e;
            }
            // Reached only when no exception occurred, so the value returned here is true.
            return blnResult;
        }
        /// <summary>
        /// Set the stored procedure parameters from the Activity object
        /// </summary>

        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.Activity vobjActivity, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Same contract as the row overload: true on success, exceptions propagate, and
            // parameters already added stay on the command.
            bool blnResult = true;
            try
            {
                // As in the row overload, only Update adds @lngPK, read from
                // vobjActivity.lngPKActivity.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjActivity.lngPKActivity;
                }
                // Members other than the three strings go straight into Value with no null test.
                // Unlike the row overload, no default is substituted here, so a 0 or a default
                // date reaches the procedure only if the object already holds it.
                rcmd.Parameters.Add("@lngFKLUActivityType", System.Data.SqlDbType.Int).Value = vobjActivity.lngFKLUActivityType;
                rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = vobjActivity.lngFKLUPayFrequency;
                rcmd.Parameters.Add("@lngFKCreatedBy", System.Data.SqlDbType.Int).Value = vobjActivity.lngFKCreatedBy;
                rcmd.Parameters.Add("@lngFKAssignedTo", System.Data.SqlDbType.Int).Value = vobjActivity.lngFKAssignedTo;
                rcmd.Parameters.Add("@lngFKOwner", System.Data.SqlDbType.Int).Value = vobjActivity.lngFKOwner;
                rcmd.Parameters.Add("@lngenmAction", System.Data.SqlDbType.Int).Value = vobjActivity.lngenmAction;
                rcmd.Parameters.Add("@lngenmProgress", System.Data.SqlDbType.Int).Value = vobjActivity.lngenmProgress;
                rcmd.Parameters.Add("@lngenmState", System.Data.SqlDbType.Int).Value = vobjActivity.lngenmState;
                // Only strSubject, strDescription and strTaxYear are null-tested; each becomes ""
                // when null, matching what the row overload sends for a DBNull string.
                if(vobjActivity.strSubject == null)
                {
                    rcmd.Parameters.Add("@strSubject", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSubject", System.Data.SqlDbType.NVarChar).Value = vobjActivity.strSubject;
                }
                if(vobjActivity.strDescription == null)
                {
                    // NText again for the description, so both overloads give the parameter the
                    // same type.
                    rcmd.Parameters.Add("@strDescription", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDescription", System.Data.SqlDbType.NText).Value = vobjActivity.strDescription;
                }
                // Dates are sent exactly as the object holds them, so a DateTime outside the 1753
                // to 9999 range fails at execution time.
                rcmd.Parameters.Add("@dtmDueDate", System.Data.SqlDbType.DateTime).Value = vobjActivity.dtmDueDate;
                rcmd.Parameters.Add("@blnRecurringActivity", System.Data.SqlDbType.Bit).Value = vobjActivity.blnRecurringActivity;
                rcmd.Parameters.Add("@dblEstimatedDuration", System.Data.SqlDbType.Float).Value = vobjActivity.dblEstimatedDuration;
                rcmd.Parameters.Add("@dblActualDuration", System.Data.SqlDbType.Float).Value = vobjActivity.dblActualDuration;
                rcmd.Parameters.Add("@dtmActualStart", System.Data.SqlDbType.DateTime).Value = vobjActivity.dtmActualStart;
                rcmd.Parameters.Add("@dtmActualEnd", System.Data.SqlDbType.DateTime).Value = vobjActivity.dtmActualEnd;
                rcmd.Parameters.Add("@dtmCreatedOn", System.Data.SqlDbType.DateTime).Value = vobjActivity.dtmCreatedOn;
                rcmd.Parameters.Add("@dtmModifiedOn", System.Data.SqlDbType.DateTime).Value = vobjActivity.dtmModifiedOn;
                // The recurrence and pay fields keep the same names and order as in the row
                // overload; changing one list without the other makes the two paths send different
                // parameters.
                rcmd.Parameters.Add("@lngFKLUActivityGroup", System.Data.SqlDbType.Int).Value = vobjActivity.lngFKLUActivityGroup;
                rcmd.Parameters.Add("@lngenmRecurringType", System.Data.SqlDbType.Int).Value = vobjActivity.lngenmRecurringType;
                rcmd.Parameters.Add("@lngenmDayOfWeek", System.Data.SqlDbType.Int).Value = vobjActivity.lngenmDayOfWeek;
                rcmd.Parameters.Add("@lngenmWeekInMonth", System.Data.SqlDbType.Int).Value = vobjActivity.lngenmWeekInMonth;
                rcmd.Parameters.Add("@lngDayInMonth", System.Data.SqlDbType.Int).Value = vobjActivity.lngDayInMonth;
                rcmd.Parameters.Add("@lngPayWM", System.Data.SqlDbType.Int).Value = vobjActivity.lngPayWM;
                rcmd.Parameters.Add("@dtmPayslipDate", System.Data.SqlDbType.DateTime).Value = vobjActivity.dtmPayslipDate;
                // The tax year gets the same empty string default as in the row overload.
                if(vobjActivity.strTaxYear == null)
                {
                    rcmd.Parameters.Add("@strTaxYear", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTaxYear", System.Data.SqlDbType.NVarChar).Value = vobjActivity.strTaxYear;
                }
                // The two duration values are DateTime members here as well, matching the DateTime
                // parameter type.
                rcmd.Parameters.Add("@dtmTimeEstimatedDuration", System.Data.SqlDbType.DateTime).Value = vobjActivity.dtmTimeEstimatedDuration;
                rcmd.Parameters.Add("@dtmTimeActualDuration", System.Data.SqlDbType.DateTime).Value = vobjActivity.dtmTimeActualDuration;
                // Closes the list with the same name as the row overload's last parameter.
                rcmd.Parameters.Add("@lngFKActivityPreviousYear", System.Data.SqlDbType.Int).Value = vobjActivity.lngFKActivityPreviousYear;

            }
            catch (SqlException e_sql)
            {
				// As above, the rethrow means the false assigned here is never returned.
				blnResult = false;
                throw e_sql;
            }
            catch (Exception e)
            {
				blnResult = false;
                throw e;
            }
            // Reached only after every parameter was added, so the result is true.
            return blnResult;
        }
    }
}
