/*
 * Business-layer access to payment-method records: every call is handed to a fresh
 * clsDALPaymentMethod, and the data-access result or any exception is passed back to the caller.
 * Reads and deletes go straight to data access. Inserts and updates first run
 * clsPaymentMethodValidate and reach data access only when validation passes. SaveRow chooses
 * between update and insert from the row's primary key. Most operations come in pairs, one for the
 * typed dataset row and one for the list object, and write operations also have a variant that
 * takes the caller's open connection and transaction so several writes can share one transaction.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen.Generic.Constants;

namespace VALRAVAN
{
  /// <summary>
  /// The class has no fields and keeps nothing between calls; methods create their own data-access
  /// and validator objects, so one instance can be reused or replaced freely.
  /// </summary>
  public class clsPaymentMethod
  {
    #region Manual Methods

    /// <summary>
    /// Fills a new row with neutral column values before the caller sets the real ones. The primary
    /// key lngPKPaymentMethod is not touched, so the row keeps the key the dataset gave it, and
    /// SaveRow later treats a key of 0 or less as an insert. Returns true unless an exception is
    /// raised.
    /// </summary>
    public bool SetRowDefaults(ref dstPaymentMethod.tblPaymentMethodRow rdrPaymentMethod)
    {
      //This method is used
      // - to initialise/set an individual row
      
      bool blnRvalue = true;

      try
      {
        // Foreign keys and the enum column are zeroed rather than left unset, so the row can be
        // read without null errors before the caller fills it.
        rdrPaymentMethod.lngFKInvoice = 0;
        // The date comes from the shared default-value constant, not the current time, so every
        // defaulted row gets the same starting date.
        rdrPaymentMethod.dtmPaymentDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
        rdrPaymentMethod.lngenmPaymentMethod = 0;
        rdrPaymentMethod.strNotes = "";
        rdrPaymentMethod.lngFKPaymentMethodPreviousYear = 0;
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        // The exception is rethrown, so the caller receives it and not a false return value; the
        // same holds for every catch block in this class.
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      // Only reached when no exception occurred, so this is true here.
      return blnRvalue;
    }

    //Selects
    public bool GetPaymentMethodRow(int vintPK, ref dstPaymentMethod.tblPaymentMethodDataTable rdtPaymentMethod)
    {
      bool blnRvalue = true;

      // A new data-access object is created per call; none is shared across methods.
      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // The data layer fills the caller's table through the ref parameter, and its bool result
        // is returned unchanged, so the meaning of false for a missing key is decided there.
        blnRvalue = objDALPaymentMethod.SelectRow(vintPK, ref rdtPaymentMethod);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// Same single-row read as the overload above, but the result is loaded into the caller's list
    /// of PaymentMethod objects instead of a typed table.
    /// </summary>
    public bool GetPaymentMethodRow(int vintPK, ref System.Collections.Generic.List<IXVENOR.Lists.Table.PaymentMethod> rlsPaymentMethod)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // The caller's list is passed by ref, so the data layer may add to it or replace it.
        blnRvalue = objDALPaymentMethod.SelectRow(vintPK, ref rlsPaymentMethod);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    //Selects
    public bool GetPaymentMethodRows(ref dstPaymentMethod.tblPaymentMethodDataTable rdtPaymentMethod)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // Reads all payment-method rows into the caller's table, with no filter and no paging at
        // this level.
        blnRvalue = objDALPaymentMethod.SelectRows(ref rdtPaymentMethod);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    public bool GetPaymentMethodRows(ref System.Collections.Generic.List<IXVENOR.Lists.Table.PaymentMethod> rlsPaymentMethod)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // The list variant of the full read; the whole table is loaded into memory.
        blnRvalue = objDALPaymentMethod.SelectRows(ref rlsPaymentMethod);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    public bool DeletePaymentMethodRow(int vintPK)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // Deletes by primary key with no validation or dependency check here, so related rows are
        // left to the data layer and database to handle.
        blnRvalue = objDALPaymentMethod.DeleteRow(vintPK);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    public bool DeletePaymentMethodRows()
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // Removes every payment-method row through the data layer, with no filter or confirmation
        // at this level.
        blnRvalue = objDALPaymentMethod.DeleteRows();
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// Validates and then inserts a dataset row. On success rintPKRowJustInserted receives the new
    /// key. When validation fails, nothing is written, false is returned, and the reasons are in
    /// rlsBLLMessage.
    /// </summary>
    public bool InsertRow(dstPaymentMethod.tblPaymentMethodRow vdrPaymentMethod, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();
      // The validator is created per call, like the data-access object.
      clsPaymentMethodValidate objPaymentMethodValidate = new clsPaymentMethodValidate();

      try
      {
        // Validation must run before the write. It appends messages to the caller's list, so a
        // list reused across calls keeps the earlier messages.
        if (objPaymentMethodValidate.ValidatePaymentMethod(vdrPaymentMethod, ref rlsBLLMessage) == true)
        {
          // Only this branch reaches the database; the data layer sets the generated key through
          // the ref parameter.
          blnRvalue = objDALPaymentMethod.InsertRow(vdrPaymentMethod, ref rintPKRowJustInserted);
        }
        else
        {
          // A validation failure leaves rintPKRowJustInserted as the caller supplied it.
          blnRvalue = false;
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// The list-object version of the validate-then-insert flow above, with the same message and
    /// key handling.
    /// </summary>
    public bool InsertRow(IXVENOR.Lists.Table.PaymentMethod vobjPaymentMethod, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();
      clsPaymentMethodValidate objPaymentMethodValidate = new clsPaymentMethodValidate();

      try
      {
        if (objPaymentMethodValidate.ValidatePaymentMethod(vobjPaymentMethod, ref rlsBLLMessage) == true)
        {
          blnRvalue = objDALPaymentMethod.InsertRow(vobjPaymentMethod, ref rintPKRowJustInserted);
        }
        else
        {
          blnRvalue = false;
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// Transactional insert: the caller's connection and transaction are passed through to the data
    /// layer. This class neither opens, commits nor rolls them back, so the caller owns that,
    /// including after a false result or an exception.
    /// </summary>
    public bool InsertRow(dstPaymentMethod.tblPaymentMethodRow vdrPaymentMethod, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();
      clsPaymentMethodValidate objPaymentMethodValidate = new clsPaymentMethodValidate();

      try
      {
        if (objPaymentMethodValidate.ValidatePaymentMethod(vdrPaymentMethod, ref rlsBLLMessage) == true)
        {
          // Passing the transaction lets this insert commit or roll back together with the
          // caller's other writes.
          blnRvalue = objDALPaymentMethod.InsertRow(vdrPaymentMethod, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
        }
        else
        {
          blnRvalue = false;
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// The list-object version of the transactional insert. The caller keeps ownership of the
    /// connection and transaction.
    /// </summary>
    public bool InsertRow(IXVENOR.Lists.Table.PaymentMethod vobjPaymentMethod, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();
      clsPaymentMethodValidate objPaymentMethodValidate = new clsPaymentMethodValidate();

      try
      {
        if (objPaymentMethodValidate.ValidatePaymentMethod(vobjPaymentMethod, ref rlsBLLMessage) == true)
        {
          blnRvalue = objDALPaymentMethod.InsertRow(vobjPaymentMethod, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
        }
        else
        {
          blnRvalue = false;
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// Update uses the same validator as insert, so one rule set covers both, and a failed check
    /// blocks the write with messages in rlsBLLMessage.
    /// </summary>
    public bool UpdateRow(dstPaymentMethod.tblPaymentMethodRow vdrPaymentMethod, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();
      clsPaymentMethodValidate objPaymentMethodValidate = new clsPaymentMethodValidate();

      try
      {
        if (objPaymentMethodValidate.ValidatePaymentMethod(vdrPaymentMethod, ref rlsBLLMessage) == true)
        {
          // The row's own primary key selects the record to change, since no separate key is
          // passed.
          blnRvalue = objDALPaymentMethod.UpdateRow(vdrPaymentMethod);
        }
        else
        {
          blnRvalue = false;
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// The list-object version of the validate-then-update flow.
    /// </summary>
    public bool UpdateRow(IXVENOR.Lists.Table.PaymentMethod vobjPaymentMethod, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();
      clsPaymentMethodValidate objPaymentMethodValidate = new clsPaymentMethodValidate();

      try
      {
        if (objPaymentMethodValidate.ValidatePaymentMethod(vobjPaymentMethod, ref rlsBLLMessage) == true)
        {
          blnRvalue = objDALPaymentMethod.UpdateRow(vobjPaymentMethod);
        }
        else
        {
          blnRvalue = false;
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// Transactional update. The caller's connection and transaction go to the data layer
    /// unchanged, and committing or rolling back stays with the caller.
    /// </summary>
    public bool UpdateRow(dstPaymentMethod.tblPaymentMethodRow vdrPaymentMethod, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();
      clsPaymentMethodValidate objPaymentMethodValidate = new clsPaymentMethodValidate();

      try
      {
        if (objPaymentMethodValidate.ValidatePaymentMethod(vdrPaymentMethod, ref rlsBLLMessage) == true)
        {
          blnRvalue = objDALPaymentMethod.UpdateRow(vdrPaymentMethod, ref rcnn, ref rtrn);
        }
        else
        {
          blnRvalue = false;
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// The list-object version of the transactional update.
    /// </summary>
    public bool UpdateRow(IXVENOR.Lists.Table.PaymentMethod vobjPaymentMethod, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();
      clsPaymentMethodValidate objPaymentMethodValidate = new clsPaymentMethodValidate();

      try
      {
        if (objPaymentMethodValidate.ValidatePaymentMethod(vobjPaymentMethod, ref rlsBLLMessage) == true)
        {
          blnRvalue = objDALPaymentMethod.UpdateRow(vobjPaymentMethod, ref rcnn, ref rtrn);
        }
        else
        {
          blnRvalue = false;
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// Saves a dataset row as either an update or an insert. It creates no objects of its own and
    /// inherits validation and message handling from the method it calls.
    /// </summary>
    public bool SaveRow(dstPaymentMethod.tblPaymentMethodRow vdrPaymentMethod, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnRvalue = true;

      try
      {
        // Only a positive key counts as an existing row. For example, key 17 goes to UpdateRow and
        // leaves rintPKRowJustInserted untouched, while key 0 or -1 goes to InsertRow, which sets
        // it to the new key.
        if (vdrPaymentMethod.lngPKPaymentMethod > 0)
        {
          blnRvalue = UpdateRow(vdrPaymentMethod, ref rlsBLLMessage);
        }
        else
        {
          blnRvalue = InsertRow(vdrPaymentMethod, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// The list-object version of the save dispatch, with the same rule on lngPKPaymentMethod.
    /// </summary>
    public bool SaveRow(IXVENOR.Lists.Table.PaymentMethod vobjPaymentMethod, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnRvalue = true;

      try
      {
        // Same choice as the row overload: key > 0 means update; zero or negative means insert.
        if (vobjPaymentMethod.lngPKPaymentMethod > 0)
        {
          blnRvalue = UpdateRow(vobjPaymentMethod, ref rlsBLLMessage);
        }
        else
        {
          blnRvalue = InsertRow(vobjPaymentMethod, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// Transactional save: both branches receive the same connection and transaction, so either
    /// path joins the caller's transaction.
    /// </summary>
    public bool SaveRow(dstPaymentMethod.tblPaymentMethodRow vdrPaymentMethod, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnRvalue = true;

      try
      {
        if (vdrPaymentMethod.lngPKPaymentMethod > 0)
        {
          blnRvalue = UpdateRow(vdrPaymentMethod, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnRvalue = InsertRow(vdrPaymentMethod, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// The list-object version of the transactional save. The caller still commits or rolls back.
    /// </summary>
    public bool SaveRow(IXVENOR.Lists.Table.PaymentMethod vobjPaymentMethod, ref int rintPKRowJustInserted, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnRvalue = true;

      try
      {
        if (vobjPaymentMethod.lngPKPaymentMethod > 0)
        {
          blnRvalue = UpdateRow(vobjPaymentMethod, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnRvalue = InsertRow(vobjPaymentMethod, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    //Relationships
    public bool GetRowsByFKInvoice(int vintFK, ref dstPaymentMethod.tblPaymentMethodDataTable rdtPaymentMethod)
    {
      // Reads the payment-method rows linked to one invoice key into the caller's table.
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // The filter is applied in the data layer; a key with no matches gives whatever that layer
        // returns for an empty result.
        blnRvalue = objDALPaymentMethod.SelectByFKInvoice(vintFK, ref rdtPaymentMethod);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    /// <summary>
    /// Reads the rows whose lngFKPaymentMethodPreviousYear equals the given key, which links a row
    /// to another payment-method row.
    /// </summary>
    public bool GetRowsByFKPaymentMethodPreviousYear(int vintFK, ref dstPaymentMethod.tblPaymentMethodDataTable rdtPaymentMethod)
    {
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // The query and its empty-result behaviour are handled by the data layer.
        blnRvalue = objDALPaymentMethod.SelectByFKPaymentMethodPreviousYear(vintFK, ref rdtPaymentMethod);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    //Enums

    public bool GetRowsByEnumPaymentMethod(int venm, ref dstPaymentMethod.tblPaymentMethodDataTable rdtPaymentMethod)
    {
      // Reads the rows whose lngenmPaymentMethod matches venm. The value is passed as a plain int,
      // so there is no range check here.
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // Delegates to the data layer, which builds the enum filter.
        blnRvalue = objDALPaymentMethod.SelectByEnumPaymentMethod(venm, ref rdtPaymentMethod);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    //Deletes
    public bool DeleteRowsByFKInvoice(int vintFK)
    {
      // Deletes all payment-method rows for one invoice, with no validation here.
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // The bool from the data layer is returned as is.
        blnRvalue = objDALPaymentMethod.DeleteByFKInvoice(vintFK);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    public bool DeleteRowsByFKPaymentMethodPreviousYear(int vintFK)
    {
      // Deletes every row linked to the given previous-year key, with no check on whether any
      // exist.
      bool blnRvalue = true;

      clsDALPaymentMethod objDALPaymentMethod = new clsDALPaymentMethod();

      try
      {
        // Any database error from the bulk delete reaches the caller through the rethrow below.
        blnRvalue = objDALPaymentMethod.DeleteByFKPaymentMethodPreviousYear(vintFK);
      }
      catch (SqlException SQLex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw SQLex;
      }
      catch (Exception ex)
      {
        // Inform the caller about the error
        blnRvalue = false;
        throw ex;
      }

      return blnRvalue;
    }

    #endregion
  }
}
