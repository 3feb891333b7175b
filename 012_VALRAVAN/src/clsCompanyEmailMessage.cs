/*
 * Wraps a data-access class for company email message records, offering get, delete, insert,
 * update and save calls in two shapes: a typed dataset row or table, and a list of plain
 * CompanyEmailMessage objects. Each method that calls the data layer directly creates its own
 * clsDALCompanyEmailMessage, and the class has no fields, so no state carries from one call to the
 * next. Insert and update first run clsCompanyEmailMessageValidate and reach the data layer only
 * when it passes. SaveRow chooses insert or update from the record's primary key. Overloads that
 * take a SqlConnection and SqlTransaction hand both straight to the data layer and never commit or
 * roll back themselves.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace VALRAVAN
{
  /// <summary>
  /// For working with database table: tblCompanyEmailMessage
  /// </summary>
  public class clsCompanyEmailMessage
  {
    #region Common Methods
    /// <summary>
    /// Sets the default values into the drCompanyEmailMessage table row.
    /// </summary>
    /// <param name="rdrCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool SetRowDefaults(
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow rdrCompanyEmailMessage)
    {
      // The flag starts true and is set false only inside the catch blocks, which rethrow at once.
      // A normal return from this method is therefore always true.
      bool blnRowDefaultsSet = true;

      try
      {
        // All five foreign-key and enumeration columns are set to 0. The primary key column is
        // left as it is, so SaveRow's later choice between insert and update depends on whatever
        // value the row already holds.
        rdrCompanyEmailMessage.lngFKCompany = 0;
        rdrCompanyEmailMessage.lngFKEmailMessage = 0;
        rdrCompanyEmailMessage.lngenmRecipient = 0;
        rdrCompanyEmailMessage.lngenmFeatureAction = 0;
        rdrCompanyEmailMessage.lngFKCompanyEmailMessagePreviousYear = 0;
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowDefaultsSet = false;
        // The exception goes back to the caller, so a failure appears as an exception rather than
        // as a false result. Every wrapper in this class handles failures the same way.
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowDefaultsSet = false;
        throw exc;
      }

      // For a row that was passed in valid, this is reached only on success, so the value returned
      // here is true.
      return blnRowDefaultsSet;
    }

    /// <summary>
    /// Gets a row based on the PK
    /// </summary>
    /// <param name="vintPK"></param>
    /// <param name="rdtCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetCompanyEmailMessageRow(int vintPK,
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
    {
      // The result comes only from the data layer's SelectRow. This wrapper adds no lookup logic
      // of its own, so whether a missing key gives false or an empty table is decided there.
      bool blnRowFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The caller's typed table is passed by ref, so the data layer can fill that table or
        // replace it. The boolean only reports whether a row was found.
        blnRowFound = objCompanyEmailMessage.SelectRow(vintPK, ref rdtCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowFound = false;
        throw exc;
      }

      // Any SqlException or other exception has already been rethrown above, so only the data
      // layer's own answer reaches the caller.
      return blnRowFound;
    }

    /// <summary>
    /// Gets a row based on the PK
    /// </summary>
    /// <param name="vintPK"></param>
    /// <param name="rlsCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetCompanyEmailMessageRow(int vintPK,
      ref List<IXVENOR.Lists.Table.CompanyEmailMessage> rlsCompanyEmailMessage)
    {
      // This is the same lookup as the dataset overload above, but results are delivered as a list
      // of CompanyEmailMessage objects instead of a typed table.
      bool blnRowFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The list is passed by ref, so the data layer can add to the caller's list or replace it.
        // The caller should check its contents alongside the returned flag.
        blnRowFound = objCompanyEmailMessage.SelectRow(vintPK, ref rlsCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowFound = false;
        throw exc;
      }

      return blnRowFound;
    }

    /// <summary>
    /// Gets all rows from the tblCompanyEmailMessage table.
    /// </summary>
    /// <param name="rdtCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetCompanyEmailMessageRows(
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
    {
      // This reads the whole table and has no filter. The cost grows with the number of stored
      // company email messages.
      bool blnRowsFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The data layer fills the ref table. The returned flag passes on the data layer's own
        // verdict on whether any rows came back.
        blnRowsFound = objCompanyEmailMessage.SelectRows(ref rdtCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsFound = false;
        throw exc;
      }

      return blnRowsFound;
    }

    /// <summary>
    /// Gets all rows from the tblCompanyEmailMessage table.
    /// </summary>
    /// <param name="rlsCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetCompanyEmailMessageRows(
      ref List<IXVENOR.Lists.Table.CompanyEmailMessage> rlsCompanyEmailMessage)
    {
      // This is the list form of the unfiltered read, for callers that work with plain objects
      // instead of dataset rows.
      bool blnRowsFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The caller's list is handed over by ref for the data layer to populate.
        blnRowsFound = objCompanyEmailMessage.SelectRows(ref rlsCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsFound = false;
        throw exc;
      }

      return blnRowsFound;
    }

    /// <summary>
    /// Delete a row.
    /// </summary>
    /// <param name="vintPK"></param>
    /// <returns></returns>
    public bool DeleteCompanyEmailMessageRow(int vintPK)
    {
      // The key is passed through without any check here. A zero or negative key reaches the data
      // layer unchanged, and that layer's return value decides the outcome.
      bool blnRowDeleted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The row is removed directly, and no validation runs before the delete.
        blnRowDeleted = objCompanyEmailMessage.DeleteRow(vintPK);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowDeleted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowDeleted = false;
        throw exc;
      }

      return blnRowDeleted;
    }

    /// <summary>
    /// Deletes all rows.
    /// </summary>
    /// <returns></returns>
    public bool DeleteCompanyEmailMessageRows()
    {
      // This removes every row in the table through a single data-layer call, with no key or
      // filter.
      bool blnRowsDeleted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // No confirmation or validation step runs before this call, so one call clears the whole
        // table.
        blnRowsDeleted = objCompanyEmailMessage.DeleteRows();
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsDeleted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsDeleted = false;
        throw exc;
      }

      return blnRowsDeleted;
    }
    #endregion

    #region Insert, Update, Save Methods
    /// <summary>
    /// Standard Insert method.
    /// </summary>
    /// <param name="vdrCompanyEmailMessage"></param>
    /// <param name="rintPKRowJustInserted"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <returns></returns>
    public bool InsertRow(
        IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow vdrCompanyEmailMessage,
      ref int rintPKRowJustInserted,
      ref List<clsBLLMessage> rlsBLLMessage)
    {
      // Insert has two steps. The record must pass validation, and only then does the data layer
      // write it. A failed validation returns false without touching the database.
      bool blnRowInserted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
      // A new validator is created for each insert. It receives the caller's message list by ref,
      // so any messages it records end up in that list.
      clsCompanyEmailMessageValidate objCompanyEmailMessageValidate = new clsCompanyEmailMessageValidate();

      try
      {
        // The validator both decides pass or fail and may append entries to rlsBLLMessage. On a
        // false result, the caller should read that list to learn why.
        if (objCompanyEmailMessageValidate.ValidateCompanyEmailMessage(vdrCompanyEmailMessage, ref rlsBLLMessage))
        {
          // rintPKRowJustInserted is passed by ref so the data layer can write back the key of the
          // new row. On the validation-failure path it is left exactly as the caller supplied it.
          blnRowInserted = objCompanyEmailMessage.InsertRow(vdrCompanyEmailMessage, ref rintPKRowJustInserted);
        }
        else
        {
          // No exception is raised for invalid data; the false flag together with rlsBLLMessage is
          // how rejection reaches the caller.
          blnRowInserted = false;
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowInserted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowInserted = false;
        throw exc;
      }

      return blnRowInserted;
    }

    /// <summary>
    /// Inserts a row into the tblCompanyEmailMessage table, overloaded method using a POO list.
    /// </summary>
    /// <param name="vobjCompanyEmailMessage"></param>
    /// <param name="rintPKRowJustInserted"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <returns></returns>
    public bool InsertRow(
      IXVENOR.Lists.Table.CompanyEmailMessage vobjCompanyEmailMessage,
      ref int rintPKRowJustInserted,
      ref List<clsBLLMessage> rlsBLLMessage)
    {
      // This is the list-object form of the validated insert. The flow matches the dataset-row
      // version: validate, then write only if valid.
      bool blnRowInserted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
      clsCompanyEmailMessageValidate objCompanyEmailMessageValidate = new clsCompanyEmailMessageValidate();

      try
      {
        // This overload of the validator checks the plain CompanyEmailMessage object instead of a
        // dataset row.
        if (objCompanyEmailMessageValidate.ValidateCompanyEmailMessage(vobjCompanyEmailMessage, ref rlsBLLMessage))
        {
          // The new key comes back through rintPKRowJustInserted only when this branch runs.
          blnRowInserted = objCompanyEmailMessage.InsertRow(vobjCompanyEmailMessage, ref rintPKRowJustInserted);
        }
        else
        {
          blnRowInserted = false;
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowInserted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowInserted = false;
        throw exc;
      }

      return blnRowInserted;
    }

    /// <summary>
    /// Standard Insert method.
    /// </summary>
    /// <param name="vdrCompanyEmailMessage"></param>
    /// <param name="rintPKRowJustInserted"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <param name="rcnn"></param>
    /// <param name="rtrn"></param>
    /// <returns></returns>
    public bool InsertRow(
        IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow vdrCompanyEmailMessage,
      ref int rintPKRowJustInserted,
      ref List<clsBLLMessage> rlsBLLMessage,
      ref System.Data.SqlClient.SqlConnection rcnn,
      ref System.Data.SqlClient.SqlTransaction rtrn)
    {
      // This insert runs inside a connection and transaction that the caller already opened. It
      // neither opens, commits nor rolls them back.
      bool blnRowInserted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
      clsCompanyEmailMessageValidate objCompanyEmailMessageValidate = new clsCompanyEmailMessageValidate();

      try
      {
        // Validation runs before any SQL. Rejected data therefore never becomes part of the
        // caller's transaction.
        if (objCompanyEmailMessageValidate.ValidateCompanyEmailMessage(vdrCompanyEmailMessage, ref rlsBLLMessage))
        {
          // The connection and transaction are forwarded by ref, so the write joins the caller's
          // unit of work. If a later step in that transaction fails, the caller's rollback can
          // undo this insert.
          blnRowInserted = objCompanyEmailMessage.InsertRow(vdrCompanyEmailMessage, ref rintPKRowJustInserted,
            ref rcnn, ref rtrn);
        }
        else
        {
          blnRowInserted = false;
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowInserted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowInserted = false;
        throw exc;
      }

      return blnRowInserted;
    }

    /// <summary>
    /// Inserts a row into the tblCompanyEmailMessage table, overloaded method using a POO list.
    /// </summary>
    /// <param name="vobjCompanyEmailMessage"></param>
    /// <param name="rintPKRowJustInserted"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <param name="rcnn"></param>
    /// <param name="rtrn"></param>
    /// <returns></returns>
    public bool InsertRow(
      IXVENOR.Lists.Table.CompanyEmailMessage vobjCompanyEmailMessage,
      ref int rintPKRowJustInserted,
      ref List<clsBLLMessage> rlsBLLMessage,
      ref System.Data.SqlClient.SqlConnection rcnn,
      ref System.Data.SqlClient.SqlTransaction rtrn)
    {
      // This is the transactional insert for the plain object shape, with the same rule that the
      // caller owns the transaction's outcome.
      bool blnRowInserted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
      clsCompanyEmailMessageValidate objCompanyEmailMessageValidate = new clsCompanyEmailMessageValidate();

      try
      {
        if (objCompanyEmailMessageValidate.ValidateCompanyEmailMessage(vobjCompanyEmailMessage, ref rlsBLLMessage))
        {
          // Both the new key and the open transaction pass through to the data layer by ref.
          blnRowInserted = objCompanyEmailMessage.InsertRow(vobjCompanyEmailMessage, ref rintPKRowJustInserted,
            ref rcnn, ref rtrn);
        }
        else
        {
          blnRowInserted = false;
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowInserted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowInserted = false;
        throw exc;
      }

      return blnRowInserted;
    }

    /// <summary>
    /// Standard Update method.
    /// </summary>
    /// <param name="vdrCompanyEmailMessage"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <returns></returns>
    public bool UpdateRow(
        IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow vdrCompanyEmailMessage,
      ref List<clsBLLMessage> rlsBLLMessage)
    {
      // Update follows the same gate as insert: validate first, then change the stored row only
      // when validation succeeds.
      bool blnRowUpdated = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
      clsCompanyEmailMessageValidate objCompanyEmailMessageValidate = new clsCompanyEmailMessageValidate();

      try
      {
        // The same validator is used for both insert and update, so a change to its rules affects
        // both paths.
        if (objCompanyEmailMessageValidate.ValidateCompanyEmailMessage(vdrCompanyEmailMessage, ref rlsBLLMessage))
        {
          // The row's own primary key identifies which stored record the data layer updates. No
          // key is passed separately.
          blnRowUpdated = objCompanyEmailMessage.UpdateRow(vdrCompanyEmailMessage);
        }
        else
        {
          blnRowUpdated = false;
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowUpdated = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowUpdated = false;
        throw exc;
      }

      return blnRowUpdated;
    }

    /// <summary>
    /// Updates a row in the tblCompanyEmailMessage table, overloaded method using a POO list.
    /// </summary>
    /// <param name="vobjCompanyEmailMessage"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <returns></returns>
    public bool UpdateRow(
      IXVENOR.Lists.Table.CompanyEmailMessage vobjCompanyEmailMessage,
      ref List<clsBLLMessage> rlsBLLMessage)
    {
      // This is the validated update for a plain CompanyEmailMessage object.
      bool blnRowUpdated = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
      clsCompanyEmailMessageValidate objCompanyEmailMessageValidate = new clsCompanyEmailMessageValidate();

      try
      {
        if (objCompanyEmailMessageValidate.ValidateCompanyEmailMessage(vobjCompanyEmailMessage, ref rlsBLLMessage))
        {
          // The object's lngPKCompanyEmailMessage identifies the target record for the data layer.
          blnRowUpdated = objCompanyEmailMessage.UpdateRow(vobjCompanyEmailMessage);
        }
        else
        {
          blnRowUpdated = false;
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowUpdated = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowUpdated = false;
        throw exc;
      }

      return blnRowUpdated;
    }

    /// <summary>
    /// Standard Update method.
    /// </summary>
    /// <param name="vdrCompanyEmailMessage"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <param name="rcnn"></param>
    /// <param name="rtrn"></param>
    /// <returns></returns>
    public bool UpdateRow(
        IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow vdrCompanyEmailMessage,
      ref List<clsBLLMessage> rlsBLLMessage,
      ref System.Data.SqlClient.SqlConnection rcnn,
      ref System.Data.SqlClient.SqlTransaction rtrn)
    {
      // This update runs on the caller's open connection and transaction, so it succeeds or fails
      // together with the caller's other statements.
      bool blnRowUpdated = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
      clsCompanyEmailMessageValidate objCompanyEmailMessageValidate = new clsCompanyEmailMessageValidate();

      try
      {
        if (objCompanyEmailMessageValidate.ValidateCompanyEmailMessage(vdrCompanyEmailMessage, ref rlsBLLMessage))
        {
          // No commit happens here. The change stays pending until the caller ends the
          // transaction.
          blnRowUpdated = objCompanyEmailMessage.UpdateRow(vdrCompanyEmailMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnRowUpdated = false;
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowUpdated = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowUpdated = false;
        throw exc;
      }

      return blnRowUpdated;
    }

    /// <summary>
    /// Updates a row in the tblCompanyEmailMessage table, overloaded method using a POO list.
    /// </summary>
    /// <param name="vobjCompanyEmailMessage"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <param name="rcnn"></param>
    /// <param name="rtrn"></param>
    /// <returns></returns>
    public bool UpdateRow(
      IXVENOR.Lists.Table.CompanyEmailMessage vobjCompanyEmailMessage,
      ref List<clsBLLMessage> rlsBLLMessage,
      ref System.Data.SqlClient.SqlConnection rcnn,
      ref System.Data.SqlClient.SqlTransaction rtrn)
    {
      // This is the transactional update for the plain object shape.
      bool blnRowUpdated = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
      clsCompanyEmailMessageValidate objCompanyEmailMessageValidate = new clsCompanyEmailMessageValidate();

      try
      {
        if (objCompanyEmailMessageValidate.ValidateCompanyEmailMessage(vobjCompanyEmailMessage, ref rlsBLLMessage))
        {
          // The connection and transaction are passed by ref to the data layer unchanged.
          blnRowUpdated = objCompanyEmailMessage.UpdateRow(vobjCompanyEmailMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnRowUpdated = false;
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowUpdated = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowUpdated = false;
        throw exc;
      }

      return blnRowUpdated;
    }

    /// <summary>
    /// Updates a single row in the tblCompanyEmailMessage table, or Inserts a row into the
    /// tblCompanyEmailMessage table if it is new.
    /// </summary>
    /// <param name="vdrCompanyEmailMessage"></param>
    /// <param name="rintPKRowJustInserted"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <returns></returns>
    public bool SaveRow(
        IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow vdrCompanyEmailMessage,
      ref int rintPKRowJustInserted,
      ref List<clsBLLMessage> rlsBLLMessage)
    {
      // The save dispatches on the primary key. Both branches go through the validated Insert or
      // Update methods, so every save is validated.
      bool blnRowSaved = true;

      try
      {
        // A positive key means the record already exists, so it is updated. For example, a key of
        // 42 goes to UpdateRow, while a key of 0 or -1 goes to InsertRow.
        if (vdrCompanyEmailMessage.lngPKCompanyEmailMessage > 0)
        {
          // On this branch rintPKRowJustInserted is not touched, so the caller still holds
          // whatever value it passed in.
          blnRowSaved = UpdateRow(vdrCompanyEmailMessage, ref rlsBLLMessage);
        }
        else
        {
          // For a new record, the key generated by the insert is written back through
          // rintPKRowJustInserted. The caller can store it on the record so that the next save
          // becomes an update.
          blnRowSaved = InsertRow(vdrCompanyEmailMessage, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowSaved = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowSaved = false;
        throw exc;
      }

      return blnRowSaved;
    }

    /// <summary>
    /// Saves a record to the tblCompanyEmailMessage table, using an POO List.
    /// </summary>
    /// <param name="vobjCompanyEmailMessage"></param>
    /// <param name="rintPKRowJustInserted"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <returns></returns>
    public bool SaveRow(
      IXVENOR.Lists.Table.CompanyEmailMessage vobjCompanyEmailMessage,
      ref int rintPKRowJustInserted,
      ref List<clsBLLMessage> rlsBLLMessage)
    {
      // This is the object form of the save dispatch. It chooses between update and insert from
      // the object's primary key, exactly as the row form does.
      bool blnRowSaved = true;

      try
      {
        // The rule is the same here: a key above 0 selects UpdateRow, and a key of 0 or below
        // selects InsertRow.
        if (vobjCompanyEmailMessage.lngPKCompanyEmailMessage > 0)
        {
          blnRowSaved = UpdateRow(vobjCompanyEmailMessage, ref rlsBLLMessage);
        }
        else
        {
          blnRowSaved = InsertRow(vobjCompanyEmailMessage, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowSaved = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowSaved = false;
        throw exc;
      }

      return blnRowSaved;
    }

    /// <summary>
    /// Updates a single row in the tblCompanyEmailMessage table, or Inserts a row into the
    /// tblCompanyEmailMessage table if it is new.
    /// </summary>
    /// <param name="vdrCompanyEmailMessage"></param>
    /// <param name="rintPKRowJustInserted"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <param name="rcnn"></param>
    /// <param name="rtrn"></param>
    /// <returns></returns>
    public bool SaveRow(
        IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow vdrCompanyEmailMessage,
      ref int rintPKRowJustInserted,
      ref List<clsBLLMessage> rlsBLLMessage,
      ref System.Data.SqlClient.SqlConnection rcnn,
      ref System.Data.SqlClient.SqlTransaction rtrn)
    {
      // This save runs inside the caller's transaction. Whichever branch is chosen, the connection
      // and transaction are forwarded so that the write joins that transaction.
      bool blnRowSaved = true;

      try
      {
        // The test on the row's key decides the branch before any database call is made.
        if (vdrCompanyEmailMessage.lngPKCompanyEmailMessage > 0)
        {
          blnRowSaved = UpdateRow(vdrCompanyEmailMessage, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
        else
        {
          // This calls the transactional insert overload, so the new key is returned and the row
          // stays uncommitted until the caller commits.
          blnRowSaved = InsertRow(vdrCompanyEmailMessage, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowSaved = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowSaved = false;
        throw exc;
      }

      return blnRowSaved;
    }

    /// <summary>
    /// Saves a record to the tblCompanyEmailMessage table, using an POO List.
    /// </summary>
    /// <param name="vobjCompanyEmailMessage"></param>
    /// <param name="rintPKRowJustInserted"></param>
    /// <param name="rlsBLLMessage"></param>
    /// <param name="rcnn"></param>
    /// <param name="rtrn"></param>
    /// <returns></returns>
    public bool SaveRow(
      IXVENOR.Lists.Table.CompanyEmailMessage vobjCompanyEmailMessage,
      ref int rintPKRowJustInserted,
      ref List<clsBLLMessage> rlsBLLMessage,
      ref System.Data.SqlClient.SqlConnection rcnn,
      ref System.Data.SqlClient.SqlTransaction rtrn)
    {
      // This is the transactional save for the plain object shape. It uses the same key test and
      // the same forwarding of the connection and transaction.
      bool blnRowSaved = true;

      try
      {
        // Positive key means update and anything else means insert, the same rule used by every
        // SaveRow overload.
        if (vobjCompanyEmailMessage.lngPKCompanyEmailMessage > 0)
        {
          blnRowSaved = UpdateRow(vobjCompanyEmailMessage, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnRowSaved = InsertRow(vobjCompanyEmailMessage, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowSaved = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowSaved = false;
        throw exc;
      }

      return blnRowSaved;
    }
    #endregion

    #region Specialized methods for fetching based on fk or another field
    /// <summary>
    /// Gets rows based on a foreign key (fk).
    /// </summary>
    /// <param name="vintFK"></param>
    /// <param name="rdtCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetRowsByFKCompany(int vintFK,
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
    {
      // This filters rows by the company foreign key and returns them in the caller's typed table.
      bool blnRowsFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();
     
      try
      {
        // The data layer decides the query and what the flag means when nothing matches.
        blnRowsFound = objCompanyEmailMessage.SelectByFKCompany(vintFK, ref rdtCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsFound = false;
        throw exc;
      }

      return blnRowsFound;
    }

    /// <summary>
    /// Gets rows based on a foreign key (fk).
    /// </summary>
    /// <param name="vintFK"></param>
    /// <param name="rdtCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetRowsByFKEmailMessage(int vintFK,
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
    {
      // This filters rows by the email message foreign key.
      bool blnRowsFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The key is passed through unchecked. The data layer fills the ref table with the
        // matching rows.
        blnRowsFound = objCompanyEmailMessage.SelectByFKEmailMessage(vintFK, ref rdtCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsFound = false;
        throw exc;
      }

      return blnRowsFound;
    }

    /// <summary>
    /// Gets rows based on a foreign key (fk).
    /// </summary>
    /// <param name="vintFK"></param>
    /// <param name="rdtCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetRowsByFKCompanyEmailMessagePreviousYear(int vintFK,
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
    {
      // This filters rows by the column that refers to the previous-year company email message
      // record.
      bool blnRowsFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The key goes directly to the data layer's previous-year select, and matching rows come
        // back in the ref table.
        blnRowsFound = objCompanyEmailMessage.SelectByFKCompanyEmailMessagePreviousYear(vintFK, ref rdtCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsFound = false;
        throw exc;
      }

      return blnRowsFound;
    }
    
    /// <summary>
    /// Gets rows based on an enumeration (enm).
    /// </summary>
    /// <param name="venm"></param>
    /// <param name="rdtCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetRowsByEnumRecipient(int venm,
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
    {
      // This filters by the recipient enumeration value, passed as a plain int, so the caller must
      // supply the stored numeric value.
      bool blnRowsFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The value is forwarded as given. The data layer fills the caller's table with the
        // matching rows.
        blnRowsFound = objCompanyEmailMessage.SelectByEnumRecipient(venm, ref rdtCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsFound = false;
        throw exc;
      }

      return blnRowsFound;
    }
    /// <summary>
    /// Gets rows based on an enumeration (enm).
    /// </summary>
    /// <param name="venm"></param>
    /// <param name="rdtCompanyEmailMessage"></param>
    /// <returns></returns>
    public bool GetRowsByEnumFeatureAction(int venm,
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
    {
      // This filters by the feature-action enumeration value, which is also passed as its stored
      // integer.
      bool blnRowsFound = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // Matching rows are returned in rdtCompanyEmailMessage by ref.
        blnRowsFound = objCompanyEmailMessage.SelectByEnumFeatureAction(venm, ref rdtCompanyEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsFound = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsFound = false;
        throw exc;
      }

      return blnRowsFound;
    }
    /// <summary>
    /// Deletes records based on a foreign key.
    /// </summary>
    /// <param name="vintFK"></param>
    /// <returns></returns>
    public bool DeleteRowsByFKCompany(int vintFK)
    {
      // This deletes every row that belongs to the given company in one data-layer call, with no
      // validation or confirmation.
      bool blnRowsDeleted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // All rows matching the key are removed, not just one.
        blnRowsDeleted = objCompanyEmailMessage.DeleteByFKCompany(vintFK);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsDeleted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsDeleted = false;
        throw exc;
      }

      return blnRowsDeleted;
    }
    /// <summary>
    /// Deletes records based on a foreign key.
    /// </summary>
    /// <param name="vintFK"></param>
    /// <returns></returns>
    public bool DeleteRowsByFKEmailMessage(int vintFK)
    {
      // This deletes every row linked to the given email message key.
      bool blnRowsDeleted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The deletion is done entirely in the data layer, and its returned flag is passed back
        // unchanged.
        blnRowsDeleted = objCompanyEmailMessage.DeleteByFKEmailMessage(vintFK);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsDeleted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsDeleted = false;
        throw exc;
      }

      return blnRowsDeleted;
    }
    /// <summary>
    /// Deletes records based on a foreign key.
    /// </summary>
    /// <param name="vintFK"></param>
    /// <returns></returns>
    public bool DeleteRowsByFKCompanyEmailMessagePreviousYear(int vintFK)
    {
      // This deletes rows by the previous-year reference key.
      bool blnRowsDeleted = true;
      IXVENOR.clsDALCompanyEmailMessage objCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // Rows whose previous-year reference equals vintFK are removed in one call.
        blnRowsDeleted = objCompanyEmailMessage.DeleteByFKCompanyEmailMessagePreviousYear(vintFK);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnRowsDeleted = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnRowsDeleted = false;
        throw exc;
      }

      return blnRowsDeleted;
    }
    #endregion

    #region Additional functions
    /// <summary>
    /// Checks if a record already exists for the values passed as parameters.
    /// </summary>
    /// <param name="lngenmRecipient"></param>
    /// <param name="lngenmFeature"></param>
    /// <param name="lngFKCompany"></param>
    /// <returns></returns>
    public bool IsCompanyEmailMessageExistingForRecipientAndFeature(int lngenmRecipient, int lngenmFeature, int lngFKCompany)
    {
      // Existence is true only when the lookup below returns true. A false lookup leaves the
      // default false in place.
      bool blnIsExisting = false;
      IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable dtCompanyEmailMessage = new IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable();
      // The method creates a second instance of this class and calls its lookup. Because the class
      // has no state, this behaves the same as calling the method on the current instance.
      clsCompanyEmailMessage objCompanyEmailMessage = new clsCompanyEmailMessage();

      try
      {
        // The filled table is used only to obtain the flag and is then discarded. Callers that
        // need the matching rows should call GetCompanyEmailMessageByRecipientAndFeature directly.
        if (objCompanyEmailMessage.GetCompanyEmailMessageByRecipientAndFeature(lngenmRecipient, lngenmFeature, lngFKCompany, ref dtCompanyEmailMessage))
        {
          blnIsExisting = true;
        }
      }
      catch (Exception exc)
      {
        // Unlike the other methods, this one has a single catch for every exception type. Any
        // failure still reaches the caller as an exception rather than as a false result.
        throw exc;
      }

      return blnIsExisting;
    }

    /// <summary>
    /// Fills a typed table, designed for a grid view, with one company's email messages. The table
    /// shape comes from a separate extended dataset, not the standard row type.
    /// </summary>
    public bool CompanyEmailMessagesForDGV(int lngFKCompany, ref IXVENOR.Datasets.Extended.dstxCompanyEmailMessageForDGV.spxSelectCompanyEmailMessagesForDGVDataTable rdtEmailMessage)
    {
      bool blnGotRecords = true;
      IXVENOR.clsDALCompanyEmailMessage objDALCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // The query runs in the data layer. The company key is forwarded unchanged, and the
        // caller's table is filled by ref.
        blnGotRecords = objDALCompanyEmailMessage.SelectCompanyEmailMessagesForDGV(lngFKCompany, ref rdtEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnGotRecords = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnGotRecords = false;
        throw exc;
      }

      return blnGotRecords;
    }

    /// <summary>
    /// Looks up a company's rows that match a recipient enumeration value and a feature enumeration
    /// value. The existence check above relies on this method's returned flag.
    /// </summary>
    public bool GetCompanyEmailMessageByRecipientAndFeature(int lngenmRecipient, int lngenmFeature, int lngFKCompany,
      ref IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtEmailMessage)
    {
      bool blnGotRecords = true;
      IXVENOR.clsDALCompanyEmailMessage objDALCompanyEmailMessage = new IXVENOR.clsDALCompanyEmailMessage();

      try
      {
        // All three filter values go to a single data-layer select, and any matches are placed in
        // the caller's table.
        blnGotRecords = objDALCompanyEmailMessage.SelectCompanyEmailMessageByRecipientAndFeature(lngenmRecipient, lngenmFeature, lngFKCompany,
          ref rdtEmailMessage);
      }
      catch (System.Data.SqlClient.SqlException sqlExc)
      {
        blnGotRecords = false;
        throw sqlExc;
      }
      catch (Exception exc)
      {
        blnGotRecords = false;
        throw exc;
      }

      return blnGotRecords;
    }
    #endregion 
  }

}
