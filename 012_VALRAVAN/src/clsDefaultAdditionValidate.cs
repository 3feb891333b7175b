/*
 * Checks a default addition against business rules. One overload takes a typed dstDefaultAddition
 * row and the other takes a Lists.Table.DefaultAddition object, and both report through a boolean
 * and the shared rlsBLLMessage list. The row overload returns true for any input and leaves the
 * list as it is. The object overload returns false whenever the caller's list already holds
 * messages. Exceptions are rethrown to the caller.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR;

namespace VALRAVAN
{
    public class clsDefaultAdditionValidate  
    {
        public bool ValidateDefaultAddition(dstDefaultAddition.tblDefaultAdditionRow vdrDefaultAddition, 
            ref List<clsBLLMessage> rlsBLLMessage) {

            //***********************************
			//* If the business rules are broken*
			//* then return false               *
			//***********************************
            
            bool functionReturnValue = true;

            try
            {
            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }
        /// <summary>
        /// vobjDefaultAddition is not read here, so the result depends only on how many messages
        /// rlsBLLMessage already holds when this is called.
        /// </summary>
        public bool ValidateDefaultAddition(Lists.Table.DefaultAddition vobjDefaultAddition, 
            ref List<clsBLLMessage> rlsBLLMessage) {

            //***********************************
			//* If the business rules are broken*
			//* then return false               *
			//***********************************
            
            bool functionReturnValue = true;

            try
            {

                // For example, a list with two earlier messages gives false and an empty list
                // gives true. A null list makes Count throw, and the catch below rethrows that
                // exception.
                if (rlsBLLMessage.Count > 0)
                {
                    functionReturnValue = false;
                }

            }
            catch (SqlException svlEx)
            {
                functionReturnValue = false;
                throw svlEx;
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;

        }
    }
}
