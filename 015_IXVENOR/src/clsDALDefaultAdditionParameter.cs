using System;
using System.Data.SqlClient;

using System.Data;

namespace IXVENOR
{
	/// <summary>
	/// Fills a SqlCommand with the parameters for one default addition record. It can read from a
	/// typed dataset row or from a list object, and both overloads add the same parameter names
	/// with the same SQL types in the same order.
	/// </summary>
	internal class clsDALDefaultAdditionParameter
	{
		#region Typed Dataset

		/// <summary>
		/// This function sets the sql parameters using a typed dataset.
		/// </summary>
		/// <param name="rcmd"></param>
		/// <param name="vdrDefaultAddition"></param>
		/// <param name="venmSQLOperation"></param>
		/// <returns></returns>
		public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, Datasets.Standard.dstDefaultAddition.tblDefaultAdditionRow vdrDefaultAddition, clsEnum.enmSQLOperation venmSQLOperation)
		{
			// The only assignments of false sit in catch blocks that rethrow, so a normal return
			// always yields true. Callers learn of a failure only through the exception.
			bool blnReturn = true;

			try 
			{
				// For Update
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) 
				{
					// @lngPK is added only for Update. For any other operation the command carries
					// no key parameter, so its text must not refer to @lngPK.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrDefaultAddition.lngPKDefaultAddition;
				}

				// IsNull is checked before each column property is read, because a typed row's
				// property getter throws when the underlying cell holds DBNull.
				if (vdrDefaultAddition.IsNull("lngFKDefaultCompany")) 
				{
					// A null foreign key is sent as 0 rather than DBNull, so the database receives
					// 0, not NULL. For example, a row whose lngFKDefaultCompany is DBNull produces
					// @lngFKDefaultCompany = 0.
					rcmd.Parameters.Add("@lngFKDefaultCompany", SqlDbType.Int).Value = 0;
				} 
				else 
				{
					rcmd.Parameters.Add("@lngFKDefaultCompany", SqlDbType.Int).Value = vdrDefaultAddition.lngFKDefaultCompany;
				}
				if (vdrDefaultAddition.IsNull("lngFKDefaultAdditionPreviousYear")) 
				{
					rcmd.Parameters.Add("@lngFKDefaultAdditionPreviousYear", SqlDbType.Int).Value = 0;
				} 
				else 
				{
					rcmd.Parameters.Add("@lngFKDefaultAdditionPreviousYear", SqlDbType.Int).Value = vdrDefaultAddition.lngFKDefaultAdditionPreviousYear;
				}
				// Each null flag column maps to false, so a bit parameter never carries NULL from
				// this overload.
				if (vdrDefaultAddition.IsNull("blnTax")) 
				{
					rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = vdrDefaultAddition.blnTax;
				}
				if (vdrDefaultAddition.IsNull("blnNIC")) 
				{
					rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = vdrDefaultAddition.blnNIC;
				}
				if (vdrDefaultAddition.IsNull("blnPension")) 
				{
					rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = vdrDefaultAddition.blnPension;
				}
				if (vdrDefaultAddition.IsNull("blnGrossUp")) 
				{
					rcmd.Parameters.Add("@blnGrossUp", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnGrossUp", SqlDbType.Bit).Value = vdrDefaultAddition.blnGrossUp;
				}
				if (vdrDefaultAddition.IsNull("blnHoliday")) 
				{
					rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = vdrDefaultAddition.blnHoliday;
				}
				if (vdrDefaultAddition.IsNull("blnHolidayCredits")) 
				{
					rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = vdrDefaultAddition.blnHolidayCredits;
				}
				if (vdrDefaultAddition.IsNull("blnCISDedn")) 
				{
					rcmd.Parameters.Add("@blnCISDedn", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnCISDedn", SqlDbType.Bit).Value = vdrDefaultAddition.blnCISDedn;
				}
				if (vdrDefaultAddition.IsNull("blnUmbrellaExp")) 
				{
					rcmd.Parameters.Add("@blnUmbrellaExp", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnUmbrellaExp", SqlDbType.Bit).Value = vdrDefaultAddition.blnUmbrellaExp;
				}
				if (vdrDefaultAddition.IsNull("blnVar")) 
				{
					rcmd.Parameters.Add("@blnVar", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnVar", SqlDbType.Bit).Value = vdrDefaultAddition.blnVar;
				}
				if (vdrDefaultAddition.IsNull("blnAttachableEarnings")) 
				{
					rcmd.Parameters.Add("@blnAttachableEarnings", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnAttachableEarnings", SqlDbType.Bit).Value = vdrDefaultAddition.blnAttachableEarnings;
				}
				if (vdrDefaultAddition.IsNull("blnQualifyingEarnings")) 
				{
					rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = false;
				} 
				else 
				{
					rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = vdrDefaultAddition.blnQualifyingEarnings;
				}
				// A null payment type is sent as 0, the same mapping used for the integer foreign
				// keys above.
				if (vdrDefaultAddition.IsNull("lngenmPaymentType")) 
				{
					rcmd.Parameters.Add("@lngenmPaymentType", SqlDbType.Int).Value = 0;
				} 
				else 
				{
					rcmd.Parameters.Add("@lngenmPaymentType", SqlDbType.Int).Value = vdrDefaultAddition.lngenmPaymentType;
				}
	
			} 
			catch (SqlException exc) 
			{
				// Parameters added before the failure stay in rcmd.Parameters, and the exception
				// is rethrown to the caller.
				blnReturn = false;
				throw exc;
			} 
			catch (Exception exc) 
			{ 
				blnReturn = false;
				throw exc;
			}
			return blnReturn;
		}

		#endregion

		#region Collect Based List

		/// <summary>
		/// This function sets the sql parameters using an collection based list.
		/// </summary>
		/// <param name="rcmd"></param>
		/// <param name="vobjDefaultAddition"></param>
		/// <param name="venmSQLOperation"></param>
		/// <returns></returns>
		public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, Lists.Table.DefaultAddition vobjDefaultAddition, clsEnum.enmSQLOperation venmSQLOperation)
		{
			// The overload for list objects follows the same true-or-throw pattern as the typed
			// dataset version.
			bool blnReturn = true;

			try 
			{
				// For Update
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) 
				{
					// As in the dataset overload, the key is bound only for Update.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjDefaultAddition.lngPKDefaultAddition;
				}

				// Unlike the dataset overload, there is no null-to-default mapping here. Each
				// property value is bound as the object holds it.
				rcmd.Parameters.Add("@lngFKDefaultCompany", SqlDbType.Int).Value = vobjDefaultAddition.lngFKDefaultCompany;
				rcmd.Parameters.Add("@lngFKDefaultAdditionPreviousYear", SqlDbType.Int).Value = vobjDefaultAddition.lngFKDefaultAdditionPreviousYear;
				rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = vobjDefaultAddition.blnTax;
				rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = vobjDefaultAddition.blnNIC;
				rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = vobjDefaultAddition.blnPension;
				rcmd.Parameters.Add("@blnGrossUp", SqlDbType.Bit).Value = vobjDefaultAddition.blnGrossUp;
				rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = vobjDefaultAddition.blnHoliday;
				rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = vobjDefaultAddition.blnHolidayCredits;
				rcmd.Parameters.Add("@blnCISDedn", SqlDbType.Bit).Value = vobjDefaultAddition.blnCISDedn;
				rcmd.Parameters.Add("@blnUmbrellaExp", SqlDbType.Bit).Value = vobjDefaultAddition.blnUmbrellaExp;
				rcmd.Parameters.Add("@blnVar", SqlDbType.Bit).Value = vobjDefaultAddition.blnVar;
				rcmd.Parameters.Add("@blnAttachableEarnings", SqlDbType.Bit).Value = vobjDefaultAddition.blnAttachableEarnings;
				rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = vobjDefaultAddition.blnQualifyingEarnings;
				// The parameter set ends with the payment type, matching the typed dataset
				// overload parameter for parameter.
				rcmd.Parameters.Add("@lngenmPaymentType", SqlDbType.Int).Value = vobjDefaultAddition.lngenmPaymentType;
	
			} 
			catch (SqlException exc) 
			{
				// As in the other overload, any parameters added before the exception remain on
				// the command when it is rethrown.
				blnReturn = false;
				throw exc;
			} 
			catch (Exception exc) 
			{ 
				blnReturn = false;
				throw exc;
			}
			return blnReturn;
		}

		#endregion
	}
}
