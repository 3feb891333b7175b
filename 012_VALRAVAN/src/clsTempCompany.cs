using System;
using System.Collections.Generic;
using System.Data.SqlClient;


using IXVENOR.Lists.Table;
using IXVENOR;

namespace VALRAVAN
{
	#region Class Documentation
	/// <summary>
	/// Library	   : VALRAVAN
	/// Class	   : clsTempCompany
	/// 
	/// <para>
	/// Description:
	/// <br></br>			
	/// Handles all access to the dstTempCompany dataset.
	/// <br></br>       
	/// </para> 
	/// </summary>
	#endregion

	#region Using directives

	using System.Data.SqlClient;
	using IXVENOR;
	using IXVENOR.Lists.Table;	  
	using GalneRen.Generic.Constants;	  


	#endregion

	/// <summary>
	/// Manipulates the dstTempCompany dataset.
	/// </summary>
	public class clsTempCompany
	{

		#region public bool SetRowDefaults(ref tblTempCompanyRow)

		/// <summary>
		/// This blanks every column of a temporary company row before it is filled from an imported
		/// file, so no column is left unset when the row is saved. Strings become empty and the
		/// numeric NIC method and status become zero. The row is passed by ref, and its columns are
		/// overwritten in place.
		/// </summary>
		public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyRow rdrTempCompany)
		{
			bool blnReturn = true; 
			try
			{
                rdrTempCompany.strClientNumber = string.Empty;
                rdrTempCompany.strCompanyName = string.Empty;
                rdrTempCompany.strAddress1 = string.Empty;
                rdrTempCompany.strAddress2 = string.Empty;
                rdrTempCompany.strAddress3 = string.Empty;
                rdrTempCompany.strAddress4 = string.Empty;
                rdrTempCompany.strPostcode = string.Empty;
                rdrTempCompany.strCountry = string.Empty;
                rdrTempCompany.strPhoneNumber = string.Empty;
                rdrTempCompany.strTaxRef = string.Empty;
                rdrTempCompany.strTaxDistrict = string.Empty;
                rdrTempCompany.strTaxDistrictName = string.Empty;
                // Zero is the starting NIC method for every imported company. Validation decides
                // whether zero is acceptable when the row is saved.
                rdrTempCompany.lngNICMethod = 0;
                rdrTempCompany.strBankName = string.Empty;
                rdrTempCompany.strBankSortCode = string.Empty;
                rdrTempCompany.strBankBranch = string.Empty;
                rdrTempCompany.strBankAccountNo = string.Empty;
                rdrTempCompany.strBankAccountName = string.Empty;
                rdrTempCompany.strBuildingSocietyRollNo = string.Empty;
                rdrTempCompany.strSection = string.Empty;
                rdrTempCompany.strUserDefinedLable1 = string.Empty;
                rdrTempCompany.strECON = string.Empty;
                rdrTempCompany.strECONSuffix = string.Empty;
                rdrTempCompany.strAccountsOfficeRef = string.Empty;
                rdrTempCompany.strCoTaxUTR = string.Empty;
                // A status of zero marks a freshly defaulted row. Code that reads status values
                // relies on every new row starting here.
                rdrTempCompany.lngStatusEnum = 0;
				// The processed date is given the shared default column value rather than the
				// current time. A row can then be recognised as not yet processed until the date
				// is set.
				rdrTempCompany.dtmDateProcessed = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
				// The error text starts empty, so any text found later comes from processing
				// rather than from leftover data.
				rdrTempCompany.strError = string.Empty;
                rdrTempCompany.strFBIUserID = string.Empty;
                rdrTempCompany.strFBIPassword = string.Empty;
			}
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				// Every exception is rethrown, so callers get the exception rather than a false
				// return. The false assigned here is never returned.
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;		 
		}
		#endregion


