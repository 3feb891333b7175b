/*
 * Copies one temp payslip additions record into a SqlCommand's parameter collection so that an
 * insert or update statement can run with it. Two SetParameter overloads produce the same
 * parameter names, SQL types and order: one reads a typed dataset row and the other reads a
 * business object. The row version replaces every null column with 0, 0d or an empty string. The
 * object version does that only for its sixteen string properties. Both add @lngPK first, and only
 * for Update. Both rethrow any failure, so a call either returns true or throws.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so one instance can fill any number of commands, and nothing carries over
    /// between calls to either overload.
    /// </summary>
    class clsDALTempPayslipAdditionsParameter
    {
        /// <summary>
        /// Method to set th paramters to use to update/insert a record into the database table
        /// </summary>
        /// <param name="rcmd">The sql command to add the parameter to</param>
        /// <param name="vdrTempPayslipAdditions">The data row with which to get the parameter data values from</param>
        /// <param name="venmSQLOperation">The enumeration to indicate which sql operation the parameters are for (Select, Update, Delete)</param>
        /// <returns>True - successfully added the parameters, False - unsuccessfull</returns>
        public bool SetParameter(ref SqlCommand rcmd, dstTempPayslipAdditions.tblTempPayslipAdditionsRow vdrTempPayslipAdditions, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Walks the row column by column in a fixed order. Before reading each typed property
            // it calls DataRow.IsNull with the column name, because a typed dataset property
            // throws when its column holds DBNull. The flag starts true and is set false only just
            // before a rethrow, so any value this method returns is true and every failure reaches
            // the caller as an exception.
            bool blnSuccessfull = true;
            // All parameter additions sit inside this try. A failure partway through leaves on the
            // command the parameters added before the failing one, because nothing removes them.
            // Since the method only adds and never clears, the command should not already hold any
            // of these names.
            try
            {
              // Only Update adds the key. Any other enumeration value skips it, so a command built
              // for another operation has no @lngPK and its SQL must not use one.
              if (venmSQLOperation==clsEnum.enmSQLOperation.Update)
              {
              // The key column is read without an IsNull check, so an Update needs a row that
              // holds a key. A DBNull key makes the typed property throw, and the catch blocks
              // below rethrow that exception.
              rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrTempPayslipAdditions.lngPKTempPayslipAdditions;
              }
              // Every column uses this pattern: if IsNull reports DBNull, a neutral value is sent
              // instead, so the database receives 0 rather than NULL. For example, a row whose
              // lngFKUser is DBNull produces @lngFKUser = 0. The column name string must match the
              // dataset column exactly, because IsNull throws for an unknown name.
              if (vdrTempPayslipAdditions.IsNull("lngFKUser"))
              {
                  // A plain int 0 matches the Int parameter type. Once written, a missing user
                  // link cannot be told apart from a stored 0.
                  rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = 0;
              }
              else
              {
              rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value =vdrTempPayslipAdditions.lngFKUser;
              }
              // Same null-to-zero rule for the pay link. It is checked separately from lngFKUser,
              // so one being null has no effect on the other.
              if (vdrTempPayslipAdditions.IsNull("lngFKPay"))
              {
                  rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = 0;
              }
              else
              {
              rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value =vdrTempPayslipAdditions.lngFKPay;
              }
              // lngPayWM is handled like the link columns: DBNull becomes 0.
              if (vdrTempPayslipAdditions.IsNull("lngPayWM"))
              {
                  rcmd.Parameters.Add("@lngPayWM", System.Data.SqlDbType.Int).Value = 0;
              }
              else
              {
              rcmd.Parameters.Add("@lngPayWM", System.Data.SqlDbType.Int).Value =vdrTempPayslipAdditions.lngPayWM;
              }
              // The employee link follows the same rule. If all four of these columns are null,
              // the command carries four Int parameters of 0.
              if (vdrTempPayslipAdditions.IsNull("lngFKEmployee"))
              {
                  rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
              }
              else
              {
              rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value =vdrTempPayslipAdditions.lngFKEmployee;
              }
              // Double columns map to SqlDbType.Float, which holds a 64-bit double. The 0d literal
              // keeps the fallback a double rather than an int.
              if (vdrTempPayslipAdditions.IsNull("dblRemainingAdditions"))
              {
                  rcmd.Parameters.Add("@dblRemainingAdditions", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRemainingAdditions", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRemainingAdditions;
              }
              // A null text column becomes an empty string, so the NVarChar parameter sends ''
              // rather than NULL. No size is set, so the parameter takes its size from the
              // assigned value.
              if (vdrTempPayslipAdditions.IsNull("strDescription1"))
              {
                  rcmd.Parameters.Add("@strDescription1", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription1", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription1;
              }
              // From here the same four columns repeat fifteen times, numbered 1 to 15:
              // description, hours, rate and amount. Each column is tested on its own, so one
              // group can mix stored and substituted values. For example, description "Overtime",
              // null hours, rate 2.5 and amount 40 send "Overtime", 0, 2.5 and 40.
              if (vdrTempPayslipAdditions.IsNull("dblNoHours1"))
              {
                  rcmd.Parameters.Add("@dblNoHours1", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours1", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours1;
              }
              // The rate is copied as stored. Nothing here relates it to the hours or the amount.
              if (vdrTempPayslipAdditions.IsNull("dblRate1"))
              {
                  rcmd.Parameters.Add("@dblRate1", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate1", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate1;
              }
              // The amount is also copied as stored rather than calculated. Any expected link
              // between hours, rate and amount must already hold in the row.
              if (vdrTempPayslipAdditions.IsNull("dblAmount1"))
              {
                  rcmd.Parameters.Add("@dblAmount1", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount1", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount1;
              }
              // Group 2 begins, with the same checks and fallbacks as group 1 and the suffix 2 on
              // both the column name and the parameter name.
              if (vdrTempPayslipAdditions.IsNull("strDescription2"))
              {
                  rcmd.Parameters.Add("@strDescription2", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription2", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription2;
              }
              // If a group has only its description filled in, its hours, rate and amount all go
              // out as 0, so the command still carries every parameter of every group.
              if (vdrTempPayslipAdditions.IsNull("dblNoHours2"))
              {
                  rcmd.Parameters.Add("@dblNoHours2", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours2", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours2;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate2"))
              {
                  rcmd.Parameters.Add("@dblRate2", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate2", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate2;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount2"))
              {
                  rcmd.Parameters.Add("@dblAmount2", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount2", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount2;
              }
              // Group 3. The suffix in the IsNull string, the parameter name and the typed
              // property must all agree. Otherwise one column's null check would decide whether
              // another column's value is sent.
              if (vdrTempPayslipAdditions.IsNull("strDescription3"))
              {
                  rcmd.Parameters.Add("@strDescription3", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription3", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription3;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours3"))
              {
                  rcmd.Parameters.Add("@dblNoHours3", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours3", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours3;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate3"))
              {
                  rcmd.Parameters.Add("@dblRate3", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate3", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate3;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount3"))
              {
                  rcmd.Parameters.Add("@dblAmount3", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount3", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount3;
              }
              if (vdrTempPayslipAdditions.IsNull("strDescription4"))
              {
                  rcmd.Parameters.Add("@strDescription4", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription4", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription4;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours4"))
              {
                  rcmd.Parameters.Add("@dblNoHours4", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours4", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours4;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate4"))
              {
                  rcmd.Parameters.Add("@dblRate4", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate4", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate4;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount4"))
              {
                  rcmd.Parameters.Add("@dblAmount4", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount4", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount4;
              }
              // Group 5 follows the same pattern. However many groups are empty, the row overload
              // still adds all fifteen groups' parameters, because no group is ever skipped.
              if (vdrTempPayslipAdditions.IsNull("strDescription5"))
              {
                  rcmd.Parameters.Add("@strDescription5", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription5", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription5;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours5"))
              {
                  rcmd.Parameters.Add("@dblNoHours5", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours5", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours5;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate5"))
              {
                  rcmd.Parameters.Add("@dblRate5", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate5", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate5;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount5"))
              {
                  rcmd.Parameters.Add("@dblAmount5", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount5", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount5;
              }
              if (vdrTempPayslipAdditions.IsNull("strDescription6"))
              {
                  rcmd.Parameters.Add("@strDescription6", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription6", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription6;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours6"))
              {
                  rcmd.Parameters.Add("@dblNoHours6", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours6", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours6;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate6"))
              {
                  rcmd.Parameters.Add("@dblRate6", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate6", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate6;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount6"))
              {
                  rcmd.Parameters.Add("@dblAmount6", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount6", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount6;
              }
              if (vdrTempPayslipAdditions.IsNull("strDescription7"))
              {
                  rcmd.Parameters.Add("@strDescription7", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription7", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription7;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours7"))
              {
                  rcmd.Parameters.Add("@dblNoHours7", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours7", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours7;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate7"))
              {
                  rcmd.Parameters.Add("@dblRate7", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate7", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate7;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount7"))
              {
                  rcmd.Parameters.Add("@dblAmount7", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount7", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount7;
              }
              // Group 8, halfway through the fifteen. Within each group the order is description,
              // hours, rate, amount, the same as in the business object overload below.
              if (vdrTempPayslipAdditions.IsNull("strDescription8"))
              {
                  rcmd.Parameters.Add("@strDescription8", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription8", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription8;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours8"))
              {
                  rcmd.Parameters.Add("@dblNoHours8", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours8", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours8;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate8"))
              {
                  rcmd.Parameters.Add("@dblRate8", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate8", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate8;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount8"))
              {
                  rcmd.Parameters.Add("@dblAmount8", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount8", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount8;
              }
              if (vdrTempPayslipAdditions.IsNull("strDescription9"))
              {
                  rcmd.Parameters.Add("@strDescription9", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription9", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription9;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours9"))
              {
                  rcmd.Parameters.Add("@dblNoHours9", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours9", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours9;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate9"))
              {
                  rcmd.Parameters.Add("@dblRate9", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate9", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate9;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount9"))
              {
                  rcmd.Parameters.Add("@dblAmount9", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount9", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount9;
              }
              // Group 10. Like every group, its description goes out as NVarChar and its three
              // numbers as Float, whether stored or substituted.
              if (vdrTempPayslipAdditions.IsNull("strDescription10"))
              {
                  rcmd.Parameters.Add("@strDescription10", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription10", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription10;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours10"))
              {
                  rcmd.Parameters.Add("@dblNoHours10", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours10", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours10;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate10"))
              {
                  rcmd.Parameters.Add("@dblRate10", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate10", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate10;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount10"))
              {
                  rcmd.Parameters.Add("@dblAmount10", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount10", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount10;
              }
              if (vdrTempPayslipAdditions.IsNull("strDescription11"))
              {
                  rcmd.Parameters.Add("@strDescription11", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription11", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription11;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours11"))
              {
                  rcmd.Parameters.Add("@dblNoHours11", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours11", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours11;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate11"))
              {
                  rcmd.Parameters.Add("@dblRate11", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate11", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate11;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount11"))
              {
                  rcmd.Parameters.Add("@dblAmount11", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount11", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount11;
              }
              if (vdrTempPayslipAdditions.IsNull("strDescription12"))
              {
                  rcmd.Parameters.Add("@strDescription12", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription12", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription12;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours12"))
              {
                  rcmd.Parameters.Add("@dblNoHours12", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours12", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours12;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate12"))
              {
                  rcmd.Parameters.Add("@dblRate12", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate12", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate12;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount12"))
              {
                  rcmd.Parameters.Add("@dblAmount12", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount12", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount12;
              }
              // Group 13. A row where only this group has data still sends groups 1 to 12 and 14
              // to 15 as empty strings and zeros.
              if (vdrTempPayslipAdditions.IsNull("strDescription13"))
              {
                  rcmd.Parameters.Add("@strDescription13", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription13", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription13;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours13"))
              {
                  rcmd.Parameters.Add("@dblNoHours13", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours13", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours13;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate13"))
              {
                  rcmd.Parameters.Add("@dblRate13", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate13", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate13;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount13"))
              {
                  rcmd.Parameters.Add("@dblAmount13", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount13", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount13;
              }
              if (vdrTempPayslipAdditions.IsNull("strDescription14"))
              {
                  rcmd.Parameters.Add("@strDescription14", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription14", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription14;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours14"))
              {
                  rcmd.Parameters.Add("@dblNoHours14", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours14", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours14;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate14"))
              {
                  rcmd.Parameters.Add("@dblRate14", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate14", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate14;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount14"))
              {
                  rcmd.Parameters.Add("@dblAmount14", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount14", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount14;
              }
              // Group 15 is the last numbered group. Neither overload has a sixteenth.
              if (vdrTempPayslipAdditions.IsNull("strDescription15"))
              {
                  rcmd.Parameters.Add("@strDescription15", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription15", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strDescription15;
              }
              if (vdrTempPayslipAdditions.IsNull("dblNoHours15"))
              {
                  rcmd.Parameters.Add("@dblNoHours15", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNoHours15", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNoHours15;
              }
              if (vdrTempPayslipAdditions.IsNull("dblRate15"))
              {
                  rcmd.Parameters.Add("@dblRate15", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblRate15", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblRate15;
              }
              if (vdrTempPayslipAdditions.IsNull("dblAmount15"))
              {
                  rcmd.Parameters.Add("@dblAmount15", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblAmount15", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblAmount15;
              }
              // After the groups come three record-level columns. Expenses falls back to 0d when
              // null.
              if (vdrTempPayslipAdditions.IsNull("dblExpenses"))
              {
                  rcmd.Parameters.Add("@dblExpenses", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblExpenses", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblExpenses;
              }
              // The non-taxable additions total is copied as stored, or as 0d when null. It is not
              // summed from the group amounts here.
              if (vdrTempPayslipAdditions.IsNull("dblNonTaxableAdditions"))
              {
                  rcmd.Parameters.Add("@dblNonTaxableAdditions", System.Data.SqlDbType.Float).Value = 0d;
              }
              else
              {
              rcmd.Parameters.Add("@dblNonTaxableAdditions", System.Data.SqlDbType.Float).Value =vdrTempPayslipAdditions.dblNonTaxableAdditions;
              }
              // The non-taxable addition name falls back to an empty string, like the
              // descriptions. It is the last parameter added, which gives 68 parameters for a
              // non-Update call and 69 for an Update: four links, remaining additions, 60 group
              // values and these three.
              if (vdrTempPayslipAdditions.IsNull("strNonTaxableAdditionName"))
              {
                  rcmd.Parameters.Add("@strNonTaxableAdditionName", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strNonTaxableAdditionName", System.Data.SqlDbType.NVarChar).Value =vdrTempPayslipAdditions.strNonTaxableAdditionName;
              }
              
                
            }
            catch(SqlException icreate)
            {
                // Setting the flag false is followed at once by a rethrow, so this value is never
                // returned.
                blnSuccessfull = false;
                // The SqlException is rethrown to the caller, which can still catch it as a
                // SqlException.
                throw(icreate);
            }
            catch(Exception icreate)
            {
                // Any other exception is rethrown the same way. Examples are a typed property
                // throwing on DBNull, such as the key on Update, or IsNull receiving an unknown
                // column name.
                blnSuccessfull = false;
                throw(icreate);
            }
            // Reached only when every parameter has been added, so the result here is always true.
            return blnSuccessfull;
        }

        /// <summary>
        /// Method to set the parameters to use to update/insert a record into the database table
        /// </summary>
        /// <param name="rcmd">The sql command to add the parameter to</param>
        /// <param name="vobjTempPayslipAdditions">The business object with which to get the parameter data values from</param>
        /// <param name="venmSQLOperation">The enumeration to indicate which sql operation the parameters are for (Select, Update, Delete)</param>
        /// <returns>True - successfully added the parameters, False - unsuccessfull</returns>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.TempPayslipAdditions vobjTempPayslipAdditions, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Adds the same names and SqlDbTypes in the same order as the row overload, so command
            // text written for one works with the other. It has no substitution step for the
            // numeric properties, which are sent exactly as the object holds them. Only the
            // sixteen string properties, fifteen descriptions and one name, are checked for null.
            // The flag follows the same rule as in the row overload: a returned value is always
            // true.
            bool blnSuccessfull = true;
            // As in the row overload, a failure partway through leaves the parameters already
            // added on the command.
            try
            {
                // Same rule as the row overload: only Update adds the key, and every other
                // operation value leaves it off.
                if (venmSQLOperation==clsEnum.enmSQLOperation.Update)
                {
                  // The key value is not checked, so on Update whatever key the object carries,
                  // including 0, is sent as @lngPK.
                  rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjTempPayslipAdditions.lngPKTempPayslipAdditions;
                }
              // The four Int links go straight across with no check. A 0 here is whatever the
              // object held, not a substituted fallback.
              rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value =vobjTempPayslipAdditions.lngFKUser;
              rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value =vobjTempPayslipAdditions.lngFKPay;
              rcmd.Parameters.Add("@lngPayWM", System.Data.SqlDbType.Int).Value =vobjTempPayslipAdditions.lngPayWM;
              rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value =vobjTempPayslipAdditions.lngFKEmployee;
              // Remaining additions is sent as a Float exactly as stored on the object.
              rcmd.Parameters.Add("@dblRemainingAdditions", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRemainingAdditions;
              // A null description becomes an empty string, as in the row overload, so both paths
              // write '' for a missing description. A non-null value, even an empty one, is passed
              // through unchanged.
              if (vobjTempPayslipAdditions.strDescription1 == null)
              {
                  rcmd.Parameters.Add("@strDescription1", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription1", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription1;
              }
              // The hours, rate and amount of each group are copied directly. For example, an
              // object with hours 8, rate 12.5 and amount 0 sends exactly those three values, with
              // no recalculation.
              rcmd.Parameters.Add("@dblNoHours1", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours1;
              rcmd.Parameters.Add("@dblRate1", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate1;
              rcmd.Parameters.Add("@dblAmount1", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount1;
              // Group 2 starts. Each group's description gets its own null check, so a null in one
              // group never affects another.
              if (vobjTempPayslipAdditions.strDescription2 == null)
              {
                  rcmd.Parameters.Add("@strDescription2", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription2", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription2;
              }
              rcmd.Parameters.Add("@dblNoHours2", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours2;
              rcmd.Parameters.Add("@dblRate2", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate2;
              rcmd.Parameters.Add("@dblAmount2", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount2;
              // Group 3 follows the same order as the row overload: description, hours, rate,
              // amount.
              if (vobjTempPayslipAdditions.strDescription3 == null)
              {
                  rcmd.Parameters.Add("@strDescription3", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription3", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription3;
              }
              rcmd.Parameters.Add("@dblNoHours3", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours3;
              rcmd.Parameters.Add("@dblRate3", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate3;
              rcmd.Parameters.Add("@dblAmount3", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount3;
              if (vobjTempPayslipAdditions.strDescription4 == null)
              {
                  rcmd.Parameters.Add("@strDescription4", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription4", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription4;
              }
              rcmd.Parameters.Add("@dblNoHours4", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours4;
              rcmd.Parameters.Add("@dblRate4", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate4;
              rcmd.Parameters.Add("@dblAmount4", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount4;
              if (vobjTempPayslipAdditions.strDescription5 == null)
              {
                  rcmd.Parameters.Add("@strDescription5", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription5", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription5;
              }
              rcmd.Parameters.Add("@dblNoHours5", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours5;
              rcmd.Parameters.Add("@dblRate5", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate5;
              rcmd.Parameters.Add("@dblAmount5", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount5;
              if (vobjTempPayslipAdditions.strDescription6 == null)
              {
                  rcmd.Parameters.Add("@strDescription6", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription6", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription6;
              }
              rcmd.Parameters.Add("@dblNoHours6", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours6;
              rcmd.Parameters.Add("@dblRate6", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate6;
              rcmd.Parameters.Add("@dblAmount6", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount6;
              if (vobjTempPayslipAdditions.strDescription7 == null)
              {
                  rcmd.Parameters.Add("@strDescription7", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription7", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription7;
              }
              rcmd.Parameters.Add("@dblNoHours7", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours7;
              rcmd.Parameters.Add("@dblRate7", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate7;
              rcmd.Parameters.Add("@dblAmount7", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount7;
              // Group 8. Like every group, it is always added, so an object with no additions
              // still yields all sixty group parameters.
              if (vobjTempPayslipAdditions.strDescription8 == null)
              {
                  rcmd.Parameters.Add("@strDescription8", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription8", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription8;
              }
              rcmd.Parameters.Add("@dblNoHours8", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours8;
              rcmd.Parameters.Add("@dblRate8", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate8;
              rcmd.Parameters.Add("@dblAmount8", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount8;
              if (vobjTempPayslipAdditions.strDescription9 == null)
              {
                  rcmd.Parameters.Add("@strDescription9", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription9", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription9;
              }
              rcmd.Parameters.Add("@dblNoHours9", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours9;
              rcmd.Parameters.Add("@dblRate9", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate9;
              rcmd.Parameters.Add("@dblAmount9", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount9;
              if (vobjTempPayslipAdditions.strDescription10 == null)
              {
                  rcmd.Parameters.Add("@strDescription10", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription10", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription10;
              }
              rcmd.Parameters.Add("@dblNoHours10", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours10;
              rcmd.Parameters.Add("@dblRate10", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate10;
              rcmd.Parameters.Add("@dblAmount10", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount10;
              if (vobjTempPayslipAdditions.strDescription11 == null)
              {
                  rcmd.Parameters.Add("@strDescription11", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription11", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription11;
              }
              rcmd.Parameters.Add("@dblNoHours11", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours11;
              rcmd.Parameters.Add("@dblRate11", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate11;
              rcmd.Parameters.Add("@dblAmount11", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount11;
              if (vobjTempPayslipAdditions.strDescription12 == null)
              {
                  rcmd.Parameters.Add("@strDescription12", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription12", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription12;
              }
              rcmd.Parameters.Add("@dblNoHours12", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours12;
              rcmd.Parameters.Add("@dblRate12", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate12;
              rcmd.Parameters.Add("@dblAmount12", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount12;
              // Group 13 uses the same NVarChar and Float types as its counterpart in the row
              // overload.
              if (vobjTempPayslipAdditions.strDescription13 == null)
              {
                  rcmd.Parameters.Add("@strDescription13", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription13", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription13;
              }
              rcmd.Parameters.Add("@dblNoHours13", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours13;
              rcmd.Parameters.Add("@dblRate13", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate13;
              rcmd.Parameters.Add("@dblAmount13", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount13;
              if (vobjTempPayslipAdditions.strDescription14 == null)
              {
                  rcmd.Parameters.Add("@strDescription14", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription14", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription14;
              }
              rcmd.Parameters.Add("@dblNoHours14", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours14;
              rcmd.Parameters.Add("@dblRate14", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate14;
              rcmd.Parameters.Add("@dblAmount14", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount14;
              // Group 15, the last group.
              if (vobjTempPayslipAdditions.strDescription15 == null)
              {
                  rcmd.Parameters.Add("@strDescription15", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strDescription15", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strDescription15;
              }
              rcmd.Parameters.Add("@dblNoHours15", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNoHours15;
              rcmd.Parameters.Add("@dblRate15", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblRate15;
              rcmd.Parameters.Add("@dblAmount15", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblAmount15;
              // Expenses and non-taxable additions are copied without checks, as Float.
              rcmd.Parameters.Add("@dblExpenses", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblExpenses;
              rcmd.Parameters.Add("@dblNonTaxableAdditions", System.Data.SqlDbType.Float).Value =vobjTempPayslipAdditions.dblNonTaxableAdditions;
              // The last parameter and the last string check: a null name is sent as an empty
              // string, which brings the total to 68 parameters, or 69 with the Update key.
              if (vobjTempPayslipAdditions.strNonTaxableAdditionName == null)
              {
                  rcmd.Parameters.Add("@strNonTaxableAdditionName", System.Data.SqlDbType.NVarChar).Value = "";
              }
              else
              {
              rcmd.Parameters.Add("@strNonTaxableAdditionName", System.Data.SqlDbType.NVarChar).Value =vobjTempPayslipAdditions.strNonTaxableAdditionName;
              }
            }
            catch(SqlException icreate)
            {
                // Never returned, because the next statement rethrows the SqlException to the
                // caller.
                blnSuccessfull = false;
                throw(icreate);
            }
            catch(Exception icreate)
            {
                // Any other exception is rethrown in the same way, so a failure never results in a
                // false return.
                blnSuccessfull = false;
                throw(icreate);
            }
            // Reached only after all parameters have been added, so the result here is always
            // true.
            return blnSuccessfull;
        }
    }
}
