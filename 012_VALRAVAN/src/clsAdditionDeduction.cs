/*
 * Business layer for addition and deduction records. Each public method builds a fresh
 * clsDALAdditionDeduction for that call and forwards to it, so the class keeps no state between
 * calls. Most operations come in two forms: one works on typed dstAdditionDeduction rows or
 * tables, the other on AdditionDeduction objects or lists. Writes go through
 * clsAdditionDeductionValidate first, which reports problems into the caller's message list;
 * inserts then give the record a GUID in strID before the DAL call. SaveRow picks insert or update
 * from the primary key. The connection-and-transaction overloads pass the caller's SqlConnection
 * and SqlTransaction straight down, so several writes can share one transaction.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using IXVENOR.Datasets.Standard.dstAdditionDeductionTableAdapters;
using GalneRen.Payroll.Enums;

namespace VALRAVAN
{
	public class clsAdditionDeduction
	{
		#region Functions
		/// <summary>
		/// Sets each listed column to a neutral value: zero for keys and numbers, empty strings for
		/// text, false for flags, and clsDefaultColumnValues.dtm_DEFAULT_VALUE for the three dates.
		/// The primary key is not touched. Call it on a freshly created row before filling it, so
		/// reading a listed column the caller never set returns a value instead of throwing on
		/// DBNull.
		/// </summary>
		public bool SetRowDefaults(ref dstAdditionDeduction.tblAdditionDeductionRow rdrAdditionDeduction)
		{
			bool blnSucceeded = true;
			
			try
			{
				rdrAdditionDeduction.lngFKCompany				=	0;
				rdrAdditionDeduction.lngFKGeneralLedger			=	0;
				rdrAdditionDeduction.strDescription				=	"";
				rdrAdditionDeduction.strShortDesc				=	"";
				rdrAdditionDeduction.blnAddition				=	false;
				rdrAdditionDeduction.blnTax						=	false;
				rdrAdditionDeduction.blnNIC						=	false;
				rdrAdditionDeduction.blnPension					=	false;
				rdrAdditionDeduction.blnHoliday					=	false;
				rdrAdditionDeduction.blnGrossUp					=	false;
				rdrAdditionDeduction.dblMultiplier				=	0;
				rdrAdditionDeduction.dblOptionalRate			=	0;
				rdrAdditionDeduction.blnReducingBalance			=	false;
				rdrAdditionDeduction.blnCarryForwardDeficit		=	false;
				rdrAdditionDeduction.blnModifiable				=	false;
				rdrAdditionDeduction.blnDisplay					=	false;
				rdrAdditionDeduction.lngPayslipPriority			=	0;
				rdrAdditionDeduction.dtmLockedDate				=	clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				rdrAdditionDeduction.strLockedBy				=	"";
				rdrAdditionDeduction.dtmCreationDate			=	clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				rdrAdditionDeduction.dtmModificationDate		=	clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrAdditionDeduction.blnBACSDeduction           =   false;
                rdrAdditionDeduction.blnHolidayCredits          =   false;
                rdrAdditionDeduction.blnHolidayPay              =   false;
				rdrAdditionDeduction.blnCISDedn					=	false;
				rdrAdditionDeduction.lngFKDepartment			=	0;
				rdrAdditionDeduction.blnUmbrellaExp				=	false;
				rdrAdditionDeduction.blnVar						=	false;
				rdrAdditionDeduction.blnAttachableEarnings		=	false;
				rdrAdditionDeduction.blnQualifyingEarnings		=	false;
				rdrAdditionDeduction.blnSalaryExchange			=	false;
				rdrAdditionDeduction.lngWPKAdditionDeduction    =	0;
				rdrAdditionDeduction.lngenmPortalRowStatus		=	0;
				rdrAdditionDeduction.lngenmPaymentType			=	0;
				rdrAdditionDeduction.lngFKAdditionDeductionPreviousYear	=	0;
                // InsertAdditionDeductionGuid treats an empty strID as missing, so a row defaulted
                // here gets a new GUID when it is inserted.
                rdrAdditionDeduction.strID                      =   "";
               
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			// Always true when reached, because every catch above rethrows. Callers see a failure
			// as an exception, not as false.
			return blnSucceeded;
		}
		
		/// <summary>
		/// Loads the record with primary key vintPK into the caller's table through the DAL. The
		/// result is the DAL's own flag, so what an unknown key returns is decided there.
		/// </summary>
		public bool GetAdditionDeductionRow(int vintPK, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectRow(vintPK, ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}
		
		/// <summary>
		/// Same lookup as the table overload, but the DAL fills a list of AdditionDeduction objects
		/// instead of typed rows.
		/// </summary>
		public bool GetAdditionDeductionRow(int vintPK, ref List<AdditionDeduction> rlsAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectRow(vintPK, ref rlsAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Fills the caller's table from the DAL's SelectRows; no key or filter is passed from this
		/// layer.
		/// </summary>
		public bool GetAdditionDeductionRows(ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectRows(ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// List form of GetAdditionDeductionRows; the DAL fills AdditionDeduction objects instead
		/// of typed rows.
		/// </summary>
		public bool GetAdditionDeductionRows(ref List<AdditionDeduction> rlsAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectRows(ref rlsAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Removes one record by primary key. Unlike inserts and updates, no validation runs and no
		/// messages are collected.
		/// </summary>
		public bool DeleteAdditionDeductionRow(int	vintPK)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.DeleteRow(vintPK);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}
		
		/// <summary>
		/// Calls the DAL's DeleteRows with no key or filter argument, so whatever scope it applies
		/// is decided entirely in the DAL.
		/// </summary>
		public bool DeleteAdditionDeductionRows()
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.DeleteRows();
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}
		
		/// <summary>
		/// Validates the row, gives it a GUID if it has none, then inserts it through the DAL,
		/// which writes the new key into rintPKRowJustInserted. When validation fails, no GUID is
		/// assigned and nothing reaches the DAL; the reasons are left in rlsBLLMessage and the
		/// method returns false.
		/// </summary>
		public bool InsertRow(dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			clsAdditionDeductionValidate objAdditionDeductionValidate = new clsAdditionDeductionValidate();

			try
			{
				if (objAdditionDeductionValidate.ValidateAdditionDeduction(vdrAdditionDeduction, ref rlsBLLMessage))
				{
					// Set ID 
					this.InsertAdditionDeductionGuid(ref vdrAdditionDeduction);

					// The GUID is set only after validation has passed, so a rejected row keeps
					// its empty strID. It must be in place before this call so the inserted record
					// carries it.
					blnSucceeded = objAdditionDeduction.InsertRow(vdrAdditionDeduction, ref rintPKRowJustInserted);
				}
				else
				{
					blnSucceeded = false;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Same validate, stamp and insert steps for an AdditionDeduction object. The ref lets
		/// InsertAdditionDeductionGuid set strID on the caller's own object.
		/// </summary>
		public bool InsertRow(AdditionDeduction vobjAdditionDeduction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			clsAdditionDeductionValidate objAdditionDeductionValidate = new clsAdditionDeductionValidate();

			try
			{
				if (objAdditionDeductionValidate.ValidateAdditionDeduction(vobjAdditionDeduction, ref rlsBLLMessage))
				{
					// Set ID 
					this.InsertAdditionDeductionGuid(ref vobjAdditionDeduction);

					blnSucceeded = objAdditionDeduction.InsertRow(vobjAdditionDeduction, ref rintPKRowJustInserted);
				}
				else
				{
					blnSucceeded = false;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Transactional insert: the caller's connection and transaction go straight to the DAL.
		/// This method neither commits nor rolls back, so the caller must finish the transaction
		/// whatever the outcome, including when validation fails.
		/// </summary>
		public bool InsertRow(dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			clsAdditionDeductionValidate objAdditionDeductionValidate = new clsAdditionDeductionValidate();

			try
			{
				if (objAdditionDeductionValidate.ValidateAdditionDeduction(vdrAdditionDeduction, ref rlsBLLMessage))
				{
					// Set ID 
					this.InsertAdditionDeductionGuid(ref vdrAdditionDeduction);

					blnSucceeded = objAdditionDeduction.InsertRow(vdrAdditionDeduction, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
				else
				{
					blnSucceeded = false;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Object form of the transactional insert, with the same rule that the caller owns commit
		/// and rollback.
		/// </summary>
		public bool InsertRow(AdditionDeduction vobjAdditionDeduction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			clsAdditionDeductionValidate objAdditionDeductionValidate = new clsAdditionDeductionValidate();

			try
			{
				if (objAdditionDeductionValidate.ValidateAdditionDeduction(vobjAdditionDeduction, ref rlsBLLMessage))
				{
					// Set ID 
					this.InsertAdditionDeductionGuid(ref vobjAdditionDeduction);

					blnSucceeded = objAdditionDeduction.InsertRow(vobjAdditionDeduction, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
				else
				{
					blnSucceeded = false;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Validates and then updates through the DAL. Unlike InsertRow, it never touches strID, so
		/// the row's identifier is written back exactly as it stands, even if empty.
		/// </summary>
		public bool UpdateRow(dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			clsAdditionDeductionValidate objAdditionDeductionValidate = new clsAdditionDeductionValidate();

			try
			{
				if (objAdditionDeductionValidate.ValidateAdditionDeduction(vdrAdditionDeduction, ref rlsBLLMessage))
				{
					blnSucceeded = objAdditionDeduction.UpdateRow(vdrAdditionDeduction);
				}
				else
				{
					blnSucceeded = false;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Object form of UpdateRow; validation messages go to rlsBLLMessage and false is returned
		/// without calling the DAL when they fail.
		/// </summary>
		public bool UpdateRow(AdditionDeduction vobjAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			clsAdditionDeductionValidate objAdditionDeductionValidate = new clsAdditionDeductionValidate();

			try
			{
				if (objAdditionDeductionValidate.ValidateAdditionDeduction(vobjAdditionDeduction, ref rlsBLLMessage))
				{
					blnSucceeded = objAdditionDeduction.UpdateRow(vobjAdditionDeduction);
				}
				else
				{
					blnSucceeded = false;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Transactional update: the caller's connection and transaction are passed through
		/// unchanged and are neither committed nor rolled back here.
		/// </summary>
		public bool UpdateRow(dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			clsAdditionDeductionValidate objAdditionDeductionValidate = new clsAdditionDeductionValidate();

			try
			{
				if (objAdditionDeductionValidate.ValidateAdditionDeduction(vdrAdditionDeduction, ref rlsBLLMessage))
				{
					blnSucceeded = objAdditionDeduction.UpdateRow(vdrAdditionDeduction, ref rcnn, ref rtrn);
				}
				else
				{
					blnSucceeded = false;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Object form of the transactional update, with the same pass-through of connection and
		/// transaction.
		/// </summary>
		public bool UpdateRow(AdditionDeduction vobjAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			clsAdditionDeductionValidate objAdditionDeductionValidate = new clsAdditionDeductionValidate();

			try
			{
				if (objAdditionDeductionValidate.ValidateAdditionDeduction(vobjAdditionDeduction, ref rlsBLLMessage))
				{					
					blnSucceeded = objAdditionDeduction.UpdateRow(vobjAdditionDeduction, ref rcnn, ref rtrn);
				}
				else
				{
					blnSucceeded = false;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Chooses between update and insert by the primary key. A key above zero, for example 42,
		/// is treated as an existing record and updated; 0 or any negative value sends the row to
		/// InsertRow. On the update path rintPKRowJustInserted is not written, so callers should
		/// read it only after an insert.
		/// </summary>
		public bool SaveRow(dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnSucceeded = true;

			try
			{
				if (vdrAdditionDeduction.lngPKAdditionDeduction > 0)
				{
					blnSucceeded=(this.UpdateRow(vdrAdditionDeduction, ref rlsBLLMessage));
				}
				else
				{
					blnSucceeded=(this.InsertRow(vdrAdditionDeduction, ref rintPKRowJustInserted, ref rlsBLLMessage));
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Object form of SaveRow with the same rule: lngPKAdditionDeduction above 0 updates,
		/// anything else inserts and returns the new key.
		/// </summary>
		public bool SaveRow(AdditionDeduction vobjAdditionDeduction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnSucceeded = true;

			try
			{
				if (vobjAdditionDeduction.lngPKAdditionDeduction > 0)
				{
					blnSucceeded=(this.UpdateRow(vobjAdditionDeduction, ref rlsBLLMessage));
				}
				else
				{
					blnSucceeded=(this.InsertRow(vobjAdditionDeduction, ref rintPKRowJustInserted, ref rlsBLLMessage));
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Transactional SaveRow: both branches receive the same connection and transaction, so the
		/// choice of insert or update does not change which transaction the write joins.
		/// </summary>
		public bool SaveRow(dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnSucceeded = true;

			try
			{
				if (vdrAdditionDeduction.lngPKAdditionDeduction > 0)
				{
					blnSucceeded=(this.UpdateRow(vdrAdditionDeduction, ref rlsBLLMessage, ref rcnn, ref rtrn));
				}
				else
				{
					blnSucceeded=(this.InsertRow(vdrAdditionDeduction, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn));
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}
		
		/// <summary>
		/// Object form of the transactional SaveRow, with the same key test and pass-through of
		/// connection and transaction.
		/// </summary>
		public bool SaveRow(AdditionDeduction vobjAdditionDeduction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnSucceeded = true;

			try
			{
				if (vobjAdditionDeduction.lngPKAdditionDeduction > 0)
				{
					blnSucceeded=(this.UpdateRow(vobjAdditionDeduction, ref rlsBLLMessage, ref rcnn, ref rtrn));
				}
				else
				{
					blnSucceeded=(this.InsertRow(vobjAdditionDeduction, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn));
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Passes the company key to the DAL's SelectByFKCompany and fills the caller's table with
		/// what it returns.
		/// </summary>
		public bool GetRowsByFKCompany(int vintFK, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectByFKCompany(vintFK, ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Same pattern keyed on the general ledger: the DAL's SelectByFKGeneralLedger fills the
		/// caller's table.
		/// </summary>
		public bool GetRowsByFKGeneralLedger(int vintFK, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectByFKGeneralLedger(vintFK, ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Same pattern keyed on the department, through SelectByFKDepartment.
		/// </summary>
		public bool GetRowsByFKDepartment(int vintFK, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectByFKDepartment(vintFK, ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Same pattern keyed on lngFKAdditionDeductionPreviousYear, through
		/// SelectByFKAdditionDeductionPreviousYear.
		/// </summary>
		public bool GetRowsByFKAdditionDeductionPreviousYear(int vintFK, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectByFKAdditionDeductionPreviousYear(vintFK, ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// The portal row status arrives as a plain int, matching the lngenmPortalRowStatus column,
		/// and is handed to the DAL unchecked.
		/// </summary>
		public bool GetRowsByEnumPortalRowStatus(int venm, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectByEnumPortalRowStatus(venm, ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}
		
		/// <summary>
		/// The payment type arrives as a plain int, matching lngenmPaymentType, and is passed
		/// unchecked to SelectByEnumPaymentType.
		/// </summary>
		public bool GetRowsByEnumPaymentType(int venm, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectByEnumPaymentType(venm, ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}
		
		/// <summary>
		/// Looks up rows by the lngWPKAdditionDeduction value through the DAL's
		/// SelectByWPKAdditionDeduction.
		/// </summary>
		public bool GetRowsByWPKAdditionDeduction(int vlngWPK, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.SelectByWPKAdditionDeduction(vlngWPK, ref rdtAdditionDeduction);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}

			return blnSucceeded;
		}

		/// <summary>
		/// Deletes through the DAL by company key with no validation. The three DeleteRowsBy
		/// methods that follow use the same pattern for their own keys.
		/// </summary>
		public bool DeleteRowsByFKCompany(int vintFK)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.DeleteByFKCompany(vintFK);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Deletes through the DAL's DeleteByFKGeneralLedger for the given ledger key.
		/// </summary>
		public bool DeleteRowsByFKGeneralLedger(int vintFK)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.DeleteByFKGeneralLedger(vintFK);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Deletes through the DAL's DeleteByFKDepartment for the given department key.
		/// </summary>
		public bool DeleteRowsByFKDepartment(int vintFK)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.DeleteByFKDepartment(vintFK);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Deletes through the DAL's DeleteByFKAdditionDeductionPreviousYear for the given key.
		/// </summary>
		public bool DeleteRowsByFKAdditionDeductionPreviousYear(int vintFK)
		{
			bool blnSucceeded = true;
			clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
			
			try
			{
				blnSucceeded = objAdditionDeduction.DeleteByFKAdditionDeductionPreviousYear(vintFK);
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			
			return blnSucceeded;
		}

		/// <summary>
		/// Sets the department and general ledger keys of an add ded to its company's "NONE" entries
		/// </summary>
		/// <param name="rdrAdditionDeduction"></param>
		/// <returns></returns>
		public bool SetAdditionDeductionForeignKeys(ref dstAdditionDeduction.tblAdditionDeductionRow rdrAdditionDeduction)
		{
			// The null check runs before any lookup, so a missing row fails at once with
			// ArgumentNullException.
			if (rdrAdditionDeduction == null)
			{
				throw new ArgumentNullException("Addition Deduction row is null.");
			}

			bool blnSucceeded = true;
			List<clsBLLMessage> lsBLLMessage = new List<clsBLLMessage>();
			clsDepartment objBLLDepartment = new clsDepartment();
			dstDepartment.tblDepartmentDataTable dtDepartment = new dstDepartment.tblDepartmentDataTable();
			clsGeneralLedger objBLLGeneralLedger = new clsGeneralLedger();
			dstGeneralLedger.tblGeneralLedgerDataTable dtGeneralLedger = new dstGeneralLedger.tblGeneralLedgerDataTable();

			try
			{
				// retrieve company id 
				int lngCompanyPK = rdrAdditionDeduction.lngFKCompany;

				// retrieve last "NONE" department by company
				rdrAdditionDeduction.lngFKDepartment = 0;	// leave zero if no dept
				// The department key is cleared first. When the company has no matching department
				// it stays 0 and triggers the exception below; when the lookup succeeds, the first
				// row of the returned table is taken.
				if (objBLLDepartment.GetNoneByFKCompany (lngCompanyPK, ref dtDepartment))
				{
					rdrAdditionDeduction.lngFKDepartment = dtDepartment[0].lngPKDepartment;
				}

                // finance module retrieve last "NONE" general ledger by company
                if (objBLLGeneralLedger.GetNoneByFKCompany(lngCompanyPK, ref dtGeneralLedger))
                {
                    // Unlike the department, the ledger key is not cleared beforehand. When this
                    // lookup finds nothing, the row keeps whatever ledger key it already had, for
                    // example 0 after SetRowDefaults.
                    rdrAdditionDeduction.lngFKGeneralLedger = dtGeneralLedger[0].lngPKGeneralLedger;
                }

				// Only the company and department keys are checked, so a ledger key of 0 is
				// accepted. The company key was read before the lookups, so a row with
				// lngFKCompany 0 still runs both lookups before failing here.
				if (lngCompanyPK == 0 || rdrAdditionDeduction.lngFKDepartment == 0)
				{
					throw new ArgumentNullException("A foreign key in tblAdditionDeduction is null.");
				}

			}
			catch (System.Exception)
			{
				// A bare throw passes the exception on with its original stack trace.
				throw;
			}
			// Reached only when both keys were set, so the result is always true; failures arrive
			// as exceptions.
			return blnSucceeded;

		}

        /// <summary>
        /// Runs the DAL lookup by company and payment type into a table local to this method. The
        /// caller gets only the success flag and none of the rows; what the flag means for an empty
        /// result is decided by the DAL.
        /// </summary>
        public bool GetAdditionByPaymentTypeAndCompany(int vlngFKCompany, PaymentType intPaymentType)
        {
            bool blnSucceeded = false;
            clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();
            dstAdditionDeduction.tblAdditionDeductionDataTable dt = new dstAdditionDeduction.tblAdditionDeductionDataTable();            
            try
            {
                blnSucceeded = objAdditionDeduction.SelectAdditionDeductionByPaymentTypeAndCompany(vlngFKCompany, intPaymentType, ref dt);
            }
            catch (Exception ex)
            {
                throw ex;                
            }
            return blnSucceeded;
        }
		
		/// <summary>
		/// Zero is returned if not found.
		/// </summary>
		/// <param name="lngPKAdditionDeduction"></param>
		/// <returns></returns>
		public static int GetFKDepartment(int lngPKAdditionDeduction)
		{
			// Keys below 1 are rejected before the database is queried.
			if (lngPKAdditionDeduction < 1)
			{
				throw new ArgumentNullException("Invalid integer");
			}

			// Static, so it can be used without an instance. Exceptions from the DAL are not
			// caught here and reach the caller directly.
			int intFK = 0;
			clsDALAdditionDeduction objDAL = new clsDALAdditionDeduction();
			dstAdditionDeduction.tblAdditionDeductionDataTable dt = new dstAdditionDeduction.tblAdditionDeductionDataTable();

			// When SelectRow returns false, intFK stays 0, the not-found value callers must test
			// for. A record whose department key is itself 0 returns the same 0.
			if (objDAL.SelectRow (lngPKAdditionDeduction, ref dt))
			{
				intFK = dt[0].lngFKDepartment;
			}

			return intFK;
		}

		#endregion  ///////////////////////////////

        /// <summary>
        /// Passes the string straight to the DAL's SelectAdditionDeductionByGlobalId without a null
        /// or empty check, and fills the caller's table with the result.
        /// </summary>
        public bool GetAdditionDeductionRowByGlobalId(string strGlobalId, ref dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
        {
            bool blnSucceeded = true;
            clsDALAdditionDeduction objAdditionDeduction = new clsDALAdditionDeduction();

            try
            {
                blnSucceeded = objAdditionDeduction.SelectAdditionDeductionByGlobalId(strGlobalId, ref rdtAdditionDeduction);
            }
            catch (SqlException ex)
            {
                blnSucceeded = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSucceeded = false;
                throw ex;
            }

            return blnSucceeded;
        }

        /// <summary>
        /// Ensures the row has an identifier. A non-empty strID is kept, so calling this twice
        /// never replaces an existing value; an empty string gets a new GUID string.
        /// </summary>
        public void InsertAdditionDeductionGuid(ref dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction)
        {
            try
            {
                try
                {
                    if (string.IsNullOrEmpty(vdrAdditionDeduction.strID))
                    {
                        vdrAdditionDeduction.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (System.Data.StrongTypingException)
                {
                    // On a typed row, reading strID throws StrongTypingException when the column
                    // holds DBNull, as happens for a row never passed through SetRowDefaults. That
                    // case is treated as missing and given a GUID.
                    vdrAdditionDeduction.strID = Guid.NewGuid().ToString();
                }
                catch (System.InvalidCastException)
                {
                    // An InvalidCastException from reading the column is handled the same way, so
                    // an unreadable value is replaced by a new GUID.
                    vdrAdditionDeduction.strID = Guid.NewGuid().ToString();
                }
            }
            catch (Exception)
            {
                // Any other exception, including one thrown while assigning the GUID in a handler
                // above, propagates unchanged.
                throw;
            }
        }

        /// <summary>
        /// Object counterpart of the row version, with the same keep-if-present rule and the same
        /// exception handling around reading strID.
        /// </summary>
        public void InsertAdditionDeductionGuid(ref AdditionDeduction vobjAdditionDeduction)
        {
            try
            {
                try
                {
                    if (string.IsNullOrEmpty(vobjAdditionDeduction.strID))
                    {
                        vobjAdditionDeduction.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (System.Data.StrongTypingException)
                {
                    vobjAdditionDeduction.strID = Guid.NewGuid().ToString();
                }
                catch (System.InvalidCastException)
                {
                    vobjAdditionDeduction.strID = Guid.NewGuid().ToString();
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
	}

}
