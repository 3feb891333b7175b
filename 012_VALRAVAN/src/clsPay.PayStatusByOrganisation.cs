/*
 * Forwards delete and select requests for pay rows to a new IXVENOR.clsDALPay object, created
 * fresh in each method, so this class keeps no data-access state between calls. Delete methods
 * take an int or long key value and return the bool the DAL returns. Select methods take an int
 * key value plus the caller's dstPay.tblPayDataTable by ref. They pair a key (Employee, Division,
 * Department, Location or LUTaxYear) with a pay-status variant, and each pairing calls the DAL
 * method of matching name. An exception from the DAL, SQL or otherwise, is rethrown to the caller
 * rather than turned into a false result.
 */
#region Using_Directives

using System;
using System.Data.SqlClient;

using IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen;

#endregion

namespace VALRAVAN
{
	public partial class clsPay
	{
		#region DELETE ROWS

		#region DELETE BY KEYS

		/// <summary>
		/// Passes vintFK unchanged to DeleteByFKRTILog. The value is not range-checked here, so
		/// zero or a negative number reaches the DAL as given. What a false result means is decided
		/// by the DAL.
		/// </summary>
		public bool DeleteRowsByFKRTILog(int vintFK)
			{
			// Starts true, but every path that reaches the return has overwritten it with the
			// DAL's result. A true here is therefore never a default that survived a skipped call.
			bool blnResult = true;

			// A new data-access object per call. Nothing is stored on clsPay, so two calls, even
			// on the same clsPay instance, share nothing through this class.
			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				// The only work in the method. The returned bool comes straight from the DAL,
       				// so for vintFK = 42 a false from DeleteByFKRTILog(42) becomes this method's
       				// false.
       				blnResult = clsDALPay.DeleteByFKRTILog(vintFK);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				// SQL errors propagate to the caller. A database failure shows up as an exception,
				// not as a false return, so callers need both a try/catch and a check of the bool.
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				// Non-SQL exceptions propagate the same way. Together, the two catch blocks let no
				// exception from the DAL call be swallowed here.
				throw ex;
				}

			// Reached only when the DAL call completed without throwing.
			return blnResult;
			}

		/// <summary>
		/// Same flow as the FKRTILog delete, but the key is a long and the call goes to
		/// DeleteByWFKEmployee. No narrowing to int happens, so the full long range reaches the
		/// DAL.
		/// </summary>
		public bool DeleteRowsByWFKEmployee(long vlngWFK)
			{
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				// Whatever the DAL returns for this long value is returned unchanged. This
       				// wrapper adds no row-count or existence check.
       				blnResult = clsDALPay.DeleteByWFKEmployee(vlngWFK);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}

		/// <summary>
		/// Long-keyed delete routed to DeleteByWFKPortalRegistration. Result handling and exception
		/// propagation match the other deletes in this region.
		/// </summary>
		public bool DeleteRowsByWFKPortalRegistration(long vlngWFK)
			{
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.DeleteByWFKPortalRegistration(vlngWFK);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}

		/// <summary>
		/// Int-keyed delete routed to DeleteByFKPayrollGroup. Like every delete here, it creates
		/// its own DAL object, so it can be called on its own without any set-up call first.
		/// </summary>
		public bool DeleteRowsByFKPayrollGroup(int vintFK)
			{
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.DeleteByFKPayrollGroup(vintFK);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}

		#endregion

		#endregion

		//*--------------------------------------------

		#region SELECT ROWS

		#region SELECT BY KEYS

		public bool GetRowsForPayStatusNoneByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Passes vintFK and the caller's table to SelectPayForPayStatusNoneByFKEmployee.
			// Because rdtPay is ref, a table the DAL assigns replaces the caller's variable, not
			// just a local copy of the reference.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				// The bool returned to the caller is the DAL's own result. Which rows count as
       				// status None is decided entirely inside the DAL method, not here.
       				blnResult = clsDALPay.SelectPayForPayStatusNoneByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				// On an exception the caller gets no bool. rdtPay still keeps anything the DAL
				// assigned to it before failing, since ref writes are visible at once.
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Opened variant for an employee key. The flow is identical to the None variant and
			// differs only in the DAL method named on the call below.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenandPaidByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenandPaid variant. Changing which rows qualify means changing
			// SelectPayForPayStatusOpenandPaidByFKEmployee; this wrapper holds no filter logic.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenandPaidByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusClosedByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Closed variant for an employee key. It keeps the same contract: the caller's table
			// is handed over by ref, and the bool is whatever the DAL reports.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusClosedByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSupersededByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Superseded variant. Like the others, it does not clear or create rdtPay before the
			// call, so the table's state beforehand is left to the caller and the DAL.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSupersededByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
 		public bool GetRowsForPayStatusSavedAndEmpChangedByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndEmpChanged variant for an employee key. It goes to the DAL method with the
			// same suffix, so renaming one side means renaming the other.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndEmpPayFreqChanged variant. vintFK goes to the DAL unchecked; a value with no
			// matching rows is handled however the DAL handles it.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndPayParamChanged variant for an employee key. Exceptions propagate exactly as
			// in the delete methods above.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenedandBackProcessed variant. It is one of ten employee-key selects that differ
			// only in the DAL method each calls.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// PayPeriodNextNotAdvancePeriod variant, the last of the ten employee-key selects. The
			// same ten variants repeat below for division, department and location keys.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//-------------------------------------------
		public bool GetRowsForPayStatusNoneByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Division-key counterpart of the None select. Only the DAL method changes; the ref
			// table and bool contract are the same as for the employee key.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusNoneByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Opened variant for a division key, calling SelectPayForPayStatusOpenedByFKDivision
			// with the caller's table by ref.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenandPaidByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenandPaid variant for a division key. A fresh DAL object per call means repeated
			// calls do not affect one another through this class.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenandPaidByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusClosedByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Closed variant for a division key. A false return or a thrown exception both come
			// from the DAL call; nothing else here can fail.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusClosedByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSupersededByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Superseded variant for a division key, routed to
			// SelectPayForPayStatusSupersededByFKDivision.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSupersededByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
 		public bool GetRowsForPayStatusSavedAndEmpChangedByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndEmpChanged variant for a division key. Note the key is an int here, unlike
			// the long used by the WFK deletes.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndEmpPayFreqChanged variant for a division key. The DAL method name must keep
			// matching this suffix for the pairing to hold.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndPayParamChanged variant for a division key. It has the same ref-table flow
			// as every other select in this region.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenedandBackProcessed variant for a division key. The status meaning lives entirely
			// in the DAL query.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// PayPeriodNextNotAdvancePeriod variant, closing the ten division-key selects.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//-------------------------------------------
		public bool GetRowsForPayStatusNoneByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Department-key counterpart of the None select. It passes vintFK and rdtPay straight
			// to SelectPayForPayStatusNoneByFKDepartment.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusNoneByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Opened variant for a department key. The bool result comes from the DAL and is
			// returned unchanged.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenandPaidByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenandPaid variant for a department key. As with all selects, an exception leaves
			// rdtPay holding whatever the DAL last assigned.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenandPaidByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusClosedByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Closed variant for a department key, routed to
			// SelectPayForPayStatusClosedByFKDepartment.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusClosedByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSupersededByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Superseded variant for a department key. No extra filtering or sorting is applied to
			// the table after the DAL returns.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSupersededByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
 		public bool GetRowsForPayStatusSavedAndEmpChangedByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndEmpChanged variant for a department key. It follows the same single-call
			// pattern as its employee and division twins.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndEmpPayFreqChanged variant for a department key. The key value is forwarded
			// with no range check.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndPayParamChanged variant for a department key, calling the DAL method with
			// the matching suffix.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenedandBackProcessed variant for a department key. Exceptions propagate to the
			// caller unchanged in type.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// PayPeriodNextNotAdvancePeriod variant, the last of the ten department-key selects.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//-------------------------------------------
		public bool GetRowsForPayStatusNoneByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Location-key counterpart of the None select, forwarding to
			// SelectPayForPayStatusNoneByFKLocation with rdtPay by ref.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusNoneByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Opened variant for a location key. Its result and exception handling are identical
			// to the other key groups.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenandPaidByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenandPaid variant for a location key. The DAL decides which rows qualify and what
			// the bool signals.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenandPaidByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusClosedByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Closed variant for a location key, routed to
			// SelectPayForPayStatusClosedByFKLocation.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusClosedByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSupersededByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Superseded variant for a location key. A new DAL object is created even when several
			// location selects run in turn.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSupersededByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
 		public bool GetRowsForPayStatusSavedAndEmpChangedByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndEmpChanged variant for a location key. It keeps the same name pairing with
			// its DAL method as the other groups.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndEmpPayFreqChanged variant for a location key. vintFK is passed through as
			// given.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// SavedAndPayParamChanged variant for a location key, calling the DAL method of the
			// same suffix.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedandBackProcessedByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenedandBackProcessed variant for a location key. The caller's table can be
			// replaced through the ref parameter.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// PayPeriodNextNotAdvancePeriod variant, closing the ten location-key selects.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//-------------------------------------------
		public bool GetRowsForPayStatusNoneByFKLUTaxYear(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// LUTaxYear-key None select. This key group has only five variants (None, Opened,
			// OpenandPaid, Closed, Superseded), with none of the Saved or period variants.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusNoneByFKLUTaxYear(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenedByFKLUTaxYear(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Opened variant for an LUTaxYear key, routed to
			// SelectPayForPayStatusOpenedByFKLUTaxYear with rdtPay by ref.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenedByFKLUTaxYear(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusOpenandPaidByFKLUTaxYear(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// OpenandPaid variant for an LUTaxYear key. The bool is the DAL's result, and failures
			// arrive as exceptions.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusOpenandPaidByFKLUTaxYear(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusClosedByFKLUTaxYear(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Closed variant for an LUTaxYear key. It follows the same single DAL call and rethrow
			// pattern as every method here.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusClosedByFKLUTaxYear(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}
		//###
		public bool GetRowsForPayStatusSupersededByFKLUTaxYear(int vintFK, ref dstPay.tblPayDataTable rdtPay)
			{
			// Superseded variant, the last LUTaxYear-key select. For this key, a status outside
			// the five variants has no wrapper here.
			bool blnResult = true;

			IXVENOR.clsDALPay clsDALPay = new IXVENOR.clsDALPay();
			try
				{
       				blnResult = clsDALPay.SelectPayForPayStatusSupersededByFKLUTaxYear(vintFK, ref rdtPay);
				}
			catch (SqlException ex)
				{
				blnResult = false;
				throw ex;
				}
			catch (Exception ex)
				{
				blnResult = false;
				throw ex;
				}

			return blnResult;
			}

		#endregion

		#endregion
	}
}
