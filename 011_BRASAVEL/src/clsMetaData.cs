using System.Data;
using DORVAVO;

namespace BRASAVEL
{
    /// <summary>
    /// The description of the tables of the 2017-18 database.
    /// </summary>
    public class clsMetaData
    {
        /// <summary>
        /// Fills rdtTable with the columns of the table vstrTableName; false when the 2017-18
        /// database has no such table.
        /// </summary>
        public bool GetTable(ref DataTable rdtTable, string vstrTableName)
        {
            return new clsDALMetaData().SelectTableColumns(vstrTableName, ref rdtTable);
        }
    }
}
