/*
 * Validates a company automated report in two steps that share one message list. The row overload
 * adds no messages and returns true. The list-object overload returns false whenever the shared
 * list already holds any message, including messages from any earlier check. Exceptions are not
 * turned into a false result, because both catches rethrow them to the caller.
 */
using System;
using System.Collections.Generic;

namespace VALRAVAN
{
    //CompanyAutomatedReport

    public class clsCompanyAutomatedReportValidate
    {
        public bool ValidateCompanyAutomatedReport(IXVENOR.Datasets.Standard.dstCompanyAutomatedReport.tblCompanyAutomatedReportRow vdrCompanyAutomatedReport, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnValidate = true;

            try
            {

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnValidate = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnValidate = false;
                throw ex;
            }


            return blnValidate;
        }
        public bool ValidateCompanyAutomatedReport(IXVENOR.Lists.Table.CompanyAutomatedReport vobjCompanyAutomatedReport, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnValidate = true;

            try
            {
                // Only the count matters here, so a single message of any type, for example a
                // Critical one, makes the result false.
                if (rlsBLLMessage.Count > 0)
                {
                    blnValidate = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnValidate = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnValidate = false;
                throw ex;
            }


            return blnValidate;
        }
    }
}
