using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN
{
    /// <summary>
    /// E-mail messages kept for the whole database.
    /// </summary>
    public class clsDatabaseEmailMessage
    {
        /// <summary>
        /// Fills the caller's table with the rows carried over from row vintFK of last year.
        /// </summary>
        public bool GetRowsByFKDatabaseEmailMessagePreviousYear(int vintFK, ref dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable rdtDatabaseEmailMessage)
        {
            return new clsDALDatabaseEmailMessage().SelectByFKDatabaseEmailMessagePreviousYear(vintFK, ref rdtDatabaseEmailMessage);
        }

        /// <summary>
        /// Validates, then inserts the row and returns its new key through rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstDatabaseEmailMessage.tblDatabaseEmailMessageRow vdrDatabaseEmailMessage, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            return new clsDatabaseEmailMessageValidate().ValidateDatabaseEmailMessage(vdrDatabaseEmailMessage, ref rlsBLLMessage) && new clsDALDatabaseEmailMessage().InsertRow(vdrDatabaseEmailMessage, ref rintPKRowJustInserted);
        }

        /// <summary>
        /// Fills the caller's table with all the database's rows.
        /// </summary>
        public bool GetDatabaseEmailMessageRows(ref dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable rdtDatabaseEmailMessage)
        {
            return new clsDALDatabaseEmailMessage().SelectRows(ref rdtDatabaseEmailMessage);
        }

        /// <summary>
        /// Deletes the row with key vintPK.
        /// </summary>
        public bool DeleteDatabaseEmailMessageRow(int vintPK)
        {
            return new clsDALDatabaseEmailMessage().DeleteRow(vintPK);
        }
    }
}
