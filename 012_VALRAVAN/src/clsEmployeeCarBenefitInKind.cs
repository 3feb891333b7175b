/*
 * Business-layer wrapper for car benefit-in-kind records. Each public method creates its own
 * IXVENOR.clsDALEmployeeCarBenefitInKind and makes a single DAL call, so no state is shared
 * between calls or between instances. Reads, deletes and filtered queries pass straight through.
 * Inserts and updates first run clsEmployeeCarBenefitInKindValidate and reach the DAL only when
 * validation passes, and SaveRow picks update or insert from the row's primary key. Most
 * operations take either a typed dataset row or table or an EmployeeCarBenefitInKind object or
 * list, and the write methods also have overloads that join a caller's SqlConnection and
 * SqlTransaction.
 */
#region

using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using GalneRen.Generic.Constants;

#endregion

namespace VALRAVAN
{
	/// <summary>
	/// Has no fields, so one instance can be reused for any number of calls; every result comes
	/// back through the Boolean return value and the ref parameters.
	/// </summary>
	public class clsEmployeeCarBenefitInKind
	{

		/// <summary>
		/// Puts a row into a known blank state before the caller fills it in: numbers become 0,
		/// strings become empty, flags become false and every date column gets the shared default
		/// date constant.
		/// </summary>
		public Boolean SetRowDefaults(ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow rdrEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			// The result is true whenever every assignment succeeds; an exception thrown by a
			// column setter is passed on to the caller rather than turned into false.
			try
			{

					// A foreign key of 0 means no employee is linked yet, so the caller must set
					// this column before the row is saved.
					rdrEmployeeCarBenefitInKind.lngFKEmployee = 0;
					rdrEmployeeCarBenefitInKind.strMakeAndModel = "";
					rdrEmployeeCarBenefitInKind.strRegistrationNumber = "";
					// Date columns get clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING rather
					// than DBNull, so later code can test a date against that constant instead of
					// checking for null.
					rdrEmployeeCarBenefitInKind.dtmRegistrationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					rdrEmployeeCarBenefitInKind.dblCO2Emissions = 0;
					// False is the default, so a new row assumes an approved CO2 figure until the
					// caller says otherwise.
					rdrEmployeeCarBenefitInKind.blnNoApprovedCO2EmissionsFigure = false;
					rdrEmployeeCarBenefitInKind.lngEngineSize = 0;
					// The two lngenm columns hold enum values as integers, and 0 is written
					// without checking it against any enum member.
					rdrEmployeeCarBenefitInKind.lngenmFuelOrPowerType = 0;
					rdrEmployeeCarBenefitInKind.dtmAvailableFrom = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					rdrEmployeeCarBenefitInKind.dtmAvailableTo = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					rdrEmployeeCarBenefitInKind.dblListPrice = 0;
					rdrEmployeeCarBenefitInKind.dblAccessoriesPrice = 0;
					rdrEmployeeCarBenefitInKind.dblCapitalContributions = 0;
					rdrEmployeeCarBenefitInKind.dblAmountPaidForPrivateUse = 0;
					// The free fuel status, like the fuel or power type, is stored as an integer
					// and can later be filtered on through GetRowsByEnumFreeFuelStatus.
					rdrEmployeeCarBenefitInKind.lngenmFreeFuelStatus = 0;
					rdrEmployeeCarBenefitInKind.dtmDateFreeFuelProvided = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					rdrEmployeeCarBenefitInKind.dtmDateFreeFuelWithdrawn = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					// The checksum starts empty; nothing in this class computes it.
					rdrEmployeeCarBenefitInKind.strCheckSum = "";
					// Created and modified dates also get the default constant here, so this
					// method does not stamp the current time.
					rdrEmployeeCarBenefitInKind.dtmCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					rdrEmployeeCarBenefitInKind.dtmModified = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
					// Both cash-equivalent amounts start at 0, and these are the columns behind
					// GetEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel.
					rdrEmployeeCarBenefitInKind.dblCashEquivalentOfCar = 0;
					rdrEmployeeCarBenefitInKind.dblCashEquivalentOfFuel = 0;
					rdrEmployeeCarBenefitInKind.blnFreeFuelReinstated = false;
					rdrEmployeeCarBenefitInKind.blnRTIFieldsUpdated = false;
					// 0 means the row is linked to no previous-year record;
					// GetRowsByFKEmployeeCarBenefitInKindPreviousYear and
					// DeleteRowsByFKEmployeeCarBenefitInKindPreviousYear look up records by this
					// link.
					rdrEmployeeCarBenefitInKind.lngFKEmployeeCarBenefitInKindPreviousYear = 0;

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Looks up one record by primary key and fills the caller's typed table; the Boolean is
		/// whatever the DAL's SelectRow returns.
		/// </summary>
		public Boolean GetEmployeeCarBenefitInKindRow(Int32 vintPK, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			// A new DAL object is created for every call, so no connection or cached data is
			// carried from one call to the next.
			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{

				blnRtn = clsDALObj.SelectRow(vintPK, ref rdtEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Same lookup as the table overload, but the result arrives as EmployeeCarBenefitInKind
		/// objects in the caller's list, which is passed by ref so the DAL can fill or replace it.
		/// </summary>
		public Boolean GetEmployeeCarBenefitInKindRow(Int32 vintPK, ref List<EmployeeCarBenefitInKind> rlsEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{

				blnRtn = clsDALObj.SelectRow(vintPK, ref rlsEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Reads through SelectRows with no key or filter, so which rows arrive is decided entirely
		/// by the DAL.
		/// </summary>
		public Boolean GetEmployeeCarBenefitInKindRows(ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{

				blnRtn = clsDALObj.SelectRows(ref rdtEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// List form of GetEmployeeCarBenefitInKindRows, filling EmployeeCarBenefitInKind objects
		/// instead of typed dataset rows.
		/// </summary>
		public Boolean GetEmployeeCarBenefitInKindRows(ref List<EmployeeCarBenefitInKind> rlsEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{

				blnRtn = clsDALObj.SelectRows(ref rlsEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Deletes by primary key without validation or a check that the key exists; the result
		/// comes from the DAL's DeleteRow.
		/// </summary>
		public Boolean DeleteEmployeeCarBenefitInKindRow(Int32 vintPK)
		{
			//Default object return value
			bool blnRtn = true;
			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{
				blnRtn = clsDALObj.DeleteRow(vintPK);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Passes no key or filter, so which rows are removed is decided wholly by the DAL's
		/// DeleteRows.
		/// </summary>
		public Boolean DeleteEmployeeCarBenefitInKindRows()
		{
			//Default object return value
			bool blnRtn = true;
			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{
				blnRtn = clsDALObj.DeleteRows();

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Validates the row and inserts it only if validation passes, handing back the new key
		/// through rintPKRowJustInserted. When validation fails the result is false, the DAL is
		/// never called, the key is left as it was, and any reasons are in the message list given
		/// to the validator.
		/// </summary>
		public Boolean InsertRow(dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind,ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			//Default object return value
			bool blnRtn = true;

			Boolean blnDataValid;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();
			// A new validator per call, like the DAL object, so validation results never leak
			// between calls.
			clsEmployeeCarBenefitInKindValidate clsValidateObj = new clsEmployeeCarBenefitInKindValidate();

			try
			{

				//-----------------------Validate row attempting to insert-------------------------
				blnDataValid = clsValidateObj.ValidateEmployeeCarBenefitInKind(vdrEmployeeCarBenefitInKind, ref rlsBLLMessage);

				//--------------------Attempt insert if data validated OK--------------------------
				if (blnDataValid)
				{
					// rintPKRowJustInserted is set only on this path, so callers should read it
					// only when the method returns true.
					blnRtn = clsDALObj.InsertRow(vdrEmployeeCarBenefitInKind,ref rintPKRowJustInserted);

				}

				else
				{
					// A validation failure is reported as false, which callers cannot tell apart
					// from a DAL insert that returned false unless they look at rlsBLLMessage.
					blnRtn = false;
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Object form of the insert: the same validate-then-insert order, with an
		/// EmployeeCarBenefitInKind instead of a typed dataset row.
		/// </summary>
		public Boolean InsertRow(EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			//Default object return value
			bool blnRtn = true;

			Boolean blnDataValid;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();
			clsEmployeeCarBenefitInKindValidate clsValidateObj = new clsEmployeeCarBenefitInKindValidate();

			try
			{

				//-----------------------Validate row attempting to insert-------------------------
				blnDataValid = clsValidateObj.ValidateEmployeeCarBenefitInKind(vobjEmployeeCarBenefitInKind, ref rlsBLLMessage);

				//--------------------Attempt insert if data validated OK--------------------------
				if (blnDataValid)
				{
					blnRtn = clsDALObj.InsertRow(vobjEmployeeCarBenefitInKind, ref rintPKRowJustInserted);

				}

				else
				{
					blnRtn = false;
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Transactional insert: validation runs first and touches no database, then the insert
		/// goes through the caller's connection and transaction.
		/// </summary>
		public Boolean InsertRow(dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind,ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			//Default object return value
			bool blnRtn = true;

			Boolean blnDataValid;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();
			clsEmployeeCarBenefitInKindValidate clsValidateObj = new clsEmployeeCarBenefitInKindValidate();

			try
			{

				//-----------------------Validate row attempting to insert-------------------------
				blnDataValid = clsValidateObj.ValidateEmployeeCarBenefitInKind(vdrEmployeeCarBenefitInKind, ref rlsBLLMessage);

				//--------------------Attempt insert if data validated OK--------------------------
				if (blnDataValid)
				{
					// The connection and transaction are passed through by ref, and nothing here
					// commits, rolls back or closes them, so the caller controls when the insert
					// becomes permanent.
					blnRtn = clsDALObj.InsertRow(vdrEmployeeCarBenefitInKind, ref rintPKRowJustInserted, ref rcnn, ref rtrn);

				}

				else
				{
					blnRtn = false;
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Object form of the transactional insert; a failed validation returns false without using
		/// rcnn or rtrn, and the caller decides whether to roll back.
		/// </summary>
		public Boolean InsertRow(EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			//Default object return value
			bool blnRtn = true;

			Boolean blnDataValid;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();
			clsEmployeeCarBenefitInKindValidate clsValidateObj = new clsEmployeeCarBenefitInKindValidate();

			try
			{

				//-----------------------Validate row attempting to insert-------------------------
				blnDataValid = clsValidateObj.ValidateEmployeeCarBenefitInKind(vobjEmployeeCarBenefitInKind, ref rlsBLLMessage);

				//--------------------Attempt insert if data validated OK--------------------------
				if (blnDataValid)
				{
					blnRtn = clsDALObj.InsertRow(vobjEmployeeCarBenefitInKind, ref rintPKRowJustInserted, ref rcnn, ref rtrn);

				}

				else
				{
					blnRtn = false;
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Validates the row and, only if it passes, asks the DAL to update it. The row's key picks
		/// the record, and no new key comes back.
		/// </summary>
		public Boolean UpdateRow(dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind, ref List<clsBLLMessage> rlsBLLMessage)
		{
			//Default object return value
			bool blnRtn = true;

			Boolean blnDataValid;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();
			clsEmployeeCarBenefitInKindValidate clsValidateObj = new clsEmployeeCarBenefitInKindValidate();

			try
			{

				//------------------------Validate row attempting to update-------------------------
				blnDataValid = clsValidateObj.ValidateEmployeeCarBenefitInKind(vdrEmployeeCarBenefitInKind, ref rlsBLLMessage);

				//--------------------Attempt update if data validated OK--------------------------
				if (blnDataValid)
				{
					// Reached only after validation succeeds; the DAL's result decides the return
					// value.
					blnRtn = clsDALObj.UpdateRow(vdrEmployeeCarBenefitInKind);

				}

				else
				{
					// Returning false here leaves the stored record unchanged.
					blnRtn = false;
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Object form of the update, using the same validator overload family as the object
		/// insert.
		/// </summary>
		public Boolean UpdateRow(EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref List<clsBLLMessage> rlsBLLMessage)
		{
			//Default object return value
			bool blnRtn = true;

			Boolean blnDataValid;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();
			clsEmployeeCarBenefitInKindValidate clsValidateObj = new clsEmployeeCarBenefitInKindValidate();

			try
			{

				//------------------------Validate row attempting to update-------------------------
				blnDataValid = clsValidateObj.ValidateEmployeeCarBenefitInKind(vobjEmployeeCarBenefitInKind, ref rlsBLLMessage);

				//--------------------Attempt update if data validated OK--------------------------
				if (blnDataValid)
				{
					blnRtn = clsDALObj.UpdateRow(vobjEmployeeCarBenefitInKind);

				}

				else
				{
					blnRtn = false;
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Transactional update: same validation gate, then the write runs on the caller's
		/// connection and transaction.
		/// </summary>
		public Boolean UpdateRow(dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			//Default object return value
			bool blnRtn = true;

			Boolean blnDataValid;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();
			clsEmployeeCarBenefitInKindValidate clsValidateObj = new clsEmployeeCarBenefitInKindValidate();

			try
			{

				//------------------------Validate row attempting to update-------------------------
				blnDataValid = clsValidateObj.ValidateEmployeeCarBenefitInKind(vdrEmployeeCarBenefitInKind, ref rlsBLLMessage);

				//--------------------Attempt update if data validated OK--------------------------
				if (blnDataValid)
				{
					// The update joins the caller's transaction, so it can be undone with the
					// caller's other statements if the caller rolls back.
					blnRtn = clsDALObj.UpdateRow(vdrEmployeeCarBenefitInKind, ref rcnn, ref rtrn);

				}

				else
				{
					blnRtn = false;
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Object form of the transactional update; messages from validation go into rlsBLLMessage
		/// exactly as in the non-transactional form.
		/// </summary>
		public Boolean UpdateRow(EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			//Default object return value
			bool blnRtn = true;

			Boolean blnDataValid;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();
			clsEmployeeCarBenefitInKindValidate clsValidateObj = new clsEmployeeCarBenefitInKindValidate();

			try
			{

				//------------------------Validate row attempting to update-------------------------
				blnDataValid = clsValidateObj.ValidateEmployeeCarBenefitInKind(vobjEmployeeCarBenefitInKind, ref rlsBLLMessage);

				//--------------------Attempt update if data validated OK--------------------------
				if (blnDataValid)
				{
					blnRtn = clsDALObj.UpdateRow(vobjEmployeeCarBenefitInKind, ref rcnn, ref rtrn);

				}

				else
				{
					blnRtn = false;
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Chooses update or insert from the primary key: a key of 17 calls UpdateRow, while 0 or a
		/// negative value such as -1 calls InsertRow. Either path validates first.
		/// </summary>
		public Boolean SaveRow(dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind,ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			//Default object return value
			bool blnRtn = true;

			try
			{

				//Update row found to require updating otherwise insert as new
				if (vdrEmployeeCarBenefitInKind.lngPKEmployeeCarBenefitInKind > 0)
				{
					// On the update path rintPKRowJustInserted is not passed on, so it keeps
					// whatever value the caller supplied.
					blnRtn = UpdateRow(vdrEmployeeCarBenefitInKind, ref rlsBLLMessage);

				}
				else
				{
					// Any key of 0 or below counts as a new record, so a row reset by
					// SetRowDefaults still needs a key of 0 or below to be inserted.
					blnRtn = InsertRow(vdrEmployeeCarBenefitInKind, ref rintPKRowJustInserted, ref rlsBLLMessage);
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Object form of SaveRow, with the same key test on lngPKEmployeeCarBenefitInKind.
		/// </summary>
		public Boolean SaveRow(EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			//Default object return value
			bool blnRtn = true;

			try
			{

				//Update row found to require updating otherwise insert as new
				if (vobjEmployeeCarBenefitInKind.lngPKEmployeeCarBenefitInKind > 0)
				{
					blnRtn = UpdateRow(vobjEmployeeCarBenefitInKind, ref rlsBLLMessage);

				}
				else
				{
					blnRtn = InsertRow(vobjEmployeeCarBenefitInKind, ref rintPKRowJustInserted, ref rlsBLLMessage);
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Transactional SaveRow: both paths receive the caller's connection and transaction, so
		/// whether the save is inserted or updated, it is committed with the caller's other work.
		/// </summary>
		public Boolean SaveRow(dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind,ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			//Default object return value
			bool blnRtn = true;

			try
			{

				//Update row found to require updating otherwise insert as new
				if (vdrEmployeeCarBenefitInKind.lngPKEmployeeCarBenefitInKind > 0)
				{
					blnRtn = UpdateRow(vdrEmployeeCarBenefitInKind, ref rlsBLLMessage, ref rcnn, ref rtrn);

				}
				else
				{
					blnRtn = InsertRow(vdrEmployeeCarBenefitInKind, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Object form of the transactional SaveRow; the choice between update and insert is made
		/// before any database work, based only on the key the object already holds.
		/// </summary>
		public Boolean SaveRow(EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			//Default object return value
			bool blnRtn = true;

			try
			{

				//Update row found to require updating otherwise insert as new
				if (vobjEmployeeCarBenefitInKind.lngPKEmployeeCarBenefitInKind > 0)
				{
					blnRtn = UpdateRow(vobjEmployeeCarBenefitInKind, ref rlsBLLMessage, ref rcnn, ref rtrn);

				}
				else
				{
					blnRtn = InsertRow(vobjEmployeeCarBenefitInKind, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Fills the table with the records whose employee foreign key equals vintFK.
		/// </summary>
		public Boolean GetRowsByFKEmployee(Int32 vintFK, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{

				blnRtn = clsDALObj.SelectByFKEmployee(vintFK, ref rdtEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Finds the records whose previous-year link points to the record with key vintFK.
		/// </summary>
		public Boolean GetRowsByFKEmployeeCarBenefitInKindPreviousYear(Int32 vintFK, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{

				blnRtn = clsDALObj.SelectByFKEmployeeCarBenefitInKindPreviousYear(vintFK, ref rdtEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// venm is compared with the integer stored in lngenmFuelOrPowerType, so the caller passes
		/// an enum value cast to Int32.
		/// </summary>
		public Boolean GetRowsByEnumFuelOrPowerType(Int32 venm, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{

				blnRtn = clsDALObj.SelectByEnumFuelOrPowerType(venm, ref rdtEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Same pattern as the fuel or power type query, but filtering on lngenmFreeFuelStatus.
		/// </summary>
		public Boolean GetRowsByEnumFreeFuelStatus(Int32 venm, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{

				blnRtn = clsDALObj.SelectByEnumFreeFuelStatus(venm, ref rdtEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Deletes by employee foreign key without validation, and returns the DAL's result.
		/// </summary>
		public Boolean DeleteRowsByFKEmployee(Int32 vintFK)
		{
			//Default object return value
			bool blnRtn = true;
			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{
				blnRtn = clsDALObj.DeleteByFKEmployee(vintFK);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Removes records linked to the previous-year record vintFK; the record itself is not
		/// deleted here.
		/// </summary>
		public Boolean DeleteRowsByFKEmployeeCarBenefitInKindPreviousYear(Int32 vintFK)
		{
			//Default object return value
			bool blnRtn = true;
			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{
				blnRtn = clsDALObj.DeleteByFKEmployeeCarBenefitInKindPreviousYear(vintFK);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

		/// <summary>
		/// Same filter as GetRowsByFKEmployee, with the ordering by registration number applied in
		/// the DAL's query.
		/// </summary>
		public Boolean GetEmployeeCarBenefitInKindByFKEmployeeOrderBystrRegistrationNumberRows(Int32 vintFK, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
		{
			//Default object return value
			bool blnRtn = true;

			IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

			try
			{
				blnRtn = clsDALObj.SelectEmployeeCarBenefitInKindByFKEmployeeOrderBystrRegistrationNumber(vintFK, ref rdtEmployeeCarBenefitInKind);

			}
			catch (SqlException sqlexc)
			{
				blnRtn = false;
				throw sqlexc;
			}
			catch (Exception exc)
			{
				blnRtn = false;
				throw exc;
			}
			return blnRtn;
		}

        /// <summary>
        /// A single DAL call fills both the employee's rows and rdblSumCarAndFuel, the total of the
        /// car and fuel cash equivalents, so the table and the sum come from the same read.
        /// </summary>
        public Boolean GetEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel(Int32 vintFKEmployee, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind, ref Double rdblSumCarAndFuel)
        {
            //Default object return value
            bool blnRtn = true;

            IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

            try
            {
                blnRtn = clsDALObj.SelectEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel(vintFKEmployee, ref rdtEmployeeCarBenefitInKind, ref rdblSumCarAndFuel);

            }
            catch (SqlException sqlexc)
            {
                blnRtn = false;
                throw sqlexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
            return blnRtn;
        }

        /// <summary>
        /// Passes the employee key, the registration number and a record key to the DAL together;
        /// how the record key affects the match is decided by the DAL's query.
        /// </summary>
        public Boolean GetEmployeeCarBenefitInKindForEmployeeAndRegistrationNumber(Int32 vintFKEmployee, String vstrRegistrationNumber, Int32 vintPKEmployeeCarBenefitInKind, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
        {
            //Default object return value
            bool blnRtn = true;

            IXVENOR.clsDALEmployeeCarBenefitInKind clsDALObj = new IXVENOR.clsDALEmployeeCarBenefitInKind();

            try
            {
                blnRtn = clsDALObj.SelectEmployeeCarBenefitInKindForEmployeeAndRegistrationNumber(vintFKEmployee, vstrRegistrationNumber, vintPKEmployeeCarBenefitInKind, ref rdtEmployeeCarBenefitInKind);

            }
            catch (SqlException sqlexc)
            {
                blnRtn = false;
                throw sqlexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
            return blnRtn;
        }
    }
}
