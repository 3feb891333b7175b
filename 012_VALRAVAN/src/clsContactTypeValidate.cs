using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using GalneRen.Generic.Enums;
using System.Linq;

/// <summary>
/// The <see cref="VALRAVAN"/> namespace.
/// </summary>
namespace VALRAVAN
{
    /// <summary>
    /// Validation class for the <see cref="clsContactType"/>
    /// </summary>
    public class clsContactTypeValidate
    {
        /// <summary>
        /// ValidateContactType function validates <see cref=" ValidateContactType"/> 
        /// </summary>
        /// <param name="vdrContactType">
        /// <see cref=" vdrContactType"/> of type <see cref=" ContactType"/>
        /// </param>
        /// <param name="rlsBLLMessage">
        /// <see cref=" rlsBLLMessage"/> of type <see cref=" clsBLLMessage"/> Retrieves Error Message
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool ValidateContactType(IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow vdrContactType,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The row overload has no rules yet, so it always returns true and adds no messages.
            bool blnReturn = true;
            try
            {
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception exUnhandled)
            {
                blnReturn = false;
                throw exUnhandled;
            }
            return blnReturn;
        }
        /// <summary>
        /// Function checks whether the company already has the given contact type in <see cref="IXVENOR.Datasets.Standard.dstContactType"/>
        /// </summary>
        /// <param name="venmContactType">
        /// parameter tell the perticular <see cref="ContactType"/> 
        /// </param>
        /// <param name="vintFKCompany">
        /// parameter is used to to check for a <see cref="clsCompany"/> id
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool CheckForExistingContact(ContactType venmContactType, int vintFKCompany)
        {
            // Starts false, so a failed lookup or an empty table reads as "no existing contact".
            bool blnReturn = false;

            IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable dtbContactType
    = new IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable();
            // A new data object and table are made on every call, so each check reads fresh data
            // for the given company.
            clsContactType clsContactType = new clsContactType();

            try
            {

                // If the lookup by company returns false, no match is searched and the method
                // reports that the contact type does not exist.
                if (clsContactType.GetContactTypesByCompany(vintFKCompany, ref dtbContactType))
                {
                    // Rows are matched by comparing the stored integer with the enum's underlying
                    // value, so the enum values must stay in step with the stored numbers.
                    var qryContactTypes = from drContactType in dtbContactType
                            where drContactType.lngenmContactType == (int)venmContactType
                            select drContactType;
                    // Any match counts; duplicate rows of the same type still give true.
                    if (qryContactTypes.Count() > 0)
                    {
                        blnReturn = true;
                    }
                }
            }
            catch (Exception ex) { throw ex; }

            return blnReturn;
        }
        /// <summary>
        /// ValidateContactType function validates <see cref=" ValidateContactType"/> 
        /// </summary>
        /// <param name="vobjContactType">
        /// <see cref=" vobjContactType"/> of type <see cref=" ContactType"/>
        /// </param>
        /// <param name="rlsBLLMessage">
        /// <see cref=" rlsBLLMessage"/> of type <see cref=" clsBLLMessage"/> Retrieves Error Message
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool ValidateContactType(IXVENOR.Lists.Table.ContactType vobjContactType,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                // The result depends only on whether messages were already recorded: 0 messages
                // gives true, and 1 or more gives false. The contact type object is not examined.
                if (rlsBLLMessage.Count > 0)
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                // The exception is rethrown, so this flag value is never returned to the caller.
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
    }
}
