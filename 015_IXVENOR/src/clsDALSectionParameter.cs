/*
 * Copies a section's fields into named parameters on a SqlCommand, from either a typed dataset row
 * or a list object. Null values are replaced by false, an empty string or zero. Both overloads add
 * @lngPK only when the operation is Update, so a non-update command gets one parameter fewer. The
 * command passed in is changed in place by adding to its Parameters collection.
 */
using System;
using System.Data.SqlClient;
using System.Data;


namespace IXVENOR
{
	class clsDALSectionParameter
	{

		/// <summary>
		/// Returns true when it finishes; any exception raised while reading the row or adding
		/// parameters is rethrown, so the caller sees the exception rather than a false result.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstSection.tblSectionRow vdrSection, clsEnum.enmSQLOperation venmSQLOperation)
		{

			bool functionReturnValue = true;

			try
			{
				// Only Update gets the key parameter; for any other operation the command carries
				// just the data columns.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrSection.lngPKSection;
				}

				// Typed row properties throw on DBNull, so each column is checked with IsNull
				// first. For example, a row with a null strSection sends an empty string, and a
				// null lngFKSectionPreviousYear sends 0.
				if (vdrSection.IsNull("blnModifiable"))
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vdrSection.blnModifiable;
				}


				if (vdrSection.IsNull("strDescription"))
				{
					rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = vdrSection.strDescription;
				}


				if (vdrSection.IsNull("strSection"))
				{
					rcmd.Parameters.Add("@strSection", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSection", SqlDbType.NVarChar).Value = vdrSection.strSection;
				}


				if (vdrSection.IsNull("lngFKSectionPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKSectionPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKSectionPreviousYear", SqlDbType.Int).Value = vdrSection.lngFKSectionPreviousYear;
				}


				if (vdrSection.IsNull("lngenmSectionMigrationStatus"))
				{
					rcmd.Parameters.Add("@lngenmSectionMigrationStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmSectionMigrationStatus", SqlDbType.Int).Value = vdrSection.lngenmSectionMigrationStatus;
				}
			}
			catch (SqlException err)
			{
				functionReturnValue = false;
				throw err;
			}
			catch (Exception err)
			{
				functionReturnValue = false;
				throw err;
			}

			return functionReturnValue;
		}



		/// <summary>
		/// Unlike the row overload, only the two strings are null-checked; blnModifiable and both
		/// integer fields are passed as they are.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Lists.Table.Section vobjSection, clsEnum.enmSQLOperation venmSQLOperation)
		{

			bool functionReturnValue = true;

			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjSection.lngPKSection;
				}

				rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjSection.blnModifiable;


				if (vobjSection.strDescription == null)
				{
					rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = vobjSection.strDescription;
				}


				if (vobjSection.strSection == null)
				{
					rcmd.Parameters.Add("@strSection", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSection", SqlDbType.NVarChar).Value = vobjSection.strSection;
				}

				rcmd.Parameters.Add("@lngFKSectionPreviousYear", SqlDbType.Int).Value = vobjSection.lngFKSectionPreviousYear;

				rcmd.Parameters.Add("@lngenmSectionMigrationStatus", SqlDbType.Int).Value = vobjSection.lngenmSectionMigrationStatus;
			}
			catch (SqlException err)
			{
				functionReturnValue = false;
				throw err;
			}
			catch (Exception err)
			{
				functionReturnValue = false;
				throw err;
			}


			return functionReturnValue;
		}
	}
}
