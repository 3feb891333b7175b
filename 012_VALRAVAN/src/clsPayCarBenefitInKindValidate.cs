/*
 * Validates PayCarBenefitInKind data in two forms, a dstPayCarBenefitInKind table row and a
 * PayCarBenefitInKind object. Both forms share one message list, which the caller passes by
 * reference and owns.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstPayCarBenefitInKindTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsPayCarBenefitInKindValidate
    {
        public bool ValidatePayCarBenefitInKind(dstPayCarBenefitInKind.tblPayCarBenefitInKindRow vdrPayCarBenefitInKind, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            // Starts as true, so the row overload, which runs no checks inside its try, returns
            // true.
            bool blnValid = true;
            try
            {
            }
            catch (SqlException vexeException)
            {
                blnValid = false;
                // SqlException is caught ahead of Exception because C# requires the narrower type
                // first. Both paths rethrow, so callers must handle failures themselves.
                throw vexeException;
            }
            catch (Exception vexeException)
            {
                blnValid = false;
                throw vexeException;
            }

            return blnValid;
        }
        public bool ValidatePayCarBenefitInKind(PayCarBenefitInKind vobjPayCarBenefitInKind, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // Any message already in the list makes this false.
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