		#region public bool GetTempCompanyRow(intPK, ref TempCompanyDataTable)
		/// <summary>
		/// Gets a row in the TempCompany view.
		/// </summary>
		/// <param name="vintPK">The primary key.</param>
		/// <param name="rdtTempCompany">dtsTempCompany.TempCompanyDataTable</param>
		/// <returns>bool</returns>
		public bool GetTempCompanyRow(int vintPK, ref IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyDataTable rdtTempCompany)
		{
			// Initialise variables
			bool blnReturn = true; 

			// Get the data class to select the row
			clsDALTempCompany objDALTempCompany = new clsDALTempCompany(); 
			// This reads a single row by key into the supplied typed table, and the table is
			// filled by the data layer. What happens when no row matches is decided by the data
			// layer's SelectRow.
			try
			{			   
					blnReturn = objDALTempCompany.SelectRow(
							vintPK
						,	ref rdtTempCompany
					);					
			}
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool GetTempCompanyRow(int, ref TempCompanyDataTable)
		#endregion

		#region public bool GetTempCompanyRow(intPK, ref List <TempCompany>)
		/// <summary>
		/// Gets a row in the TempCompany view.
		/// </summary>
		/// <param name="vintPK">The primary key.</param>
		/// <param name="rlsTempCompany">List(TempCompany)</param>
		/// <returns>bool</returns>
		public bool GetTempCompanyRow(
			int vintPK
		,	ref List<TempCompany> rlsTempCompany			
		)
		{
			// Initialise variables
			bool blnReturn = true; 

			// Get the data class to select the row
			clsDALTempCompany objDALTempCompany = new clsDALTempCompany(); 
			// This is the same single-row read, but it fills a list of TempCompany objects instead
			// of a typed table.
			try
			{			   
					blnReturn = objDALTempCompany.SelectRow(
							vintPK
						,	ref  rlsTempCompany
					);					
			}
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool GetTempCompanyRow(int, ref List<TempCompany>)
		#endregion

		#region public bool GetTempCompanyRow(ref TempCompanyDataTable)
		/// <summary>
		/// Gets all the rows in the TempCompany view.
		/// </summary>
		/// <param name="rdtTempCompany">dtsTempCompany.TempCompanyDataTable</param>
		/// <returns>bool</returns>
		public bool GetTempCompanyRows(
			ref IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyDataTable rdtTempCompany
		)
		{
			// Initialise variables
			bool blnReturn = true; 

			// Get the data class to select the rows
			clsDALTempCompany objDALTempCompany = new clsDALTempCompany(); 
			// This reads every temporary company row into the supplied table. It has no filter, so
			// it returns the whole imported set.
			try
			{			   
				blnReturn = objDALTempCompany.SelectRows(
					ref rdtTempCompany
				);					
			}  

			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  GetTempCompanyRows(ref TempCompanyDataTable)
		#endregion	
	
		#region public bool GetTempCompanyRow(ref List<TempCompany>)
		/// <summary>
		/// Gets all the rows in the TempCompany view.
		/// </summary>
		/// <param name="rlsTempCompany">List(TempCompany)</param>
		/// <returns>bool</returns>
		public bool GetTempCompanyRows(
			ref List<TempCompany> rlsTempCompany
		)
		{
			// Initialise variables
			bool blnReturn = true; 

			// Get the data class to select the rows
			clsDALTempCompany objDALTempCompany = new clsDALTempCompany(); 
			try
			{			   
				// This is the list form of the read-all. It gives the same rows as TempCompany
				// objects.
				blnReturn = objDALTempCompany.SelectRows(
					ref rlsTempCompany
				);					
			}  

			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  GetTempCompanyRows(ref List<TempCompany>)
		#endregion		

		#region public bool DeleteTempCompanyRow(int)
		/// <summary>
		/// Deletes a row in the TempCompany table.
		/// </summary>
		/// <param name="vintPK">The primary key.</param>
		/// <returns>bool</returns>
		public bool DeleteTempCompanyRow(int vintPK)
		{
			// Initialise variables
			bool blnReturn = true; 

			// Get the data class to delete the row
			clsDALTempCompany objDALTempCompany = new clsDALTempCompany(); 
			try
			{			   
				// This removes one row by its primary key. The result is whatever the data layer
				// reports, and no validation is done first.
				blnReturn = objDALTempCompany.DeleteRow(vintPK);					
			} 

			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  DeleteTempCompanyRow(int)       								  
		#endregion
				
		#region public bool DeleteTempCompanyRows()
		/// <summary>
		/// Deletes all the rows in the base table.
		/// </summary>
		/// <returns>bool</returns>
		public bool DeleteTempCompanyRows()
		{		
			// Initialise variables
			bool blnReturn = true; 

			// Get the data class to delete the rows
			clsDALTempCompany objDALTempCompany = new clsDALTempCompany(); 
			try
			{			   
				// This removes every row in the temporary company table at once, with no key and
				// no transaction. It suits clearing imported data before a fresh import, and any
				// rows not yet processed are lost.
				blnReturn = objDALTempCompany.DeleteRows();					
			} 

			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}		

			return blnReturn;
		} // end public bool DeleteTempCompanyRows()
		#endregion
	
		#region public bool InsertRow(tblTempCompanyRow, ref int, ref List<clsBLLMessage>)
		/// <summary>
		/// Inserts a row into the TempCompany table.
		/// </summary>
		/// <param name="vdrTempCompany">dtsTempCompany.TempCompanyRow</param>
		/// <param name="rintPKRowJustInserted">PK of the inserted row</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <returns>bool</returns>
		public bool InsertRow(
			IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyRow vdrTempCompany
			,	ref int rintPKRowJustInserted
			,	ref List<clsBLLMessage> rlsBLLMessage
		)
		{
			// Initialise variables
			bool blnReturn = true;

			clsDALTempCompany objDALTempCompany = new clsDALTempCompany();
			clsTempCompanyValidate objValidateTempCompany = new clsTempCompanyValidate();
			try
			{
				// Validation always runs before any database call. If it fails, the row is not
				// written, rintPKRowJustInserted is left unchanged, and the reasons are added to
				// rlsBLLMessage. A false return therefore means either failed validation or a
				// false result from the data layer; callers tell these apart by checking the
				// message list.
				if (
						objValidateTempCompany.ValidateTempCompany(
							vdrTempCompany
							,	ref rlsBLLMessage
						)
					)
				{
					// Once validation has passed, the data layer's own result becomes the result
					// here. A false from it adds no message to rlsBLLMessage.
					blnReturn = objDALTempCompany.InsertRow(
						vdrTempCompany
						,	ref rintPKRowJustInserted
					);
				} // end if valiations passed
				else
				{
					blnReturn = false;
				} // end if valiations failed 				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  InsertRow()

		/// <summary>
		/// This insert takes the list object instead of the dataset row. It validates with the
		/// overload for that type and otherwise behaves the same way.
		/// </summary>
		public bool InsertRow(
			IXVENOR.Lists.Table.TempCompany vobjTempCompany
			, ref int rintPKRowJustInserted
			, ref List<clsBLLMessage> rlsBLLMessage
		)
		{
			// Initialise variables
			bool blnReturn = true;

			clsDALTempCompany objDALTempCompany = new clsDALTempCompany();
			clsTempCompanyValidate objValidateTempCompany = new clsTempCompanyValidate();
			try
			{
				if (
						objValidateTempCompany.ValidateTempCompany(
							vobjTempCompany
							, ref rlsBLLMessage
						)
					)
				{
					blnReturn = objDALTempCompany.InsertRow(
						vobjTempCompany
						, ref rintPKRowJustInserted
					);
				} // end if valiations passed
				else
				{
					blnReturn = false;
				} // end if valiations failed 				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			}
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  InsertRow()


		public bool InsertRow(
			IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyRow vdrTempCompany
			,	ref int rintPKRowJustInserted
			,	ref List<clsBLLMessage> rlsBLLMessage
			, ref SqlConnection rcnn
			, ref SqlTransaction rtrn
		)
		{
			// Initialise variables
			bool blnReturn = true;

			clsDALTempCompany objDALTempCompany = new clsDALTempCompany();
			clsTempCompanyValidate objValidateTempCompany = new clsTempCompanyValidate();
			try
			{
				// This insert uses the caller's connection and transaction, which are passed by
				// ref. The data layer therefore sees the same objects the caller holds, and a
				// failed validation leaves both untouched.
				if (
						objValidateTempCompany.ValidateTempCompany(
							vdrTempCompany
							,	ref rlsBLLMessage
						)
					)
				{
					// This call writes inside the supplied transaction. It is only durable if the
					// caller commits, and any rollback also discards the key returned in
					// rintPKRowJustInserted.
					blnReturn = objDALTempCompany.InsertRow(
						vdrTempCompany
						,	ref rintPKRowJustInserted
						, ref rcnn
						, ref rtrn
					);
				} // end if valiations passed
				else
				{
					blnReturn = false;
				} // end if valiations failed 				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  InsertRow()

		/// <summary>
		/// This is the list-object insert run inside the caller's transaction. As with the row
		/// form, commit and rollback are left to the caller.
		/// </summary>
		public bool InsertRow(
			IXVENOR.Lists.Table.TempCompany vobjTempCompany
			, ref int rintPKRowJustInserted
			, ref List<clsBLLMessage> rlsBLLMessage
			, ref SqlConnection rcnn
			, ref SqlTransaction rtrn
		)
		{
			// Initialise variables
			bool blnReturn = true;

			clsDALTempCompany objDALTempCompany = new clsDALTempCompany();
			clsTempCompanyValidate objValidateTempCompany = new clsTempCompanyValidate();
			try
			{
				if (
						objValidateTempCompany.ValidateTempCompany(
							vobjTempCompany
							, ref rlsBLLMessage
						)
					)
				{
					blnReturn = objDALTempCompany.InsertRow(
						vobjTempCompany
						, ref rintPKRowJustInserted
						, ref rcnn
						, ref rtrn
					);
				} // end if valiations passed
				else
				{
					blnReturn = false;
				} // end if valiations failed 				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			}
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  InsertRow()
		#endregion
	   
		#region public bool UpdateRow(tblTempCompanyRow, ref List<clsBLLMessage>)
		/// <summary>
		/// Updates a row in the TempCompany table.
		/// </summary>
		/// <param name="vdrTempCompany">dtsTempCompany.TempCompanyRow</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <returns>bool</returns>
		public bool UpdateRow(
			IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyRow vdrTempCompany
			,	ref List<clsBLLMessage> rlsBLLMessage
		)
		{
			// Initialise variables
			bool blnReturn = true;

			clsDALTempCompany objDALTempCompany = new clsDALTempCompany();
			clsTempCompanyValidate objValidateTempCompany = new clsTempCompanyValidate();
			try
			{
				// Updates are validated with the same checks as inserts. A row that fails keeps
				// its stored values, and the messages explain why.
				if (
						objValidateTempCompany.ValidateTempCompany(
							vdrTempCompany
							,	ref rlsBLLMessage
						)
					)
				{
					blnReturn = objDALTempCompany.UpdateRow(
						vdrTempCompany
					);
				} // end if valiations passed
				else
				{
					blnReturn = false;
				} // end if valiations failed 				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  UpdateRow()		 
		#endregion

		#region public bool UpdateRow(tblTempCompany, ref List<clsBLLMessage>)
		/// <summary>
		/// Updates a row in the TempCompany table.
		/// </summary>
		/// <param name="vobjTempCompany">TempCompany</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <returns>bool</returns>
		public bool UpdateRow(
			IXVENOR.Lists.Table.TempCompany vobjTempCompany
			,	ref List<clsBLLMessage> rlsBLLMessage
		)
		{
			// Initialise variables
			bool blnReturn = true;

			// This update takes the list object. It is validated with the same rules before the
			// data layer writes it.
			clsDALTempCompany objDALTempCompany = new clsDALTempCompany();
			clsTempCompanyValidate objValidateTempCompany = new clsTempCompanyValidate();
			try
			{
				if (
						objValidateTempCompany.ValidateTempCompany(
							vobjTempCompany
							,	ref rlsBLLMessage
						)
					)
				{
					blnReturn = objDALTempCompany.UpdateRow(
						vobjTempCompany
					);
				} // end if valiations passed
				else
				{
					blnReturn = false;
				} // end if valiations failed 				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  UpdateRow()		 
		#endregion
	
		#region public bool UpdateRow(tblTempCompanyRow, ref List<clsBLLMessage>, ref SqlConnection, ref SqlTransaction);		
		/// <summary>
		/// Updates a row in the TempCompany table.
		/// </summary>
		/// <param name="vdrTempCompany">dtsTempCompany.TempCompanyRow</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <param name="rcnn">SqlConnection</param>
		/// <param name="rtrn">SqlTransaction</param>
		/// <returns>bool</returns>
		public bool UpdateRow(
			IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyRow vdrTempCompany
			,	ref List<clsBLLMessage> rlsBLLMessage
			,	ref SqlConnection rcnn
			,	ref SqlTransaction rtrn
		)
		{
			// Initialise variables
			bool blnReturn = true;

			clsDALTempCompany objDALTempCompany = new clsDALTempCompany();
			clsTempCompanyValidate objValidateTempCompany = new clsTempCompanyValidate();
			try
			{
				// The transactional update sends nothing to the database until validation passes.
				// After that, committing or rolling back is left to whoever opened the
				// transaction.
				if (
						objValidateTempCompany.ValidateTempCompany(
							vdrTempCompany
							,	ref rlsBLLMessage
						)
					)
				{
					blnReturn = objDALTempCompany.UpdateRow(
						vdrTempCompany
						,	ref rcnn
						,	ref rtrn
					);
				} // end if valiations passed
				else
				{
					blnReturn = false;
				} // end if valiations failed 				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  UpdateRow()		
		#endregion

		#region public bool UpdateRow(tblTempCompany, ref List<clsBLLMessage>, ref SqlConnection, ref SqlTransaction);		
		/// <summary>
		/// Updates a row in the TempCompany table.
		/// </summary>
		/// <param name="vobjTempCompany">TempCompany</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <param name="rcnn">SqlConnection</param>
		/// <param name="rtrn">SqlTransaction</param>
		/// <returns>bool</returns>
		public bool UpdateRow(
			IXVENOR.Lists.Table.TempCompany vobjTempCompany
			,	ref List<clsBLLMessage> rlsBLLMessage
			,	ref SqlConnection rcnn
			,	ref SqlTransaction rtrn
		)
		{
			// Initialise variables
			bool blnReturn = true;

			// This is the list-object update inside the caller's transaction. Nothing is written
			// when validation fails.
			clsDALTempCompany objDALTempCompany = new clsDALTempCompany();
			clsTempCompanyValidate objValidateTempCompany = new clsTempCompanyValidate();
			try
			{
				if (
						objValidateTempCompany.ValidateTempCompany(
							vobjTempCompany
							,	ref rlsBLLMessage
						)
					)
				{
					blnReturn = objDALTempCompany.UpdateRow(
						vobjTempCompany
						,	ref rcnn
						,	ref rtrn
					);
				} // end if valiations passed
				else
				{
					blnReturn = false;
				} // end if valiations failed 				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // end public bool  UpdateRow()		
		#endregion

		#region public bool SaveRow(tblTempCompanyRow, ref intPKRowJustInserted, ref List<clsBLLMessage>)
		/// <summary>
		/// Decides whether to insert or update the 'in' values.
		/// </summary>
		/// <param name="vdrTempCompany">dtsTempCompany.TempCompanyRow</param>
		/// <param name="rintPKRowJustInserted">int</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <returns>bool</returns>
		public bool SaveRow(IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyRow vdrTempCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			// Initialise variables
			bool blnReturn = true;

			try
			{
				// UPDATE ....???
				if (vdrTempCompany.lngPKTempCompany > 0)
				{
					// Update using the current rows' PK
					blnReturn = UpdateRow(vdrTempCompany, ref rlsBLLMessage);
				} // end if PK
					// Insert new row ....???
				else
					 {
						// Only this branch passes on rintPKRowJustInserted. After an update the
						// caller's value is left as it was, so it must not be read as the key of
						// the row just saved.
						blnReturn = InsertRow(vdrTempCompany, ref rintPKRowJustInserted, ref rlsBLLMessage);

				} // end if no PK				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // public bool SaveRow( tblTempCompanyRow, ref intPKRowJustInserted, ref List<clsBLLMessage>)
		#endregion

		#region public bool SaveRow(tblTempCompany, ref intPKRowJustInserted, ref List<clsBLLMessage>)
		/// <summary>
		/// Decides whether to insert or update the 'in' values.
		/// </summary>
		/// <param name="vobjTempCompany">TempCompany</param>
		/// <param name="rintPKRowJustInserted">int</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <returns>bool</returns>
		public bool SaveRow(IXVENOR.Lists.Table.TempCompany vobjTempCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			// Initialise variables
			bool blnReturn = true;

			try
			{
				// UPDATE ....???
				if (vobjTempCompany.lngPKTempCompany > 0)
				{
					// Update using the current rows' PK
					blnReturn = UpdateRow(vobjTempCompany, ref rlsBLLMessage);
				} // end if PK
					// Insert new row ....???
				else
				{
					blnReturn = InsertRow(vobjTempCompany, ref rintPKRowJustInserted, ref rlsBLLMessage);

				} // end if no PK				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			}
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // public bool SaveRow( tblTempCompany, ref intPKRowJustInserted, ref List<clsBLLMessage>)
		#endregion

		#region public bool SaveRow(tblTempCompanyRow, ref int, ref List<clsBLLMessage>, ref SqlConnection, ref SqlTransaction)
		/// <summary>
		/// Decides whether to insert or update the 'in' values as part of a Transaction.
		/// </summary>
		/// <param name="vdrTempCompany">dtsTempCompany.TempCompanyRow</param>
		/// <param name="rintPKRowJustInserted">int</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <param name="rcnn">SqlConnection</param>
		/// <param name="rtrn">SqlTransaction</param>
		/// <returns>bool</returns>
		public bool SaveRow(
			IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyRow vdrTempCompany
			,	ref int rintPKRowJustInserted
			,	ref List<clsBLLMessage> rlsBLLMessage
			,	ref SqlConnection rcnn
			,	ref SqlTransaction rtrn
		)
		{
			// Initialise variables
			bool blnReturn = true;

			// In this transactional version, the caller owns the connection and the transaction.
			// Nothing here commits, rolls back or closes them; they are only passed through to the
			// update or insert below.
			try
			{
				// UPDATE ....???
				if (vdrTempCompany.lngPKTempCompany > 0)
				{
					// Update using the current rows' PK
					blnReturn = UpdateRow(
						vdrTempCompany
						,	ref rlsBLLMessage
						,	ref rcnn
						,	ref rtrn
					);
				} // end if PK
					// Insert new row ....???
				else
					{
						// The insert runs on the caller's transaction. The new key comes back at
						// once, but the row is only kept if the caller later commits.
						blnReturn = InsertRow(
							vdrTempCompany
							,	ref rintPKRowJustInserted
							,	ref rlsBLLMessage
							,	ref rcnn
							,	ref rtrn
						);                                       
				} // end if no PK				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			} 
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // public bool SaveRow(tblTempCompanyRow, ref int, ref List<clsBLLMessage>, ref SqlConnection, ref SqlTransaction)
		#endregion

		#region public bool SaveRow(tblTempCompany, ref int, ref List<clsBLLMessage>, ref SqlConnection, ref SqlTransaction)
		/// <summary>
		/// Decides whether to insert or update the 'in' values as part of a Transaction.
		/// </summary>
		/// <param name="vobjTempCompany">TempCompany</param>
		/// <param name="rintPKRowJustInserted">int</param>
		/// <param name="rlsBLLMessage">List(clsBLLMessage)</param>
		/// <param name="rcnn">SqlConnection</param>
		/// <param name="rtrn">SqlTransaction</param>
		/// <returns>bool</returns>
		public bool SaveRow(
			IXVENOR.Lists.Table.TempCompany vobjTempCompany
			, ref int rintPKRowJustInserted
			, ref List<clsBLLMessage> rlsBLLMessage
			, ref SqlConnection rcnn
			, ref SqlTransaction rtrn
		)
		{
			// Initialise variables
			bool blnReturn = true;

			// This is the list-object form of the transactional save. It follows the same key rule
			// and leaves the connection and transaction for the caller to finish.
			try
			{
				// UPDATE ....???
				if (vobjTempCompany.lngPKTempCompany > 0)
				{
					// Update using the current rows' PK
					blnReturn = UpdateRow(
						vobjTempCompany
						, ref rlsBLLMessage
						, ref rcnn
						, ref rtrn
					);
				} // end if PK
					// Insert new row ....???
				else
				{
					blnReturn = InsertRow(
						vobjTempCompany
						, ref rintPKRowJustInserted
						, ref rlsBLLMessage
						, ref rcnn
						, ref rtrn
					);
				} // end if no PK				
			} // try
			// Database Errors
			catch (SqlException eDatabaseError)
			{
				blnReturn = false;
				throw eDatabaseError;
			}
			// Others
			catch (Exception eException)
			{
				blnReturn = false;
				throw eException;
			}

			return blnReturn;
		} // public bool SaveRow(tblTempCompany, ref int, ref List<clsBLLMessage>, ref SqlConnection, ref SqlTransaction)
		#endregion
	} 
} 
