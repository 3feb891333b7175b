/*
 * Validation for a scheduled period, taking either a dstScheduledPeriod table row or a
 * ScheduledPeriod object, plus the shared clsBLLMessage list by reference. Both overloads report a
 * bool and pass exceptions on to the caller.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstScheduledPeriodTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsScheduledPeriodValidate
    {
        /// <summary>
        /// This overload adds no messages and returns true for any row it is given.
        /// </summary>
        public bool ValidateScheduledPeriod(dstScheduledPeriod.tblScheduledPeriodRow vdrScheduledPeriod, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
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
        public bool ValidateScheduledPeriod(ScheduledPeriod vobjScheduledPeriod, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // A message already in the list, whatever added it, is enough to make the result
                // false.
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

            // Reached only if nothing was thrown.
            return blnValid;
        }
    }
}
