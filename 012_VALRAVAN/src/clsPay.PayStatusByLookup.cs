namespace VALRAVAN
{
	/// <summary>
	/// "BLL" ("Business Logic Layer") class for the [dbo].[tblPay] table
	/// </summary>
	public partial class clsPay
	{

		#region "Methods"

		#region GetRows...

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerChanged
		///  by: fklUTaxYear
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpChangedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			// Every lookup in this class has the same shape: it starts with a true result and
			// hands the key and table straight to one data-layer select. The shown methods differ
			// only in which select they call. A change to the error handling here has to be copied
			// into each method to keep them consistent.
			bool booReturn = true;
			// A new data-layer object is created on every call, so no state is shared between two
			// lookups, even two made one after the other by the same caller.
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			// The caller sees failure in two ways: a false result passed back from the data layer,
			// or an exception thrown through this method. The handlers below never turn an
			// exception into a false return, so callers that only test the result still need their
			// own exception handling.
			try
			{
				// vintFK is passed on unchanged. A zero, negative or unknown key is not rejected
				// here and reaches the data layer as it is. What comes back for such a key, an
				// empty table or a false result, is decided there.
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLUTaxYear(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				// Rethrowing the caught object restarts the exception's stack trace at this
				// method. A caller reading the trace sees this frame as the origin rather than the
				// frame inside the data layer where the error was raised.
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			// Reached only when the data layer returned without throwing. The value is then
			// exactly what the data layer reported.
			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerPayFrequencyChanged
		///  by: fklUTaxYear
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				// Keyed by tax year like the method above. The employer-pay-frequency-changed
				// selection is a separate data-layer select from the employer-changed one, so a
				// row can appear in one result and not the other.
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And PayParameterChanged
		///  by: fklUTaxYear
		/// </summary>
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLUTaxYear(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened" Or "BackProcessed"
		///  by: fklUTaxYear
		/// </summary>
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				// The summary describes this selection as Opened or BackProcessed. Both statuses
				// come back together in one table, and the caller has to read each row's status to
				// tell them apart.
				booReturn = objDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLUTaxYear(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Is "NextPayPeriod" And Is Not "AdvancePeriodYN"
		///  by: fklUTaxYear
		/// </summary>
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				// The summary ties this selection to the next pay period while excluding advance
				// periods. Both conditions are applied by the data layer, and this method passes
				// no period number of its own.
				booReturn = objDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "None"
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusNoneByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			// From here vintFK is a pay frequency key rather than a tax year key. The same int
			// parameter carries a different kind of key in each group, so the compiler cannot
			// catch a tax year key passed to a pay frequency lookup.
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				// Rows whose status is None are returned here. This gives callers the pay
				// frequency records that have not yet reached any processing state.
				booReturn = objDALPay.SelectPayForPayStatusNoneByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened"
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusOpenedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenedByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "OpenandPaid"
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusOpenandPaidByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				// OpenandPaid is a status of its own in the summaries, separate from Opened and
				// Closed. A caller that wants all open records may need both this lookup and the
				// Opened one.
				booReturn = objDALPay.SelectPayForPayStatusOpenandPaidByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Closed"
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusClosedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusClosedByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Superseded"
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusSupersededByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				// Superseded rows are kept in the table and returned by their own lookup. They are
				// not removed when a newer record replaces them, so other lookups on the same key
				// may return the replacing row.
				booReturn = objDALPay.SelectPayForPayStatusSupersededByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerChanged
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpChangedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerPayFrequencyChanged
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And PayParameterChanged
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened" Or "BackProcessed"
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Is "NextPayPeriod" And Is Not "AdvancePeriodYN"
		///  by: fklUPayFrequency
		/// </summary>
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "None"
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusNoneByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			// From here vintFK is an NI code key. The selections mirror the pay frequency group
			// one for one, so a change to one group's behaviour usually has to be matched in the
			// others.
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusNoneByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened"
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusOpenedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenedByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "OpenandPaid"
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusOpenandPaidByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenandPaidByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Closed"
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusClosedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusClosedByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Superseded"
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusSupersededByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSupersededByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerChanged
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpChangedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerPayFrequencyChanged
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And PayParameterChanged
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened" Or "BackProcessed"
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Is "NextPayPeriod" And Is Not "AdvancePeriodYN"
		///  by: fklUNICode
		/// </summary>
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "None"
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusNoneByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			// From here vintFK is a payment method key. The status selections are the same ten as
			// for pay frequency and NI code.
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusNoneByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened"
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusOpenedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenedByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "OpenandPaid"
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusOpenandPaidByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenandPaidByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Closed"
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusClosedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusClosedByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Superseded"
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusSupersededByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSupersededByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerChanged
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpChangedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerPayFrequencyChanged
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And PayParameterChanged
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened" Or "BackProcessed"
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Is "NextPayPeriod" And Is Not "AdvancePeriodYN"
		///  by: fklUPaymentMethod
		/// </summary>
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "None"
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusNoneByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			// From here vintFK is matched against the back-process-first link named in the
			// summary. The value passed must be the key that link holds, not a lookup table value
			// as in the groups above.
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				// Lookups by a back-processing link pass the same int key as the lookup-table
				// groups. A pay frequency, NI code or payment method key passed here is not
				// rejected by this method.
				booReturn = objDALPay.SelectPayForPayStatusNoneByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened"
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusOpenedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenedByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "OpenandPaid"
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusOpenandPaidByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenandPaidByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Closed"
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusClosedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusClosedByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Superseded"
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusSupersededByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSupersededByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerChanged
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And EmployerPayFrequencyChanged
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Saved" And PayParameterChanged
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "Opened" Or "BackProcessed"
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Is "NextPayPeriod" And Is Not "AdvancePeriodYN"
		///  by: fklPayBackProcessFirst
		/// </summary>
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				booReturn = objDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		/// <summary>
		/// Selects rows from the [dbo].[tblPay] table
		///  for Pay Status Is "None"
		///  by: fklPayBackProcessPrevious
		/// </summary>
		public bool GetRowsForPayStatusNoneByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
		{
			// vintFK here is matched against the back-process-previous link rather than the first
			// one. For the same record the two links can hold different keys, so the two lookups
			// are not interchangeable.
			bool booReturn = true;
			IXVENOR.clsDALPay objDALPay = new IXVENOR.clsDALPay();

			try
			{
				// Only the None selection is offered for the previous link in this class, so
				// callers needing other statuses by this link go through the back-process-first
				// lookups or the data layer directly.
				booReturn = objDALPay.SelectPayForPayStatusNoneByFKPayBackProcessPrevious(vintFK, ref rdtPay);
			}
			catch (System.Data.SqlClient.SqlException objSQLEx)
			{
				booReturn = false;
				throw objSQLEx;
			}
			catch (System.Exception objEx)
			{
				booReturn = false;
				throw objEx;
			}

			return booReturn;
		}

		#endregion GetRows...

		#endregion "Methods"
	}
}
