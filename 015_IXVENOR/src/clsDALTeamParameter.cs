/*
 * Copies a team's fields into named parameters on a SqlCommand, from either a typed dataset row or
 * a list object. @lngPK is added only for Update, while the team name and previous-year link are
 * always added. A null name becomes an empty string, and a null link from the row becomes 0.
 */
using System;
using System.Data.SqlClient;
using System.Data;


namespace IXVENOR
{
	class clsDALTeamParameter
	{

		/// <summary>
		/// Same flow as the section version: the key only for Update, then the team name and
		/// previous-year link, with "" and 0 replacing nulls. It returns true or rethrows.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstTeam.tblTeamRow vdrTeam, clsEnum.enmSQLOperation venmSQLOperation)
		{

			bool functionReturnValue = true;

			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrTeam.lngPKTeam;
				}

				if (vdrTeam.IsNull("strTeamName"))
				{
					rcmd.Parameters.Add("@strTeamName", SqlDbType.VarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strTeamName", SqlDbType.VarChar).Value = vdrTeam.strTeamName;
				}


				if (vdrTeam.IsNull("lngFKTeamPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKTeamPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKTeamPreviousYear", SqlDbType.Int).Value = vdrTeam.lngFKTeamPreviousYear;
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
		/// Only strTeamName is null-checked here; lngFKTeamPreviousYear is written straight from
		/// the object.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Lists.Table.Team vobjTeam, clsEnum.enmSQLOperation venmSQLOperation)
		{

			bool functionReturnValue = true;

			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjTeam.lngPKTeam;
				}


				if (vobjTeam.strTeamName == null)
				{
					rcmd.Parameters.Add("@strTeamName", SqlDbType.VarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strTeamName", SqlDbType.VarChar).Value = vobjTeam.strTeamName;
				}

				rcmd.Parameters.Add("@lngFKTeamPreviousYear", SqlDbType.Int).Value = vobjTeam.lngFKTeamPreviousYear;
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
