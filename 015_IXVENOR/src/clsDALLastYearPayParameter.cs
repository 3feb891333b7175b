/*
 * Turns one LastYearPay record into the parameters of a SqlCommand for an insert or update. Two
 * SetParameter overloads share one layout. The first reads a typed dataset row and tests each
 * column with IsNull. The second reads a LastYearPay list object and compares each member with
 * null. Both add @lngPK first, but only for an Update, and then the same 27 column parameters in
 * the same order, so an Insert command ends with 27 parameters and an Update command with 28. The
 * row overload replaces absent values instead of sending DBNull: 0 for Int and Float, false for
 * Bit, an empty string for NVarChar and clsDefaultColumnValues.dtm_DEFAULT_VALUE for DateTime.
 */
using System;

namespace IXVENOR
{
    /// <summary>
    /// Summary description for parameters.
    /// </summary>
    class clsDALLastYearPayParameter
    {
        #region Other Methods
        /// <summary>
        /// Row overload: reads each column of vdrLastYearPay and appends one typed parameter per
        /// column to rcmd, which is changed in place. Parameters are only added, never cleared or
        /// replaced, so a second call on the same command adds a second set with the same names.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd,
            IXVENOR.Datasets.Standard.dstLastYearPay.tblLastYearPayRow vdrLastYearPay, 
            clsEnum.enmSQLOperation venmSQLOperation)
        {

            // True on every normal exit; errors reach the caller as exceptions.
            bool vblnRetval = true;

            try
            {
                

                // The key goes out as @lngPK, while every other parameter is named after its
                // column. Only Update sends it, and it is added before the columns, so in an
                // Update it is the first entry in the collection.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK",System.Data.SqlDbType.Int).Value = vdrLastYearPay.lngPKLastYearPay;
                }

                // Each column is tested with IsNull before its property is read, because the
                // typed-row getter throws on DBNull. A null employee link is sent as 0, so the
                // statement cannot tell a missing link from a key of 0.
                if ( vdrLastYearPay.IsNull("lngFKEmployee")) {
                    rcmd.Parameters.Add("@lngFKEmployee",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngFKEmployee",System.Data.SqlDbType.Int).Value  = vdrLastYearPay.lngFKEmployee  ;
                }
                // Every lngFK column below is an Int: a stored key is passed unchanged and DBNull
                // becomes 0.
                if ( vdrLastYearPay.IsNull("lngFKLUPayFrequency")) {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency",System.Data.SqlDbType.Int).Value  = vdrLastYearPay.lngFKLUPayFrequency  ;
                }
                // Worked case: lngTaxWM holding DBNull goes out as @lngTaxWM = 0, and a stored 3
                // goes out as 3.
                if ( vdrLastYearPay.IsNull("lngTaxWM")) {
                    rcmd.Parameters.Add("@lngTaxWM",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngTaxWM",System.Data.SqlDbType.Int).Value  = vdrLastYearPay.lngTaxWM  ;
                }
                // DateTime columns fall back to clsDefaultColumnValues.dtm_DEFAULT_VALUE instead
                // of 0 or DBNull. The same rule applies to dtmPayDate and to both PIW dates below.
                if ( vdrLastYearPay.IsNull("dtmPayDate")) {
                    rcmd.Parameters.Add("@dtmPayDate",System.Data.SqlDbType.DateTime).Value  = clsDefaultColumnValues.dtm_DEFAULT_VALUE ;
                } else {
                    rcmd.Parameters.Add("@dtmPayDate",System.Data.SqlDbType.DateTime).Value  = vdrLastYearPay.dtmPayDate  ;
                }
                // Float columns use the double literal 0d as their default, so the boxed value is
                // already a double, the .NET type for SqlDbType.Float. Every dbl column in this
                // overload follows this pattern.
                if ( vdrLastYearPay.IsNull("dblGrossPay")) {
                    rcmd.Parameters.Add("@dblGrossPay",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblGrossPay",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblGrossPay  ;
                }
                if ( vdrLastYearPay.IsNull("dtmStartPIWDate")) {
                    rcmd.Parameters.Add("@dtmStartPIWDate",System.Data.SqlDbType.DateTime).Value  = clsDefaultColumnValues.dtm_DEFAULT_VALUE ;
                } else {
                    rcmd.Parameters.Add("@dtmStartPIWDate",System.Data.SqlDbType.DateTime).Value  = vdrLastYearPay.dtmStartPIWDate  ;
                }
                if ( vdrLastYearPay.IsNull("dtmEndPIWDate")) {
                    rcmd.Parameters.Add("@dtmEndPIWDate",System.Data.SqlDbType.DateTime).Value  = clsDefaultColumnValues.dtm_DEFAULT_VALUE ;
                } else {
                    rcmd.Parameters.Add("@dtmEndPIWDate",System.Data.SqlDbType.DateTime).Value  = vdrLastYearPay.dtmEndPIWDate  ;
                }
                // dblTotalNumberOfWeeks and dblAverageHours follow the Float rule: DBNull becomes
                // 0.0.
                if ( vdrLastYearPay.IsNull("dblTotalNumberOfWeeks")) {
                    rcmd.Parameters.Add("@dblTotalNumberOfWeeks",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblTotalNumberOfWeeks",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblTotalNumberOfWeeks  ;
                }
                // lngWaitingDays is an Int column; DBNull sends 0.
                if ( vdrLastYearPay.IsNull("lngWaitingDays")) {
                    rcmd.Parameters.Add("@lngWaitingDays",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngWaitingDays",System.Data.SqlDbType.Int).Value  = vdrLastYearPay.lngWaitingDays  ;
                }
                if ( vdrLastYearPay.IsNull("dblAverageHours")) {
                    rcmd.Parameters.Add("@dblAverageHours",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblAverageHours",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblAverageHours  ;
                }
                // This Bit column defaults to false when DBNull, so an unset flag is stored the
                // same as an explicit false.
                if ( vdrLastYearPay.IsNull("blnSSPNotDue")) {
                    rcmd.Parameters.Add("@blnSSPNotDue",System.Data.SqlDbType.Bit).Value  = false  ;
                } else {
                    rcmd.Parameters.Add("@blnSSPNotDue",System.Data.SqlDbType.Bit).Value  = vdrLastYearPay.blnSSPNotDue  ;
                }
                // The reason text defaults to an empty string, so the statement sees a missing
                // reason and an empty one as the same value.
                if ( vdrLastYearPay.IsNull("strSSPNotDueReason")) {
                    rcmd.Parameters.Add("@strSSPNotDueReason",System.Data.SqlDbType.NVarChar).Value  = ""  ;
                } else {
                    rcmd.Parameters.Add("@strSSPNotDueReason",System.Data.SqlDbType.NVarChar).Value  = vdrLastYearPay.strSSPNotDueReason  ;
                }
                if ( vdrLastYearPay.IsNull("dblAverageWeeklyEarnings")) {
                    rcmd.Parameters.Add("@dblAverageWeeklyEarnings",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblAverageWeeklyEarnings",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblAverageWeeklyEarnings  ;
                }
                // The dblOptOut columns from here through dblOptOutErNICReinvestment are all
                // Float, and each one sends 0d when its column is DBNull.
                if ( vdrLastYearPay.IsNull("dblOptOutEeContributions")) {
                    rcmd.Parameters.Add("@dblOptOutEeContributions",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutEeContributions",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutEeContributions  ;
                }
                if ( vdrLastYearPay.IsNull("dblOptOutErContribs")) {
                    rcmd.Parameters.Add("@dblOptOutErContribs",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutErContribs",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutErContribs  ;
                }
                if ( vdrLastYearPay.IsNull("dblOptOutAVCContributions")) {
                    rcmd.Parameters.Add("@dblOptOutAVCContributions",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutAVCContributions",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutAVCContributions  ;
                }
                if ( vdrLastYearPay.IsNull("dblOptOutGovContributions")) {
                    rcmd.Parameters.Add("@dblOptOutGovContributions",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutGovContributions",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutGovContributions  ;
                }
                if ( vdrLastYearPay.IsNull("dblOptOutEeSalSac")) {
                    rcmd.Parameters.Add("@dblOptOutEeSalSac",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutEeSalSac",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutEeSalSac  ;
                }
                if ( vdrLastYearPay.IsNull("dblOptOutSalSacAVC")) {
                    rcmd.Parameters.Add("@dblOptOutSalSacAVC",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutSalSacAVC",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutSalSacAVC  ;
                }
                if ( vdrLastYearPay.IsNull("dblOptOutErNICSaving")) {
                    rcmd.Parameters.Add("@dblOptOutErNICSaving",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutErNICSaving",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutErNICSaving  ;
                }
                if ( vdrLastYearPay.IsNull("dblOptOutErNICReinvestment")) {
                    rcmd.Parameters.Add("@dblOptOutErNICReinvestment",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutErNICReinvestment",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutErNICReinvestment  ;
                }
                if ( vdrLastYearPay.IsNull("dblQualifyingEarnings")) {
                    rcmd.Parameters.Add("@dblQualifyingEarnings",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblQualifyingEarnings",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblQualifyingEarnings  ;
                }
                // Two lngLastYears keys follow. Each is an Int that is passed unchanged when
                // present and sent as 0 when DBNull.
                if ( vdrLastYearPay.IsNull("lngLastYearsFKCompany")) {
                    rcmd.Parameters.Add("@lngLastYearsFKCompany",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngLastYearsFKCompany",System.Data.SqlDbType.Int).Value  = vdrLastYearPay.lngLastYearsFKCompany  ;
                }
                if ( vdrLastYearPay.IsNull("lngLastYearsFKEmployee")) {
                    rcmd.Parameters.Add("@lngLastYearsFKEmployee",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngLastYearsFKEmployee",System.Data.SqlDbType.Int).Value  = vdrLastYearPay.lngLastYearsFKEmployee  ;
                }
                // This enm column is sent as its Int value; DBNull maps to 0.
                if ( vdrLastYearPay.IsNull("lngenmStatutoryAbsenceInFinalPeriod")) {
                    rcmd.Parameters.Add("@lngenmStatutoryAbsenceInFinalPeriod",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngenmStatutoryAbsenceInFinalPeriod",System.Data.SqlDbType.Int).Value  = vdrLastYearPay.lngenmStatutoryAbsenceInFinalPeriod  ;
                }
                // The previous-year link defaults to 0, like the other keys.
                if ( vdrLastYearPay.IsNull("lngFKLastYearPayPreviousYear")) {
                    rcmd.Parameters.Add("@lngFKLastYearPayPreviousYear",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngFKLastYearPayPreviousYear",System.Data.SqlDbType.Int).Value  = vdrLastYearPay.lngFKLastYearPayPreviousYear  ;
                }
                // dblOptOutEENICSaving is added last, after the key columns, not beside the other
                // dblOptOut columns. The object overload keeps the same position, so both produce
                // the same parameter order.
                if ( vdrLastYearPay.IsNull("dblOptOutEENICSaving")) {
                    rcmd.Parameters.Add("@dblOptOutEENICSaving",System.Data.SqlDbType.Float).Value  = 0d  ;
                } else {
                    rcmd.Parameters.Add("@dblOptOutEENICSaving",System.Data.SqlDbType.Float).Value  = vdrLastYearPay.dblOptOutEENICSaving  ;
                }


            }
            catch (System.Data.SqlClient.SqlException Sqlex)
            {
                // Both catch branches pass the caught exception back to the caller, so a failure
                // never comes back as a false result.
                vblnRetval = false;
                throw Sqlex;
            }
            catch (Exception Ex)
            {
                vblnRetval = false;
                throw Ex;
            }

            // Reached only after all parameters were added.
            return vblnRetval;
        }


        /// <summary>
        /// Object overload: the same 27 columns, read from a LastYearPay list object. An absent
        /// value is a C# null instead of DBNull, so each member is compared with null before use.
        /// Names, SqlDbTypes and order match the row overload.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd,
            IXVENOR.Lists.Table.LastYearPay vobjLastYearPay,
            clsEnum.enmSQLOperation venmSQLOperation)
        {

            bool vblnRetval = true;

            try
            {
                

                // As in the row overload, only Update adds @lngPK, taken from lngPKLastYearPay and
                // placed first.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngPKLastYearPay;
                }

                // Null Int members are sent as 0, null NVarChar members as an empty string and
                // null DateTime members as clsDefaultColumnValues.dtm_DEFAULT_VALUE, the same
                // replacements the row overload makes.
                if (vobjLastYearPay.lngFKEmployee == null)
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngFKEmployee;
                }
                if (vobjLastYearPay.lngFKLUPayFrequency == null)
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngFKLUPayFrequency;
                }
                if (vobjLastYearPay.lngTaxWM == null)
                {
                    rcmd.Parameters.Add("@lngTaxWM", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngTaxWM", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngTaxWM;
                }
                // A null pay date takes the shared default date, and both PIW dates below follow
                // the same rule.
                if (vobjLastYearPay.dtmPayDate == null)
                {
                    rcmd.Parameters.Add("@dtmPayDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPayDate", System.Data.SqlDbType.DateTime).Value = vobjLastYearPay.dtmPayDate;
                }
                // Float defaults in this overload are written as the literal 0, while the
                // parameter type stays SqlDbType.Float.
                if (vobjLastYearPay.dblGrossPay == null)
                {
                    rcmd.Parameters.Add("@dblGrossPay", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblGrossPay", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblGrossPay;
                }
                if (vobjLastYearPay.dtmStartPIWDate == null)
                {
                    rcmd.Parameters.Add("@dtmStartPIWDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmStartPIWDate", System.Data.SqlDbType.DateTime).Value = vobjLastYearPay.dtmStartPIWDate;
                }
                if (vobjLastYearPay.dtmEndPIWDate == null)
                {
                    rcmd.Parameters.Add("@dtmEndPIWDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmEndPIWDate", System.Data.SqlDbType.DateTime).Value = vobjLastYearPay.dtmEndPIWDate;
                }
                // Worked case: a null dblTotalNumberOfWeeks sends 0 and a value of 52 sends 52,
                // both typed Float.
                if (vobjLastYearPay.dblTotalNumberOfWeeks == null)
                {
                    rcmd.Parameters.Add("@dblTotalNumberOfWeeks", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblTotalNumberOfWeeks", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblTotalNumberOfWeeks;
                }
                if (vobjLastYearPay.lngWaitingDays == null)
                {
                    rcmd.Parameters.Add("@lngWaitingDays", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWaitingDays", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngWaitingDays;
                }
                if (vobjLastYearPay.dblAverageHours == null)
                {
                    rcmd.Parameters.Add("@dblAverageHours", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAverageHours", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblAverageHours;
                }
                if (vobjLastYearPay.blnSSPNotDue == null)
                {
                    rcmd.Parameters.Add("@blnSSPNotDue", System.Data.SqlDbType.Bit).Value = vobjLastYearPay.blnSSPNotDue;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSSPNotDue", System.Data.SqlDbType.Bit).Value = vobjLastYearPay.blnSSPNotDue;
                }
                // A null reason becomes an empty string, matching the row overload.
                if (vobjLastYearPay.strSSPNotDueReason == null)
                {
                    rcmd.Parameters.Add("@strSSPNotDueReason", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSSPNotDueReason", System.Data.SqlDbType.NVarChar).Value = vobjLastYearPay.strSSPNotDueReason;
                }
                if (vobjLastYearPay.dblAverageWeeklyEarnings == null)
                {
                    rcmd.Parameters.Add("@dblAverageWeeklyEarnings", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAverageWeeklyEarnings", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblAverageWeeklyEarnings;
                }
                // The dblOptOut members from here through dblOptOutErNICReinvestment repeat the
                // Float rule: null gives 0.
                if (vobjLastYearPay.dblOptOutEeContributions == null)
                {
                    rcmd.Parameters.Add("@dblOptOutEeContributions", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutEeContributions", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutEeContributions;
                }
                if (vobjLastYearPay.dblOptOutErContribs == null)
                {
                    rcmd.Parameters.Add("@dblOptOutErContribs", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutErContribs", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutErContribs;
                }
                if (vobjLastYearPay.dblOptOutAVCContributions == null)
                {
                    rcmd.Parameters.Add("@dblOptOutAVCContributions", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutAVCContributions", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutAVCContributions;
                }
                if (vobjLastYearPay.dblOptOutGovContributions == null)
                {
                    rcmd.Parameters.Add("@dblOptOutGovContributions", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutGovContributions", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutGovContributions;
                }
                if (vobjLastYearPay.dblOptOutEeSalSac == null)
                {
                    rcmd.Parameters.Add("@dblOptOutEeSalSac", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutEeSalSac", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutEeSalSac;
                }
                if (vobjLastYearPay.dblOptOutSalSacAVC == null)
                {
                    rcmd.Parameters.Add("@dblOptOutSalSacAVC", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutSalSacAVC", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutSalSacAVC;
                }
                if (vobjLastYearPay.dblOptOutErNICSaving == null)
                {
                    rcmd.Parameters.Add("@dblOptOutErNICSaving", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutErNICSaving", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutErNICSaving;
                }
                if (vobjLastYearPay.dblOptOutErNICReinvestment == null)
                {
                    rcmd.Parameters.Add("@dblOptOutErNICReinvestment", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutErNICReinvestment", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutErNICReinvestment;
                }
                if (vobjLastYearPay.dblQualifyingEarnings == null)
                {
                    rcmd.Parameters.Add("@dblQualifyingEarnings", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblQualifyingEarnings", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblQualifyingEarnings;
                }
                // The lngLastYears keys and the enm value below are Int members that default to 0
                // when null.
                if (vobjLastYearPay.lngLastYearsFKCompany == null)
                {
                    rcmd.Parameters.Add("@lngLastYearsFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngLastYearsFKCompany", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngLastYearsFKCompany;
                }
                if (vobjLastYearPay.lngLastYearsFKEmployee == null)
                {
                    rcmd.Parameters.Add("@lngLastYearsFKEmployee", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngLastYearsFKEmployee", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngLastYearsFKEmployee;
                }
                if (vobjLastYearPay.lngenmStatutoryAbsenceInFinalPeriod == null)
                {
                    rcmd.Parameters.Add("@lngenmStatutoryAbsenceInFinalPeriod", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmStatutoryAbsenceInFinalPeriod", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngenmStatutoryAbsenceInFinalPeriod;
                }
                // A null previous-year link is sent as 0.
                if (vobjLastYearPay.lngFKLastYearPayPreviousYear == null)
                {
                    rcmd.Parameters.Add("@lngFKLastYearPayPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLastYearPayPreviousYear", System.Data.SqlDbType.Int).Value = vobjLastYearPay.lngFKLastYearPayPreviousYear;
                }
                // This is the last parameter, in the same final position as in the row overload.
                if (vobjLastYearPay.dblOptOutEENICSaving == null)
                {
                    rcmd.Parameters.Add("@dblOptOutEENICSaving", System.Data.SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptOutEENICSaving", System.Data.SqlDbType.Float).Value = vobjLastYearPay.dblOptOutEENICSaving;
                }


            }
            catch (System.Data.SqlClient.SqlException Sqlex)
            {
                // Rethrows to the caller; the general branch below does the same for other
                // exception types.
                vblnRetval = false;
                throw Sqlex;
            }
            catch (Exception Ex)
            {
                vblnRetval = false;
                throw Ex;
            }

            // True whenever this line is reached.
            return vblnRetval;
        }

        #endregion
    }
}
