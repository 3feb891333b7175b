/*
 * Business-layer wrapper around clsDALLUPensionSchemeType for the pension scheme type lookup
 * table, offering reads, deletes, inserts, updates and saves. Each method builds a fresh DAL
 * object, and for writes a fresh validator, so the class keeps no state between calls. Inserts and
 * updates always run clsLUPensionSchemeTypeValidate first and reach the DAL only if it passes, and
 * SaveRow chooses between them from the row's primary key. Results come back as a bool plus ref
 * parameters, while SqlException and any other exception are rethrown to the caller rather than
 * turned into false.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using IXVENOR;
namespace VALRAVAN
{
    /// <summary>
    /// Has no fields. Most operations exist in two forms, one taking dstLUPensionSchemeType rows or
    /// tables and one taking LUPensionSchemeType objects or lists, and writes also come with or
    /// without a caller-supplied connection and transaction.
    /// </summary>
    public class clsLUPensionSchemeType
    {
        /// <summary>
        /// Looks up the key for a scheme type name. Only when the DAL returns true is the first
        /// row's lngPKLUPensionSchemeType copied into rlngPKLUPensionSchemeType; on false the ref
        /// key keeps whatever value the caller passed in.
        /// </summary>
        public bool GetPKFromPensionSchemeTypeName(ref dstLUPensionSchemeType.tblLUPensionSchemeTypeDataTable rdtLUPensionSchemeType,
            string vstrPensionSchemeType, ref Int32 rlngPKLUPensionSchemeType)
        {
            bool blnRetVal = true;

            clsDALLUPensionSchemeType objDalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            try
            {
                // The ref table is filled in place by the DAL, so the caller also keeps the
                // matched rows, not just the key.
                blnRetVal = objDalLUPensionSchemeType.SelectPKFromPensionSchemeType(ref rdtLUPensionSchemeType, vstrPensionSchemeType);
                if (blnRetVal == true)
                {
                    // Only Rows[0] is read, so if several rows match the name the first one in the
                    // table wins. If the DAL reports true with an empty table, Rows[0] throws and
                    // the catch below rethrows it.
                    dstLUPensionSchemeType.tblLUPensionSchemeTypeRow drLUPensionSchemeTypeLoop =
                        (dstLUPensionSchemeType.tblLUPensionSchemeTypeRow)rdtLUPensionSchemeType.Rows[0];
                    rlngPKLUPensionSchemeType = drLUPensionSchemeTypeLoop.lngPKLUPensionSchemeType;
                }
            }
            catch (SqlException ex)
            {
                // Both catch blocks rethrow, so a false return never signals an exception; here it
                // only comes from the DAL returning false. The same pattern repeats in every
                // method below.
                blnRetVal = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }

        /// <summary>
        /// Gives a new row neutral values for its non-key columns, with zeros, false flags and an
        /// empty description. lngPKLUPensionSchemeType is not touched, so whatever key the row
        /// already holds still decides insert versus update in SaveRow. The row must not be null; a
        /// null ref throws NullReferenceException on the first assignment, which is rethrown.
        /// </summary>
        public bool SetRowDefaults(ref dstLUPensionSchemeType.tblLUPensionSchemeTypeRow rdrLUPensionSchemeType)
        {
            bool blnRetVal = true;
            try
            {
                rdrLUPensionSchemeType.lngSortOrder = (int)(0);
                rdrLUPensionSchemeType.blnModifiable = false;
                rdrLUPensionSchemeType.strDescription = new string("".ToCharArray());
                rdrLUPensionSchemeType.blnMainPension = false;
                rdrLUPensionSchemeType.blnAdditionalPension = false;
                rdrLUPensionSchemeType.lngenmPensionSchemeType = (int)(0);
                rdrLUPensionSchemeType.lngFKLUPensionSchemeTypePreviousYear = (int)(0);
            }
            catch (SqlException ex)
            {
                blnRetVal = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }

        /// <summary>
        /// Loads the row whose key is vintPK into the caller's typed table through the DAL, and
        /// returns the DAL's bool unchanged.
        /// </summary>
        public bool GetLUPensionSchemeTypeRow(Int32 vintPK, ref dstLUPensionSchemeType.tblLUPensionSchemeTypeDataTable rdtLUPensionSchemeType)
        {
            bool blnRetVal = true;

            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();

            try
            {
                blnRetVal = objdalLUPensionSchemeType.SelectRow(vintPK, ref rdtLUPensionSchemeType);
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
        /// Same lookup as the table overload, but the DAL fills rlsLUPensionSchemeType with
        /// LUPensionSchemeType objects instead.
        /// </summary>
        public bool GetLUPensionSchemeTypeRow(Int32 vintPK, ref List<LUPensionSchemeType> rlsLUPensionSchemeType)
        {
            bool blnRetVal = true;

            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();

            try
            {
                blnRetVal = objdalLUPensionSchemeType.SelectRow(vintPK, ref rlsLUPensionSchemeType);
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
        /// Loads every row of the lookup table into the caller's typed table; no key or filter is
        /// applied here.
        /// </summary>
        public bool GetLUPensionSchemeTypeRows(ref dstLUPensionSchemeType.tblLUPensionSchemeTypeDataTable rdtLUPensionSchemeType)
        {
            bool blnRetVal = true;

            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();

            try
            {
                blnRetVal = objdalLUPensionSchemeType.SelectRows(ref rdtLUPensionSchemeType);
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
        /// List form of GetLUPensionSchemeTypeRows, in which the DAL fills rlsLUPensionSchemeType
        /// with objects.
        /// </summary>
        public bool GetLUPensionSchemeTypeRows(ref List<LUPensionSchemeType> rlsLUPensionSchemeType)
        {
            bool blnRetVal = true;

            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();

            try
            {
                blnRetVal = objdalLUPensionSchemeType.SelectRows(ref rlsLUPensionSchemeType);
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
        /// Deletes one row by key with no validation step. Unlike inserts and updates, nothing is
        /// written to a message list, so a false result carries no reason.
        /// </summary>
        public bool DeleteLUPensionSchemeTypeRow(Int32 vintPK)
        {
            bool blnRetVal = true;

            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();

            try
            {
                blnRetVal = objdalLUPensionSchemeType.DeleteRow(vintPK);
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
        /// Calls the DAL delete with no key, no filter and no validation. No connection or
        /// transaction is passed, so this delete cannot be grouped with other writes through this
        /// class.
        /// </summary>
        public bool DeleteLUPensionSchemeTypeRows()
        {
            bool blnRetVal = true;

            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();

            try
            {
                blnRetVal = objdalLUPensionSchemeType.DeleteRows();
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
        /// Validates the row first and calls the DAL insert only if that passes, handing it
        /// rintPKRowJustInserted by ref. rlsBLLMessage goes to the validator by ref, so whatever it
        /// adds reaches the caller.
        /// </summary>
        public bool InsertRow(dstLUPensionSchemeType.tblLUPensionSchemeTypeRow vdrLUPensionSchemeType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            clsLUPensionSchemeTypeValidate objLUPensionSchemeTypeValidate = new clsLUPensionSchemeTypeValidate();
            try
            {
                if ((objLUPensionSchemeTypeValidate.ValidateLUPensionSchemeType(vdrLUPensionSchemeType, ref rlsBLLMessage)))
                {
                    blnRetVal = objdalLUPensionSchemeType.InsertRow(vdrLUPensionSchemeType, ref rintPKRowJustInserted);
                }
                else
                {
                    // A failed validation is reported only through this false and the message
                    // list. The database is not called, and rintPKRowJustInserted is left as the
                    // caller set it.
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
        /// Object form of the row insert above, with the same validate-then-insert order; the
        /// LUPensionSchemeType is passed to both the validator and the DAL.
        /// </summary>
        public bool InsertRow(LUPensionSchemeType vobjLUPensionSchemeType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            clsLUPensionSchemeTypeValidate objLUPensionSchemeTypeValidate = new clsLUPensionSchemeTypeValidate();
            try
            {
                if ((objLUPensionSchemeTypeValidate.ValidateLUPensionSchemeType(vobjLUPensionSchemeType, ref rlsBLLMessage)))
                {
                    blnRetVal = objdalLUPensionSchemeType.InsertRow(vobjLUPensionSchemeType, ref rintPKRowJustInserted);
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
        /// Transactional form in which validation runs first, then the DAL insert receives the
        /// caller's rcnn and rtrn by ref. This class never opens, commits or rolls them back, so
        /// that stays with the caller, including after a false return from validation.
        /// </summary>
        public bool InsertRow(dstLUPensionSchemeType.tblLUPensionSchemeTypeRow vdrLUPensionSchemeType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            clsLUPensionSchemeTypeValidate objLUPensionSchemeTypeValidate = new clsLUPensionSchemeTypeValidate();
            try
            {
                if ((objLUPensionSchemeTypeValidate.ValidateLUPensionSchemeType(vdrLUPensionSchemeType, ref rlsBLLMessage)))
                {
                    blnRetVal = objdalLUPensionSchemeType.InsertRow(vdrLUPensionSchemeType, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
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
        /// Object form of the transactional insert; the caller's rcnn and rtrn reach the DAL only
        /// after validation passes.
        /// </summary>
        public bool InsertRow(LUPensionSchemeType vobjLUPensionSchemeType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            clsLUPensionSchemeTypeValidate objLUPensionSchemeTypeValidate = new clsLUPensionSchemeTypeValidate();
            try
            {
                if ((objLUPensionSchemeTypeValidate.ValidateLUPensionSchemeType(vobjLUPensionSchemeType, ref rlsBLLMessage)))
                {
                    blnRetVal = objdalLUPensionSchemeType.InsertRow(vobjLUPensionSchemeType, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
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
        /// Validates, then updates through the DAL. The row's key is not checked here, so choosing
        /// update over insert is left to the caller or to SaveRow.
        /// </summary>
        public bool UpdateRow(dstLUPensionSchemeType.tblLUPensionSchemeTypeRow vdrLUPensionSchemeType, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            clsLUPensionSchemeTypeValidate objLUPensionSchemeTypeValidate = new clsLUPensionSchemeTypeValidate();
            try
            {
                if ((objLUPensionSchemeTypeValidate.ValidateLUPensionSchemeType(vdrLUPensionSchemeType, ref rlsBLLMessage)))
                {
                    blnRetVal = objdalLUPensionSchemeType.UpdateRow(vdrLUPensionSchemeType);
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
        /// Object form of UpdateRow, with the same validate-then-update order; a failed validation
        /// returns false without calling the DAL.
        /// </summary>
        public bool UpdateRow(LUPensionSchemeType vobjLUPensionSchemeType, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            clsLUPensionSchemeTypeValidate objLUPensionSchemeTypeValidate = new clsLUPensionSchemeTypeValidate();
            try
            {
                if ((objLUPensionSchemeTypeValidate.ValidateLUPensionSchemeType(vobjLUPensionSchemeType, ref rlsBLLMessage)))
                {
                    blnRetVal = objdalLUPensionSchemeType.UpdateRow(vobjLUPensionSchemeType);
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
        /// Transactional update in which the caller's connection and transaction go to the DAL by
        /// ref after validation; committing or rolling back stays with the caller.
        /// </summary>
        public bool UpdateRow(dstLUPensionSchemeType.tblLUPensionSchemeTypeRow vdrLUPensionSchemeType, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            clsLUPensionSchemeTypeValidate objLUPensionSchemeTypeValidate = new clsLUPensionSchemeTypeValidate();
            try
            {
                if ((objLUPensionSchemeTypeValidate.ValidateLUPensionSchemeType(vdrLUPensionSchemeType, ref rlsBLLMessage)))
                {
                    blnRetVal = objdalLUPensionSchemeType.UpdateRow(vdrLUPensionSchemeType, ref rcnn, ref rtrn);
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
        /// Object form of the transactional update, with the same order and ownership rules.
        /// </summary>
        public bool UpdateRow(LUPensionSchemeType vobjLUPensionSchemeType, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            clsLUPensionSchemeTypeValidate objLUPensionSchemeTypeValidate = new clsLUPensionSchemeTypeValidate();
            try
            {
                if ((objLUPensionSchemeTypeValidate.ValidateLUPensionSchemeType(vobjLUPensionSchemeType, ref rlsBLLMessage)))
                {
                    blnRetVal = objdalLUPensionSchemeType.UpdateRow(vobjLUPensionSchemeType, ref rcnn, ref rtrn);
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
        /// Routes the row by its key: a positive lngPKLUPensionSchemeType is updated, while 0 or a
        /// negative key is inserted. For example, a row with key 17 goes to UpdateRow and
        /// rintPKRowJustInserted is left unchanged. A row with key 0 or -1 goes to InsertRow, which
        /// passes rintPKRowJustInserted on to the DAL.
        /// </summary>
        public bool SaveRow(dstLUPensionSchemeType.tblLUPensionSchemeTypeRow vdrLUPensionSchemeType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;
            try
            {
                if (vdrLUPensionSchemeType.lngPKLUPensionSchemeType > 0)
                {
                    blnRetVal = UpdateRow(vdrLUPensionSchemeType, ref rlsBLLMessage);
                }
                else
                {
                    // Both branches run full validation inside the called method, so SaveRow adds
                    // no checks of its own.
                    blnRetVal = InsertRow(vdrLUPensionSchemeType, ref rintPKRowJustInserted, ref rlsBLLMessage);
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
        /// Object form of SaveRow with the same key rule: lngPKLUPensionSchemeType above 0 updates,
        /// and anything else inserts.
        /// </summary>
        public bool SaveRow(LUPensionSchemeType vobjLUPensionSchemeType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;
            try
            {
                if (vobjLUPensionSchemeType.lngPKLUPensionSchemeType > 0)
                {
                    blnRetVal = UpdateRow(vobjLUPensionSchemeType, ref rlsBLLMessage);
                }
                else
                {
                    blnRetVal = InsertRow(vobjLUPensionSchemeType, ref rintPKRowJustInserted, ref rlsBLLMessage);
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
        /// Transactional SaveRow, in which the key picks update or insert as above. rcnn and rtrn
        /// are passed on unchanged to whichever is chosen, so a series of saves can share one
        /// caller-managed transaction.
        /// </summary>
        public bool SaveRow(dstLUPensionSchemeType.tblLUPensionSchemeTypeRow vdrLUPensionSchemeType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;
            try
            {
                if (vdrLUPensionSchemeType.lngPKLUPensionSchemeType > 0)
                {
                    blnRetVal = UpdateRow(vdrLUPensionSchemeType, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetVal = InsertRow(vdrLUPensionSchemeType, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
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
        /// Object form of the transactional SaveRow; only the insert branch uses
        /// rintPKRowJustInserted.
        /// </summary>
        public bool SaveRow(LUPensionSchemeType vobjLUPensionSchemeType, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;
            try
            {
                if (vobjLUPensionSchemeType.lngPKLUPensionSchemeType > 0)
                {
                    blnRetVal = UpdateRow(vobjLUPensionSchemeType, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetVal = InsertRow(vobjLUPensionSchemeType, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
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
        /// Passes vintFK straight to the DAL filter on the previous-year link. No range check is
        /// made, so 0 or negative keys reach the DAL as they are, and 0 is the value SetRowDefaults
        /// gives new rows.
        /// </summary>
        public bool GetRowsByFKLUPensionSchemeTypePreviousYear(Int32 vintFK, ref dstLUPensionSchemeType.tblLUPensionSchemeTypeDataTable rdtLUPensionSchemeType)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            try
            {
                blnRetVal = objdalLUPensionSchemeType.SelectByFKLUPensionSchemeTypePreviousYear(vintFK, ref rdtLUPensionSchemeType);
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
        /// Passes the raw integer venm to the DAL as the scheme-type filter. It is not checked
        /// against any enum range here, and 0 is also the value SetRowDefaults gives new rows.
        /// </summary>
        public bool GetRowsByEnumPensionSchemeType(Int32 venm, ref dstLUPensionSchemeType.tblLUPensionSchemeTypeDataTable rdtLUPensionSchemeType)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            try
            {
                blnRetVal = objdalLUPensionSchemeType.SelectByEnumPensionSchemeType(venm, ref rdtLUPensionSchemeType);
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
        /// Deletes by previous-year link with no validation and no messages; the only outcome
        /// reported is the DAL's bool or a rethrown exception.
        /// </summary>
        public bool DeleteRowsByFKLUPensionSchemeTypePreviousYear(Int32 vintFK)
        {
            bool blnRetVal = true;
            clsDALLUPensionSchemeType objdalLUPensionSchemeType = new clsDALLUPensionSchemeType();
            try
            {
                blnRetVal = objdalLUPensionSchemeType.DeleteByFKLUPensionSchemeTypePreviousYear(vintFK);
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
    }
}
