/*
 * Holds validation for pension export fields, overloaded for a dstPensionExportField table row and
 * for a PensionExportField object. Both overloads return a bool and share a clsBLLMessage list
 * passed by reference. Failures surface as exceptions, not as a false return.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstPensionExportFieldTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsPensionExportFieldValidate
    {
        public bool ValidatePensionExportField(dstPensionExportField.tblPensionExportFieldRow vdrPensionExportField, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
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

            // Always true here, since nothing in the try can add a message or change blnValid.
            return blnValid;
        }
        public bool ValidatePensionExportField(PensionExportField vobjPensionExportField, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // A list that already contains even one message, regardless of what added it,
                // turns the result to false. The list itself is left unchanged.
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
