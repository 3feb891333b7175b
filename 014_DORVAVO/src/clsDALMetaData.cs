using System.Data;
using System.Data.SqlClient;

namespace DORVAVO
{
    /// <summary>
    /// The description of the tables of the 2017-18 database.
    /// </summary>
    public class clsDALMetaData
    {
        /// <summary>
        /// Loads the columns of the table vstrTableName (name, type, length, nullability, in
        /// column order); false when the database has no such table.
        /// </summary>
        public bool SelectTableColumns(string vstrTableName, ref DataTable rdtColumns)
        {
            string strConnection = "";
            new clsConnection().GetConnectionString(ref strConnection);
            using (SqlConnection cnn = new SqlConnection(strConnection))
            {
                SqlCommand cmd = new SqlCommand("SELECT COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, IS_NULLABLE FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @strTableName ORDER BY ORDINAL_POSITION", cnn);
                cmd.Parameters.Add("@strTableName", SqlDbType.NVarChar, 128).Value = vstrTableName;
                cnn.Open();
                rdtColumns.Load(cmd.ExecuteReader());
            }
            return rdtColumns.Rows.Count > 0;
        }
    }
}
