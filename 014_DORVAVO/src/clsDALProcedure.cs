using System;
using System.Data;
using System.Data.SqlClient;

namespace DORVAVO
{
    /// <summary>
    /// Runs a stored procedure of the 2017-18 database on a connection of its own, for the data-layer
    /// queries of this year that IXVENOR does not hold.
    /// </summary>
    internal static class clsDALProcedure
    {
        /// <summary>
        /// Loads the rows the procedure returns into rdtTable; false when it returns none.
        /// </summary>
        public static bool Fill(string vstrProcedure, DataTable rdtTable, params SqlParameter[] vparParameters)
        {
            Run(vstrProcedure, vparParameters, cmd => { rdtTable.Load(cmd.ExecuteReader()); return null; });
            return rdtTable.Rows.Count > 0;
        }

        /// <summary>
        /// The first value the procedure returns, or the count of rows it affected.
        /// </summary>
        public static object Execute(string vstrProcedure, bool vblnScalar, params SqlParameter[] vparParameters)
        {
            return Run(vstrProcedure, vparParameters, cmd => vblnScalar ? cmd.ExecuteScalar() : cmd.ExecuteNonQuery());
        }

        private static object Run(string vstrProcedure, SqlParameter[] vparParameters, Func<SqlCommand, object> vfncExecute)
        {
            string strConnection = "";
            new clsConnection().GetConnectionString(ref strConnection);
            using (SqlConnection cnn = new SqlConnection(strConnection))
            {
                SqlCommand cmd = new SqlCommand(vstrProcedure, cnn);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.AddRange(vparParameters);
                cnn.Open();
                return vfncExecute(cmd);
            }
        }
    }
}
