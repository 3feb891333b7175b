using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;

using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
  /// <summary>
  /// Class encapsulating methods for manipulating records on the table 'ReportMessage'.
	/// Note: Methods are generally called with ref (or out-only) parameters for all variables being passed.
  /// </summary>
  public class clsReportMessage
  {

    /// <summary>
    /// Method that takes blank reference to a datarow from table 'ReportMessage', and sets its values to defaults.
    /// </summary>
    /// <param name="rdrReportMessage">Reference to blank datarow</param>
    /// <returns>True on success, false on failure</returns>
    public bool SetRowDefaults(ref dstReportMessage.tblReportMessageRow rdrReportMessage)
    {
      // The primary key is not set here, so the row keeps whatever key it already had. SaveRow
      // treats a key of zero or less as an insert.
      bool blnSuccess = true;

      try
      {
        // Every column gets a value so the typed row does not hold DBNull. Reading a DBNull column
        // through a typed dataset accessor throws, so later validation and saving can read these
        // fields safely.
        rdrReportMessage.lngMessageTypeEnum = 0;

        // An empty string, not null, is the starting name, which leaves it to validation to decide
        // whether an empty name is acceptable.
        rdrReportMessage.strMessageName = "";

        // The template text also starts empty and is filled in by the caller before saving.
        rdrReportMessage.strMessageWithPlaceHolders = "";

        // Zero is the default for the previous-year link. Rows left at this default all share the
        // value zero, which matters for the lookups and deletes by this foreign key.
        rdrReportMessage.lngFKReportMessagePreviousYear = 0;

      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        // Exceptions are passed on to the caller rather than reported through the return value.
        // False from this class therefore never means a database error.
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that retrieves a row (by primary key) from table 'ReportMessage'
    /// </summary>
    /// <param name="vintPK">Primary key id to be retrieved</param>
    /// <param name="rdtReportMessage">Single row datatable retrieved by method</param>
    /// <returns>True on success, false on failure</returns>
    public bool GetReportMessageRow(int vintPK, ref dstReportMessage.tblReportMessageDataTable rdtReportMessage)
    {
      bool blnSuccess = true;
      // A new data-layer object is created for each call, so this class holds no state between
      // calls and separate calls share nothing.
      clsDALReportMessage objReportMessage = new clsDALReportMessage();

      try
      {
        // The table is filled through the ref parameter. A key that matches no row gives an empty
        // table, and what SelectRow returns in that case decides the result.
        blnSuccess = objReportMessage.SelectRow(vintPK, ref rdtReportMessage);
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that retrieves a row (by primary key) from table 'ReportMessage'
    /// </summary>
    /// <param name="vintPK">Primary key id to be retrieved</param>
    /// <param name="rlsReportMessage">Single row list (actually a 'list' collection of objects) of objects retrieved by method</param>
    /// <returns>True on success, false on failure</returns>
    public bool GetReportMessageRow(int vintPK, ref List<ReportMessage> rlsReportMessage)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();

      try
      {
        // The list version fills the caller's list through the ref parameter in the same way as
        // the datatable overload.
        blnSuccess = objReportMessage.SelectRow(vintPK, ref rlsReportMessage);
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that retrieves all rows (by primary key) from table 'ReportMessage'
    /// </summary>
    /// <param name="rdtReportMessage">Datatable retrieved by method</param>
    /// <returns>True on success, false on failure</returns>
    public bool GetReportMessageRows(ref dstReportMessage.tblReportMessageDataTable rdtReportMessage)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();

      try
      {
        // Every row of the table is loaded at once into the supplied datatable.
        blnSuccess = objReportMessage.SelectRows(ref rdtReportMessage);
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that retrieves all rows (by primary key) from table 'ReportMessage'
    /// </summary>
    /// <param name="rlsReportMessage">List (actually a 'list' collection of objects) retrieved by method</param>
    /// <returns>True on success, false on failure</returns>
		public bool GetReportMessageRows(ref List<ReportMessage> rlsReportMessage)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();

      try
      {
				// Every row is loaded into the supplied list as objects rather than datarows.
				blnSuccess = objReportMessage.SelectRows(ref rlsReportMessage);
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that deletes a row (by primary key) from table 'ReportMessage', also deleting any subsidiary rows on related tables
    /// </summary>
    /// <param name="vintPK">Primary key of row</param>
    /// <returns>True on success, false on failure</returns>
    public bool DeleteReportMessageRow(int vintPK)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();

      try
      {
        // According to the summary, the data layer also removes related rows, so one call can
        // delete more than this single record.
        blnSuccess = objReportMessage.DeleteRow(vintPK);
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that deletes all rows from table 'ReportMessage', also deleting any subsidiary rows on related tables
    /// </summary>
    /// <returns>True on success, false on failure</returns>
    public bool DeleteReportMessageRows()
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();

      try
      {
        // This clears the whole table, along with related rows according to the summary. No filter
        // is applied and no validation is done first.
        blnSuccess = objReportMessage.DeleteRows();
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied datarow for adding to table 'ReportMessage'
    /// </summary>
    /// <param name="vdrReportMessage">Datarow (record) containing values to be added</param>
    /// <param name="rintPKRowJustInserted">Primary key row id (only valuable for IDENTITY primary keys, else set to zero)</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <returns>True on success, false on failure</returns>
    public bool InsertRow(dstReportMessage.tblReportMessageRow vdrReportMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();
      // A validator is created for each call, and its messages are added to the caller's list
      // through the ref parameter.
      clsReportMessageValidate objReportMessageValidate = new clsReportMessageValidate();

      try
      {
        // Validate values
        if (objReportMessageValidate.ValidateReportMessage(vdrReportMessage, ref rlsBLLMessage))
        {        
          // Values valid, perform insert
          blnSuccess = objReportMessage.InsertRow(vdrReportMessage, ref rintPKRowJustInserted);
        }
        else
        {
          // This false marks a validation failure. Nothing was written, and the messages explain
          // why.
          blnSuccess = false;
        }
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied attribute for adding to table 'ReportMessage'
    /// </summary>
    /// <param name="vobjReportMessage">Object containing values to be added</param>
    /// <param name="rintPKRowJustInserted">Primary key row id (only valuable for IDENTITY primary keys, else set to zero)</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <returns>True on success, false on failure</returns>
    public bool InsertRow(ReportMessage vobjReportMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();
      clsReportMessageValidate objReportMessageValidate = new clsReportMessageValidate();

      try
      {
        // Validate values
        if (objReportMessageValidate.ValidateReportMessage(vobjReportMessage, ref rlsBLLMessage))
        {
          // Values valid, perform insert
          blnSuccess = objReportMessage.InsertRow(vobjReportMessage, ref rintPKRowJustInserted);
        }
        else
        {
          blnSuccess = false;
        }
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied datarow for adding to table 'ReportMessage',
    /// as part of ongoing transaction
    /// </summary>
    /// <param name="vdrReportMessage">Datarow (record) containing values to be added</param>
    /// <param name="rintPKRowJustInserted">Primary key row id (only valuable for IDENTITY primary keys, else set to zero)</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <param name="rcnn">Supplied sqlserver connection object</param>
    /// <param name="rtrn">Supplied sqlserver transaction object</param>
    /// <returns>True on success, false on failure</returns>
    public bool InsertRow(dstReportMessage.tblReportMessageRow vdrReportMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();
      clsReportMessageValidate objReportMessageValidate = new clsReportMessageValidate();

      try
      {
        // Validate values
        if (objReportMessageValidate.ValidateReportMessage(vdrReportMessage, ref rlsBLLMessage))
        {
          // Values valid, perform insert
          blnSuccess = objReportMessage.InsertRow(vdrReportMessage, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
        }
        else
        {
          blnSuccess = false;
        }
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied attribute for adding to table 'ReportMessage',
    /// as part of ongoing transaction
    /// </summary>
    /// <param name="vobjReportMessage">Object containing values to be added</param>
    /// <param name="rintPKRowJustInserted">Primary key row id (only valuable for IDENTITY primary keys, else set to zero)</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <param name="rcnn">Supplied sqlserver connection object</param>
    /// <param name="rtrn">Supplied sqlserver transaction object</param>
    /// <returns>True on success, false on failure</returns>
    public bool InsertRow(ReportMessage vobjReportMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();
      clsReportMessageValidate objReportMessageValidate = new clsReportMessageValidate();

      try
      {
        // Validate values
        if (objReportMessageValidate.ValidateReportMessage(vobjReportMessage, ref rlsBLLMessage))
        {
          // Values valid, perform insert
          blnSuccess = objReportMessage.InsertRow(vobjReportMessage, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
        }
        else
        {
          blnSuccess = false;
        }
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied datarow for changing to table 'ReportMessage'
    /// </summary>
    /// <param name="vdrReportMessage">Datarow (record) containing values to be changed</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <returns>True on success, false on failure</returns>
    public bool UpdateRow(dstReportMessage.tblReportMessageRow vdrReportMessage, ref List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();
      clsReportMessageValidate objReportMessageValidate = new clsReportMessageValidate();
      
      try
      {
        // Validate values
        if (objReportMessageValidate.ValidateReportMessage(vdrReportMessage, ref rlsBLLMessage))
        {
          // Values valid, perform update
          blnSuccess = objReportMessage.UpdateRow(vdrReportMessage);
        }
        else
        {
          blnSuccess = false;
        }
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied attribute for changing to table 'ReportMessage'
    /// </summary>
    /// <param name="vobjReportMessage">Object containing values to be changed</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <returns>True on success, false on failure</returns>
    public bool UpdateRow(ReportMessage vobjReportMessage, ref List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();
      clsReportMessageValidate objReportMessageValidate = new clsReportMessageValidate();

      try
      {
        // Validate values
        if (objReportMessageValidate.ValidateReportMessage(vobjReportMessage, ref rlsBLLMessage))
        {
          // Values valid, perform update
          blnSuccess = objReportMessage.UpdateRow(vobjReportMessage);
        }
        else
        {
          blnSuccess = false;
        }
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied datarow for changing to table 'ReportMessage',
    /// as part of ongoing transaction
    /// </summary>
    /// <param name="vdrReportMessage">Datarow (record) containing values to be changed</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <param name="rcnn">Supplied sqlserver connection object</param>
    /// <param name="rtrn">Supplied sqlserver transaction object</param>
    /// <returns>True on success, false on failure</returns>
    public bool UpdateRow(dstReportMessage.tblReportMessageRow vdrReportMessage, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();
      clsReportMessageValidate objReportMessageValidate = new clsReportMessageValidate();

      try
      {
        // Validate values
        if (objReportMessageValidate.ValidateReportMessage(vdrReportMessage, ref rlsBLLMessage))
        {
          // Values valid, perform update
          blnSuccess = objReportMessage.UpdateRow(vdrReportMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnSuccess = false;
        }
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied attribute for changing to table 'ReportMessage', as
    /// part of ongoing transactional processing
    /// </summary>
    /// <param name="vobjReportMessage">Object containing values to be changed</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <param name="rcnn">Supplied sqlserver connection object</param>
    /// <param name="rtrn">Supplied sqlserver transaction object</param>
    /// <returns>True on success, false on failure</returns>
    public bool UpdateRow(ReportMessage vobjReportMessage, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();
      clsReportMessageValidate objReportMessageValidate = new clsReportMessageValidate();

      try
      {
        // Validate values
        if (objReportMessageValidate.ValidateReportMessage(vobjReportMessage, ref rlsBLLMessage))
        {
          // Values valid, perform update
          blnSuccess = objReportMessage.UpdateRow(vobjReportMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnSuccess = false;
        }
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied datarow for adding or changing to table 'ReportMessage'
    /// </summary>
    /// <param name="vdrReportMessage">Datarow (record) containing values to be changed or added, after validation
    /// depending on key being zero or less (in which case assumed adding)</param>
    /// <param name="rintPKRowJustInserted">Primary key row id (only valuable for IDENTITY primary keys, else set to zero)</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <returns>True on success, false on failure</returns>
    public bool SaveRow(dstReportMessage.tblReportMessageRow vdrReportMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
      // SaveRow adds no checks of its own. Validation happens in the InsertRow or UpdateRow it
      // calls.
      bool blnSuccess = true;
      
      try
      {
        // If the key is greater than zero, it is an update
        if (vdrReportMessage.lngPKReportMessage > 0)
        {
          // On this update path rintPKRowJustInserted is not touched, so the caller gets back
          // whatever value it passed in.
          blnSuccess = UpdateRow(vdrReportMessage, ref rlsBLLMessage);
        }
        else
        {
          // Only this insert path can set rintPKRowJustInserted. A false result here may come from
          // validation or from the data layer, and rlsBLLMessage shows which.
          blnSuccess = InsertRow(vdrReportMessage, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }
      }      
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied attribute for adding or changing to table 'ReportMessage'
    /// </summary>
    /// <param name="vobjReportMessage">Object containing values to be added or changed, after validation
    /// depending on key being zero or less (in which case assumed adding)</param>
    /// <param name="rintPKRowJustInserted">Primary key row id (only valuable for IDENTITY primary keys, else set to zero)</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <returns>True on success, false on failure</returns>
    public bool SaveRow(ReportMessage vobjReportMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
      bool blnSuccess = true;

      try
      {
        // If the key is greater than zero, it is an update
        if (vobjReportMessage.lngPKReportMessage > 0)
        {
          blnSuccess = UpdateRow(vobjReportMessage, ref rlsBLLMessage);
        }
        else
        {
          blnSuccess = InsertRow(vobjReportMessage, ref rintPKRowJustInserted, ref rlsBLLMessage);
        }
      }      
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied datarow for adding or changing to table 'ReportMessage',
    /// as part of ongoing transaction
    /// </summary>
    /// <param name="vdrReportMessage">Datarow (record) containing values to be changed or added, after validation
    /// depending on key being zero or less (in which case assumed adding)</param>
    /// <param name="rintPKRowJustInserted">Primary key row id (only valuable for IDENTITY primary keys, else set to zero)</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <param name="rcnn">Supplied sqlserver connection object</param>
    /// <param name="rtrn">Supplied sqlserver transaction object</param>
    /// <returns>True on success, false on failure</returns>
    public bool SaveRow(dstReportMessage.tblReportMessageRow vdrReportMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      bool blnSuccess = true;
      
      try
      {
        // If the key is greater than zero, it is an update
        if (vdrReportMessage.lngPKReportMessage > 0)
        {
          blnSuccess = UpdateRow(vdrReportMessage, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnSuccess = InsertRow(vdrReportMessage, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
      }      
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that validates supplied values contained in supplied attribute for adding or changing to table 'ReportMessage'
    /// as part of ongoing transaction
    /// </summary>
    /// <param name="vobjReportMessage">Object containing values to be added or changed, after validation
    /// depending on key being zero or less (in which case assumed adding)</param>
    /// <param name="rintPKRowJustInserted">Primary key row id (only valuable for IDENTITY primary keys, else set to zero)</param>
    /// <param name="rlsBLLMessage">Returned list of validation messages</param>
    /// <param name="rcnn">Supplied sqlserver connection object</param>
    /// <param name="rtrn">Supplied sqlserver transaction object</param>
    /// <returns>True on success, false on failure</returns>
    public bool SaveRow(ReportMessage vobjReportMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
      // The connection and transaction are passed on unchanged to whichever path is chosen.
      bool blnSuccess = true;

      try
      {
        // If the key is greater than zero, it is an update
        if (vobjReportMessage.lngPKReportMessage > 0)
        {
          blnSuccess = UpdateRow(vobjReportMessage, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
        else
        {
          blnSuccess = InsertRow(vobjReportMessage, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
        }
      }      
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that retrieves multiple records set by keys on foreign key ReportMessagePreviousYear from table 'ReportMessage'
    /// </summary>
    /// <param name="vintFK">Foreign key id to be used for retrieval</param>
    /// <param name="rdtReportMessage">Datatable of rows retrieved by method</param>
    /// <returns>True on success, false on failure</returns>
    public bool GetRowsByFKReportMessagePreviousYear(int vintFK, ref dstReportMessage.tblReportMessageDataTable rdtReportMessage)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();

      try
      {
        // This returns the rows whose previous-year link equals vintFK. Passing zero would match
        // every row still holding the default link set in SetRowDefaults.
        blnSuccess = objReportMessage.SelectByFKReportMessagePreviousYear(vintFK, ref rdtReportMessage);
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }

    /// <summary>
    /// Method that deletes all rows by foreign key 'ReportMessagePreviousYear' from table 'ReportMessage', also deleting any related rows on any related tables
    /// </summary>
    /// <param name="vintFK">Foreign key id used for deletion</param>
    /// <returns>True on success, false on failure</returns>
    public bool DeleteRowsByFKReportMessagePreviousYear(int vintFK)
    {
      bool blnSuccess = true;
      clsDALReportMessage objReportMessage = new clsDALReportMessage();

      try
      {
        // This deletes every row whose previous-year link equals vintFK, along with related rows.
        // A key of zero would take in all rows left at the default link, not just one template's
        // successors.
        blnSuccess = objReportMessage.DeleteByFKReportMessagePreviousYear(vintFK);
      }
      catch (SqlException sqlExcep)
      {
        blnSuccess = false;
        throw sqlExcep;
      }
      catch (Exception excep)
      {
        blnSuccess = false;
        throw excep;
      }
      finally
      {

      }

      return blnSuccess;
    }
  }
}
