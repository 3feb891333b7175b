/*
 * Business-layer wrapper for the team table. Each public method creates a fresh clsDALTeam,
 * forwards the call to it and returns its boolean result. Any SqlException or other exception is
 * caught and thrown again to the caller. Writes pass through clsTeamValidate first, which receives
 * the caller's message list by ref and blocks the data call when it returns false. Each write
 * comes in two overloads: one where the data layer uses its own connection, and one that takes the
 * caller's SqlConnection and SqlTransaction so several writes can share one transaction.
 * GetTeamNameForPK is a static shortcut that builds its own instance and table to read one row.
 */
using System;
using System.Data.SqlClient;
using DORVAVO;

using DORVAVO.Datasets.Standard;
using GalneRen;

namespace BRASAVEL
{
    /// <summary>
    /// Holds no fields, so instances are interchangeable and each call stands alone.
    /// </summary>
    public class clsTeam
    {
        #region Public Methods

        /// <summary>
        /// Gives a new row an empty team name so the column has a value before validation or
        /// saving. Returns true unless the assignment throws, in which case the exception goes to
        /// the caller.
        /// </summary>
        public bool SetRowDefaults(ref dstTeam.tblTeamRow rdrTeam)
        {
            bool blnRetVal = true;

            try
            {
                // Only the team name is defaulted; every other column keeps whatever the row
                // already holds.
                rdrTeam.strTeamName = "";
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                // Rethrown so callers see database errors; the false flag set just before is never
                // returned on this path.
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        #endregion
        #region SqlMethods
        /// <summary>
        /// Loads the team whose key is vintPK through the data layer and returns the data layer's
        /// result. rdtTeam is passed on by ref, so the caller reads the loaded row from its own
        /// variable afterwards.
        /// </summary>
        public bool GetTeamRow(int vintPK, ref dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            try
            {
                int intPK = vintPK;

                blnRetVal = objSD.SelectRow(intPK, ref rdtTeam);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Loads all team rows in whatever order the data layer returns them; use
        /// GetTeamRowsOrderByTeamName when the names must be sorted.
        /// </summary>
        public bool GetTeamRows(ref dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            try
            {
                blnRetVal = objSD.SelectRows(ref rdtTeam);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Deletes the team with key vintPK. No validation or dependency check runs here, so the
        /// outcome rests on the data layer and the database alone.
        /// </summary>
        public bool DeleteTeamRow(int vintPK)
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            try
            {
                int intPK = vintPK;

                blnRetVal = objSD.DeleteRow(intPK);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Removes every team row through the data layer, with no filter and no confirmation step.
        /// </summary>
        public bool DeleteTeamRows()
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            try
            {
                blnRetVal = objSD.DeleteRows();
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Validates vdrTeam and inserts it only if validation passes, receiving the new key in
        /// rintPKRowJustInserted. On failed validation it returns false, makes no database call and
        /// leaves the key as the caller set it; whatever the validator adds to rlsBLLMessage
        /// reaches the caller.
        /// </summary>
        public bool InsertRow(
            dstTeam.tblTeamRow vdrTeam,
            ref int rintPKRowJustInserted,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            clsTeamValidate
                objBLLValidate = new clsTeamValidate();
            try
            {
                //Validate
                if (objBLLValidate.ValidateTeam(vdrTeam, ref rlsBLLMessage))
                {
                    blnRetVal = objSD.InsertRow(vdrTeam, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Same flow as the insert above, but forwards the caller's connection and transaction so
        /// the insert joins that transaction. Committing or rolling back stays with the caller.
        /// </summary>
        public bool InsertRow(
            dstTeam.tblTeamRow vdrTeam,
            ref int rintPKRowJustInserted,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            clsTeamValidate
                objBLLValidate = new clsTeamValidate();
            try
            {
                //Validate
                if (objBLLValidate.ValidateTeam(vdrTeam, ref rlsBLLMessage))
                {
                    blnRetVal = objSD.InsertRow(vdrTeam, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Validates, then updates the stored row identified by the row's own key. No new key is
        /// produced, so this overload has no key output.
        /// </summary>
        public bool UpdateRow(
            dstTeam.tblTeamRow vdrTeam,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            clsTeamValidate
                objBLLValidate = new clsTeamValidate();
            try
            {
                //Validate
                if (objBLLValidate.ValidateTeam(vdrTeam, ref rlsBLLMessage))
                {
                    blnRetVal = objSD.UpdateRow(vdrTeam);
                }
                else
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Transactional form of the update: validation still runs first, and the write uses the
        /// caller's connection and transaction.
        /// </summary>
        public bool UpdateRow(
            dstTeam.tblTeamRow vdrTeam,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            clsTeamValidate
                objBLLValidate = new clsTeamValidate();
            try
            {
                //Validate
                if (objBLLValidate.ValidateTeam(vdrTeam, ref rlsBLLMessage))
                {
                    blnRetVal = objSD.UpdateRow(vdrTeam, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Picks update when lngPKTeam is above zero and insert otherwise. For example, key 7
        /// updates team 7, while key 0 or a negative key inserts and sets rintPKRowJustInserted.
        /// Both branches go through the validating methods.
        /// </summary>
        public bool SaveRow(
            dstTeam.tblTeamRow vdrTeam,
            ref int rintPKRowJustInserted,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            try
            {
                //Update or Insert
                if (vdrTeam.lngPKTeam > 0)
                {
                    blnRetVal = UpdateRow(vdrTeam, ref rlsBLLMessage);
                }
                else
                {
                    blnRetVal = InsertRow(vdrTeam, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Same decision as the other SaveRow, but both branches join the caller's connection and
        /// transaction; rintPKRowJustInserted changes only on the insert branch.
        /// </summary>
        public bool SaveRow(
            dstTeam.tblTeamRow vdrTeam,
            ref int rintPKRowJustInserted,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;

            try
            {
                //Update or Insert
                if (vdrTeam.lngPKTeam > 0)
                {
                    blnRetVal = UpdateRow(vdrTeam, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetVal = InsertRow(vdrTeam, ref rintPKRowJustInserted,
                    ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Loads all teams, with the ordering by team name done by the data layer's select rather
        /// than here.
        /// </summary>
        public bool GetTeamRowsOrderByTeamName(ref dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnRetVal = true;

            clsDALTeam objSD = new clsDALTeam();
            try
            {
                blnRetVal = objSD.SelectRowsOrderByTeamName(ref rdtTeam);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Returns the name of team vintPKTeam, or an empty string when GetTeamRow returns false.
        /// Being static, it can be called without an instance.
        /// </summary>
        public static string GetTeamNameForPK(int vintPKTeam)
        {
            String strRetVal = "";

            clsTeam objTeam = new clsTeam();
            dstTeam.tblTeamDataTable dtTeams = new dstTeam.tblTeamDataTable();
            try
            {
                if (objTeam.GetTeamRow(vintPKTeam, ref dtTeams))
                {
                    // Reads the first row, so the table must hold at least one row whenever
                    // GetTeamRow returns true.
                    strRetVal = dtTeams[0].strTeamName;
                }
            }
            catch (SqlException SQLex)
            {
                // Only rethrows here, since this method keeps no success flag.
                throw SQLex;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strRetVal;
        }
        #endregion
    }
}
