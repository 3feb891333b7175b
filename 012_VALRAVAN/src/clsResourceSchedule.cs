using System;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen.Generic.Constants;

namespace VALRAVAN
{
    /// <summary>
    /// Contains methods and properties for the ResourceSchedule.
    /// </summary>
    public class clsResourceSchedule
    {
        /// <summary>
        /// Sets default values for properties that do not
        /// allow null values.
        /// </summary>
        /// <param name="rdrResourceSchedule">Implemented as 'ref' since the object is modified in this method.</param>
        public bool SetRowDefaults(ref dstResourceSchedule.tblResourceScheduleRow rdrResourceSchedule)
        {
            // The method returns true whenever every assignment succeeds; any failure leaves by
            // exception instead.
            bool bln_Return = true;

            try
            {
                // Every column that does not allow null gets a value here, so a new row can be
                // added to its table without a null error. Zero in the user and previous-year keys
                // stands for "not yet chosen", and validation decides whether that is acceptable
                // on save.
                rdrResourceSchedule.lngFKUser = 0;
                // Day 0 is the starting value for the day column until the caller sets a real day.
                rdrResourceSchedule.lngenmDay = 0;
                // The effective date takes the shared default-date constant rather than
                // DateTime.MinValue, so every table seeded this way carries the same recognisable
                // placeholder.
                rdrResourceSchedule.dtmEffectiveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                // Zero here means the entry is not linked to a previous year's entry.
                rdrResourceSchedule.lngFKResourceSchedulePreviousYear = 0;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }

            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to SELECT a row from the table.
        /// </summary>
        /// <param name="vintPK">Must be an int.</param>
        /// <param name="rdtResourceSchedule">Implemented as 'ref' 
        /// since the object is modified in this method.</param>
        /// <returns>Boolean</returns>
        public bool GetResourceScheduleRow(int vintPK, ref dstResourceSchedule.tblResourceScheduleDataTable rdtResourceSchedule)
        {
            bool bln_Return = true;
            // A new DAL object is created on each call, and no state is kept between calls in this
            // class.
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // The DAL fills the caller's table in place through the ref argument, and its
                // result is handed back unchanged.
                bln_Return = clsDAL.SelectRow(vintPK, ref rdtResourceSchedule);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to SELECT a row from the table,
        /// and returns values inside a List of ResourceSchedule.
        /// </summary>
        /// <param name="vintPK">Must be an int.</param>
        /// <param name="rlsResourceSchedule">Implemented as 'ref' 
        /// since the object is modified in this method.</param>
        /// <returns>Boolean</returns>
        public bool GetResourceScheduleRow(int vintPK, ref System.Collections.Generic.List<IXVENOR.Lists.Table.ResourceSchedule> rlsResourceSchedule)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // The DAL fills the caller's list in place through the ref argument, and its
                // result is returned unchanged.
                bln_Return = clsDAL.SelectRow(vintPK, ref rlsResourceSchedule);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to SELECT all rows
        /// from the table.
        /// </summary>
        /// <param name="rdtResourceSchedule">Implemented as 'ref' 
        /// since the object is modified in this method.</param>
        /// <returns>Boolean</returns>
        public bool GetResourceScheduleRows(ref dstResourceSchedule.tblResourceScheduleDataTable rdtResourceSchedule)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // This reads every schedule row with no filter, so the result grows with the whole
                // table.
                bln_Return = clsDAL.SelectRows(ref rdtResourceSchedule);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to SELECT all rows,
        /// and returns them in a List of ResourceSchedule.
        /// </summary>
        /// <param name="rlsResourceSchedule">Implemented as 'ref' 
        /// since the object is modified in this method.</param>
        /// <returns>Boolean</returns>
        public bool GetResourceScheduleRows(ref System.Collections.Generic.List<IXVENOR.Lists.Table.ResourceSchedule> rlsResourceSchedule)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // This reads every row into the caller's list with no filter.
                bln_Return = clsDAL.SelectRows(ref rlsResourceSchedule);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to DELETE a row from 
        /// from the table.
        /// </summary>
        /// <param name="vintPK">Int</param>
        /// <returns>Boolean</returns>
        public bool DeleteResourceScheduleRow(int vintPK)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // The result is whatever the DAL reports for this key; this layer adds no check
                // that the row existed before the delete.
                bln_Return = clsDAL.DeleteRow(vintPK);
            }
            catch (SqlException ex)
            {
                // A database error raised during the delete, such as one from another row that
                // still refers to this one, is thrown again to the caller.
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to DELETE all rows from 
        /// the table.
        /// </summary>
        /// <returns>Boolean</returns>
        public bool DeleteResourceScheduleRows()
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // This removes every schedule row in the table, not only one user's rows;
                // DeleteRowsByFKUser narrows the delete to one user.
                bln_Return = clsDAL.DeleteRows();
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to INSERT into the
        /// table.
        /// </summary>
        /// <param name="vdrResourceSchedule">Must be of type dstResourceSchedule.tblResourceScheduleRow.</param>
        /// <param name="rintPKRowJustInserted">Implemented as 'ref' 
        /// since the object is modified in this method.  This is 
        /// where the PK of the row inserted is returned back from this method.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <returns>Boolean</returns>
        public bool InsertRow(dstResourceSchedule.tblResourceScheduleRow vdrResourceSchedule, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            //declarations
            bool bln_Return = true;
            // The DAL and validator live only for this call.
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();
            // A new validator is created for each insert, so messages from earlier calls only
            // build up in the list the caller passes in.
            clsResourceScheduleValidate clv = new clsResourceScheduleValidate();

            try
            {
                // Validation runs before any database work. If it fails, the DAL is never called,
                // no round trip is made, rintPKRowJustInserted is left unchanged, and the method
                // returns false. The reasons are only in rlsBLLMessage.
                if (clv.ValidateResourceSchedule(vdrResourceSchedule, ref rlsBLLMessage))
                    bln_Return = clsDAL.InsertRow(vdrResourceSchedule, ref rintPKRowJustInserted);
                else
                    bln_Return = false;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to INSERT into the
        /// table.
        /// </summary>
        /// <param name="vobjResourceSchedule">Must be of type IXVENOR.Lists.Table.ResourceSchedule.</param>
        /// <param name="rintPKRowJustInserted">Implemented as 'ref' 
        /// since the object is modified in this method.  This is 
        /// where the PK of the row inserted is returned back from this method.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <returns>Boolean</returns>
        public bool InsertRow(IXVENOR.Lists.Table.ResourceSchedule vobjResourceSchedule, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            //declarations
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();
            clsResourceScheduleValidate clv = new clsResourceScheduleValidate();

            try
            {
                // Validation runs before any database work. A failed check returns false without
                // calling the DAL, and rintPKRowJustInserted keeps the value the caller passed.
                if (clv.ValidateResourceSchedule(vobjResourceSchedule, ref rlsBLLMessage))
                    bln_Return = clsDAL.InsertRow(vobjResourceSchedule, ref rintPKRowJustInserted);
                else
                    bln_Return = false;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to INSERT into the
        /// table, when coupled with other BLL methods or as needed in the
        /// project.
        /// </summary>
        /// <param name="vdrResourceSchedule">Must be of type dstResourceSchedule.tblResourceScheduleRow.</param>
        /// <param name="rintPKRowJustInserted">Implemented as 'ref' 
        /// since the object is modified in this method.  This is 
        /// where the PK of the row inserted is returned back from this method.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <param name="rcnn">Must be an sqlconnection, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <param name="rtrn">Must be an sqltransaction, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <returns>Boolean</returns>
        public bool InsertRow(dstResourceSchedule.tblResourceScheduleRow vdrResourceSchedule, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            //declarations
            bool bln_Return = true;
            // The DAL performs the insert on the caller's connection inside rtrn, so the new key
            // reported through rintPKRowJustInserted only becomes permanent if the caller commits.
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();
            clsResourceScheduleValidate clv = new clsResourceScheduleValidate();

            try
            {
                // A failed validation returns false without using rcnn or rtrn. The transaction
                // stays open and uncommitted, so the caller decides whether to roll back the rest
                // of the unit of work.
                if (clv.ValidateResourceSchedule(vdrResourceSchedule, ref rlsBLLMessage))
                    bln_Return = clsDAL.InsertRow(vdrResourceSchedule, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                else
                    bln_Return = false;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to INSERT into the
        /// table, when coupled with other BLL methods or as needed in the
        /// project.
        /// </summary>
        /// <param name="vobjResourceSchedule">Must be of type IXVENOR.Lists.Table.ResourceSchedule.</param>
        /// <param name="rintPKRowJustInserted">Implemented as 'ref' 
        /// since the object is modified in this method.  This is 
        /// where the PK of the row inserted is returned back from this method.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <param name="rcnn">Must be an sqlconnection, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <param name="rtrn">Must be an sqltransaction, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <returns>Boolean</returns>
        public bool InsertRow(IXVENOR.Lists.Table.ResourceSchedule vobjResourceSchedule, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            //declarations
            bool bln_Return = true;
            // The DAL performs the insert on the caller's connection inside rtrn, so the new key
            // only lasts if the caller commits.
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();
            clsResourceScheduleValidate clv = new clsResourceScheduleValidate();

            try
            {
                // A failed validation returns false without touching rcnn or rtrn. The caller
                // still owns the transaction and must end it.
                if (clv.ValidateResourceSchedule(vobjResourceSchedule, ref rlsBLLMessage))
                    bln_Return = clsDAL.InsertRow(vobjResourceSchedule, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                else
                    bln_Return = false;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to UPDATE the
        /// table.
        /// </summary>
        /// <param name="vdrResourceSchedule">Must be of type dstResourceSchedule.tblResourceScheduleRow.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <returns>Boolean</returns>
        public bool UpdateRow(dstResourceSchedule.tblResourceScheduleRow vdrResourceSchedule, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            //declarations
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();
            clsResourceScheduleValidate clv = new clsResourceScheduleValidate();

            try
            {
                // The row is validated against the same rules as an insert before the DAL update
                // runs. A failure returns false and writes nothing.
                if (clv.ValidateResourceSchedule(vdrResourceSchedule, ref rlsBLLMessage))
                    bln_Return = clsDAL.UpdateRow(vdrResourceSchedule);
                else
                    bln_Return = false;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to UPDATE the
        /// table.
        /// </summary>
        /// <param name="vobjResourceSchedule">Implemented as IXVENOR.Lists.Table.ResourceSchedule.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <returns>Boolean</returns>
        public bool UpdateRow(IXVENOR.Lists.Table.ResourceSchedule vobjResourceSchedule, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            //declarations
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();
            clsResourceScheduleValidate clv = new clsResourceScheduleValidate();

            try
            {
                // The object is validated against the same rules as an insert before the DAL
                // update runs. A failure returns false and writes nothing.
                if (clv.ValidateResourceSchedule(vobjResourceSchedule, ref rlsBLLMessage))
                    bln_Return = clsDAL.UpdateRow(vobjResourceSchedule);
                else
                    bln_Return = false;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to UPDATE the
        /// table, when coupled with other BLL methods or as needed in the
        /// project.
        /// </summary>
        /// <param name="vdrResourceSchedule">Must be of type dstResourceSchedule.tblResourceScheduleRow.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <param name="rcnn">Must be an sqlconnection, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <param name="rtrn">Must be an sqltransaction, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <returns>Boolean</returns>
        public bool UpdateRow(dstResourceSchedule.tblResourceScheduleRow vdrResourceSchedule, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            //declarations
            bool bln_Return = true;
            // The update runs inside the caller's transaction and takes effect only when that
            // transaction is committed.
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();
            clsResourceScheduleValidate clv = new clsResourceScheduleValidate();

            try
            {
                // A failed validation returns false without using rcnn or rtrn. The caller must
                // still commit or roll back the shared transaction.
                if (clv.ValidateResourceSchedule(vdrResourceSchedule, ref rlsBLLMessage))
                    bln_Return = clsDAL.UpdateRow(vdrResourceSchedule, ref rcnn, ref rtrn);
                else
                    bln_Return = false;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to UPDATE the
        /// table, when coupled with other BLL methods or as needed in the
        /// project.
        /// </summary>
        /// <param name="vobjResourceSchedule">Must be of type IXVENOR.Lists.Table.ResourceSchedule.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <param name="rcnn">Must be an sqlconnection, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <param name="rtrn">Must be an sqltransaction, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <returns>Boolean</returns>
        public bool UpdateRow(IXVENOR.Lists.Table.ResourceSchedule vobjResourceSchedule, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            //declarations
            bool bln_Return = true;
            // The update runs inside the caller's transaction and takes effect only when that
            // transaction is committed.
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();
            clsResourceScheduleValidate clv = new clsResourceScheduleValidate();

            try
            {
                // A failed validation returns false without using rcnn or rtrn. The caller must
                // still commit or roll back the shared transaction.
                if (clv.ValidateResourceSchedule(vobjResourceSchedule, ref rlsBLLMessage))
                    bln_Return = clsDAL.UpdateRow(vobjResourceSchedule, ref rcnn, ref rtrn);
                else
                    bln_Return = false;
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to INSERT a new
        /// record or UPDATE an existing record in the table.  This is
        /// determined by the value of the Required PK column.
        /// </summary>
        /// <param name="vdrResourceSchedule">Must be of type dstResourceSchedule.tblResourceScheduleRow.</param>
        /// <param name="rintPKRowJustInserted">Implemented as 'ref' 
        /// since the object is modified in this method.  This is 
        /// where the PK of the row inserted is returned back from this method.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <returns>Boolean</returns>
        public bool SaveRow(dstResourceSchedule.tblResourceScheduleRow vdrResourceSchedule, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            //declarations
            bool bln_Return = true;

            try
            {
                // A primary key above zero marks a row that already exists and is sent to
                // UpdateRow; zero or any negative value sends it to InsertRow. A row freshly
                // prepared by SetRowDefaults keeps its key at or below zero, so it is inserted.
                if (vdrResourceSchedule.lngPKResourceSchedule > 0)
                    bln_Return = UpdateRow(vdrResourceSchedule, ref rlsBLLMessage);
                else
                    bln_Return = InsertRow(vdrResourceSchedule, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to INSERT a new
        /// record or UPDATE an existing record in the table.  This is
        /// determined by the value of the Required PK column.
        /// </summary>
        /// <param name="vobjResourceSchedule">Must be of type IXVENOR.Lists.Table.ResourceSchedule.</param>
        /// <param name="rintPKRowJustInserted">Implemented as 'ref' 
        /// since the object is modified in this method.  This is 
        /// where the PK of the row inserted is returned back from this method.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <returns>Boolean</returns>
        public bool SaveRow(IXVENOR.Lists.Table.ResourceSchedule vobjResourceSchedule, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            //declarations
            bool bln_Return = true;

            try
            {
                // A primary key above zero sends the object to UpdateRow; zero or a negative value
                // sends it to InsertRow. On the update path rintPKRowJustInserted is left as the
                // caller passed it.
                if (vobjResourceSchedule.lngPKResourceSchedule > 0)
                    bln_Return = UpdateRow(vobjResourceSchedule, ref rlsBLLMessage);
                else
                    bln_Return = InsertRow(vobjResourceSchedule, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to INSERT a new
        /// record or UPDATE an existing record in the table.  This is
        /// determined by the value of the Required PK column.  This is
        /// usually used when coupled with other BLL methods or as needed in the
        /// project.
        /// </summary>
        /// <param name="vdrResourceSchedule">Must be of type dstResourceSchedule.tblResourceScheduleRow.</param>
        /// <param name="rintPKRowJustInserted">Implemented as 'ref' 
        /// since the object is modified in this method.  This is 
        /// where the PK of the row inserted is returned back from this method.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <param name="rcnn">Must be an sqlconnection, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <param name="rtrn">Must be an sqltransaction, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <returns>Boolean</returns>
        public bool SaveRow(dstResourceSchedule.tblResourceScheduleRow vdrResourceSchedule, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            //declarations
            bool bln_Return = true;

            try
            {
                // The caller's connection and transaction pass unchanged to whichever branch runs,
                // so the insert or update joins the unit of work the caller already opened. This
                // method never commits or rolls back; the caller owns the transaction and must end
                // it whether this returns true, returns false or throws.
                if (vdrResourceSchedule.lngPKResourceSchedule > 0)
                    bln_Return = UpdateRow(vdrResourceSchedule, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    bln_Return = InsertRow(vdrResourceSchedule, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to INSERT a new
        /// record or UPDATE an existing record in the table.  This is
        /// determined by the value of the Required PK column.  This is
        /// usually used when coupled with other BLL methods or as needed in the
        /// project.
        /// </summary>
        /// <param name="vobjResourceSchedule">Must be of type IXVENOR.Lists.Table.ResourceSchedule.</param>
        /// <param name="rintPKRowJustInserted">Implemented as 'ref' 
        /// since the object is modified in this method.  This is 
        /// where the PK of the row inserted is returned back from this method.</param>
        /// <param name="rlsBLLMessage">Must implement as: ref List(Of clsBLMessage)
        /// This List will be populated with messages 
        /// if any validation failures occur.</param>
        /// <param name="rcnn">Must be an sqlconnection, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <param name="rtrn">Must be an sqltransaction, required for coupling this method with other methods in the BLL to create a unit of work with no additional database round trips.  Must implement as ref, if implemented in the BLL, since this object is modified in the method.</param>
        /// <returns>Boolean</returns>
        public bool SaveRow(IXVENOR.Lists.Table.ResourceSchedule vobjResourceSchedule, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            //declarations
            bool bln_Return = true;

            try
            {
                // The caller's connection and transaction pass unchanged to whichever branch runs,
                // so the insert or update joins the unit of work the caller already opened. This
                // method never commits or rolls back; the caller owns the transaction and must end
                // it whether this returns true, returns false or throws.
                if (vobjResourceSchedule.lngPKResourceSchedule > 0)
                    bln_Return = UpdateRow(vobjResourceSchedule, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    bln_Return = InsertRow(vobjResourceSchedule, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to SELECT rows
        /// from the table WHERE clause has the 
        /// column FKUser = the vintFK.
        /// </summary>
        /// <param name="vintFK">Must be an int.</param>
        /// <param name="rdtResourceSchedule">Implemented as 'ref' 
        /// since the object is modified in this method.</param>
        /// <returns>Boolean</returns>
        public bool GetRowsByFKUser(int vintFK, ref dstResourceSchedule.tblResourceScheduleDataTable rdtResourceSchedule)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // The table passed in receives the rows for this user, in whatever order the DAL
                // returns them.
                bln_Return = clsDAL.SelectByFKUser(vintFK, ref rdtResourceSchedule);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to SELECT rows
        /// from the table WHERE clause has the 
        /// column FKResourceSchedulePreviousYear = the vintFK.
        /// </summary>
        /// <param name="vintFK">Must be an int.</param>
        /// <param name="rdtResourceSchedule">Implemented as 'ref' 
        /// since the object is modified in this method.</param>
        /// <returns>Boolean</returns>
        public bool GetRowsByFKResourceSchedulePreviousYear(int vintFK, ref dstResourceSchedule.tblResourceScheduleDataTable rdtResourceSchedule)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // This returns the entries that point back to the given previous-year entry,
                // following the link from the earlier year forward to the later one.
                bln_Return = clsDAL.SelectByFKResourceSchedulePreviousYear(vintFK, ref rdtResourceSchedule);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to SELECT rows
        /// from the table WHERE clause has the 
        /// column EnmDay = the venm.
        /// </summary>
        /// <param name="venm">Must be an int.</param>
        /// <param name="rdtResourceSchedule">Implemented as 'ref' 
        /// since the object is modified in this method.</param>
        /// <returns>Boolean</returns>
        public bool GetRowsByEnumDay(int venm, ref dstResourceSchedule.tblResourceScheduleDataTable rdtResourceSchedule)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // venm is compared as a plain int, with the same numbering SetRowDefaults uses
                // when it stores 0 as the starting day.
                bln_Return = clsDAL.SelectByEnumDay(venm, ref rdtResourceSchedule);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to DELETE rows
        /// from the table WHERE clause has the 
        /// column FKUser = the vintFK.
        /// </summary>
        /// <param name="vintFK">Must be an int.</param>
        /// <returns>Boolean</returns>
        public bool DeleteRowsByFKUser(int vintFK)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // This deletes all schedule entries for the given user in one call, across every
                // day and effective date.
                bln_Return = clsDAL.DeleteByFKUser(vintFK);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }

        /// <summary>
        /// This is a method, which accesses the DAL class to DELETE rows
        /// from the table WHERE clause has the 
        /// column FKResourceSchedulePreviousYear = the vintFK.
        /// </summary>
        /// <param name="vintFK">Must be an int.</param>
        /// <returns>Boolean</returns>
        public bool DeleteRowsByFKResourceSchedulePreviousYear(int vintFK)
        {
            bool bln_Return = true;
            clsDALResourceSchedule clsDAL = new clsDALResourceSchedule();

            try
            {
                // This deletes every entry linked to the given previous-year entry. The
                // previous-year entry itself is left in place.
                bln_Return = clsDAL.DeleteByFKResourceSchedulePreviousYear(vintFK);
            }
            catch (SqlException ex)
            {
                bln_Return = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bln_Return = false;
                throw ex;
            }
            return bln_Return;
        }
    }
}
