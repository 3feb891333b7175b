/*
 * Checks a location before it is accepted, through two overloads: one for a
 * dstLocation.tblLocationRow and one for a Location object, both taking the caller's clsBLLMessage
 * list by reference. Each returns a bool, and any exception is rethrown to the caller instead of
 * becoming a false result.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstLocationTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsLocationValidate
    {
        /// <summary>
        /// The try block holds no checks, so this overload leaves rlsBLLMessage unchanged and
        /// returns true for every row.
        /// </summary>
        public bool ValidateLocation(dstLocation.tblLocationRow vdrLocation, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
            }
            catch (SqlException vexeException)
            {
                blnValid = false;
                throw vexeException;
            }
            catch (Exception vexeException)
            {
                blnValid = false;
                throw vexeException;
            }

            return blnValid;
        }
        public bool ValidateLocation(Location vobjLocation, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // The result mirrors the list passed in: 0 messages gives true, and 1 or more
                // gives false.
                if (rlsBLLMessage.Count > 0)
                {
                    blnValid = false;
                }
            }
            catch (SqlException vexeException)
            {
                blnValid = false;
                throw vexeException;
            }
            catch (Exception vexeException)
            {
                blnValid = false;
                throw vexeException;
            }

            return blnValid;
        }
    }
}
