using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 DatabaseEmailMessage table.
    /// </summary>
    public class clsDatabaseEmailMessage
    {
        public bool GetDatabaseEmailMessageRows(ref dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable rdtDatabaseEmailMessage)
        {
            return new clsDALDatabaseEmailMessage().SelectRows(ref rdtDatabaseEmailMessage);
        }
    }
}
