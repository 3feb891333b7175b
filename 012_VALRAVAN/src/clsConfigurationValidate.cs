/*
 * Checks configuration settings in two steps that share one message list. The row overload adds a
 * Critical message when the minimum password length falls outside 6 to 16. The list-object
 * overload then turns a non-empty shared message list into false. The row overload returns true
 * even when it adds a message, so a failure reaches the caller only through the list.
 */
using System;
using System.Collections.Generic;

namespace VALRAVAN
{
    //Configuration

    public class clsConfigurationValidate
    {
        public bool ValidateConfiguration(IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationRow vdrConfiguration, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnValidate = true;

            try
            {
                // Both bounds are inclusive: 6 and 16 pass, 5 gets the lower-bound message and 17
                // gets the upper one. At most one message is added per call.
                if (vdrConfiguration.lngMinimumPasswordLength < 6)
                {
                    rlsBLLMessage.Add(new clsBLLMessage("Error : Minimum password length must be at least 6 characters.", clsEnum.enmMessageType.Critical));
                }
                else if (vdrConfiguration.lngMinimumPasswordLength > 16)
                {
                    rlsBLLMessage.Add(new clsBLLMessage("Error : Minimum password length can not be more than 16 characters.", clsEnum.enmMessageType.Critical));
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
        public bool ValidateConfiguration(IXVENOR.Lists.Table.Configuration vobjConfiguration, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnValidate = true;

            try
            {
                // A null list makes this read throw, and the general catch rethrows that exception
                // rather than returning false.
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
