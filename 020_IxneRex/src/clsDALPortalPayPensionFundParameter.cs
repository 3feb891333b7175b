using System;

//Database Access Object
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;


namespace IxneRex
{
    /// <summary>
    /// Declared without an access modifier, so it is internal and usable only inside this assembly.
    /// It only fills parameters on a command the caller supplies. It never sets the command text or
    /// connection, and never executes the command.
    /// </summary>
    class clsDALPortalPayPensionFundParameter    
    {
        /// <summary>
        /// SetParameter
        /// This function is used to set parameters and prevent adding repetitive code 
        /// This function has been created to avoid duplicating 'allow dbnull' checks when both an insert and update statement are required.
        /// </summary>
        //~~SetParameter
        public bool SetParameter(ref SqlCommand rcmd, dstPortalPayPensionFund.tblPortalPayPensionFundRow vdrPortalPayPensionFund, clsEnum.enmSQLOperation venmSQLOperation)
        {
            //Declarations ------------------------------------------------------------------------------
            bool blnParameterSet = true;

            // Every column becomes a parameter, and a null column is sent as a fixed default
            // instead of DBNull: 0 for Int, "" for the VarChar, 0d for Float and false for Bit. So
            // the procedure never receives a null from here and cannot tell a missing value from a
            // real 0 or false. Example: a row with dblMPEE null and dblMPER 2.5 sends @dblMPEE = 0
            // and @dblMPER = 2.5. Each IsNull check must come before reading its column, because a
            // typed DataSet property throws StrongTypingException on DBNull. The parameters are
            // added without clearing rcmd.Parameters, so the command must not already hold them; a
            // second call on the same command adds every name again. @strEmployeeSchemeRef is
            // given no explicit size, so SqlClient sizes it from the value.
            try
            {
                //Check whether this function was requested for update operation
                //if so add primary key
                //NOTE: primary key should be added as the first parameter
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // Only Update sends @lngPK; Insert omits it, so the insert procedure must not
                    // require it. The key is read without an IsNull check, so an update row whose
                    // lngWPKPayPensionFund is null throws here.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrPortalPayPensionFund.lngWPKPayPensionFund;
                }


                //Check whether lngWFKPay is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("lngWFKPay"))
                {                    
                    //Add the parameter, if condition required because if data in lngWFKPay is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngWFKPay", SqlDbType.Int).Value = 0; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in lngWFKPay is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngWFKPay", SqlDbType.Int).Value = vdrPortalPayPensionFund.lngWFKPay;
                }


                //Check whether lngFKPay is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("lngFKPay"))
                {                    
                    //Add the parameter, if condition required because if data in lngFKPay is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = 0; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in lngFKPay is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vdrPortalPayPensionFund.lngFKPay;
                }


                //Check whether lngFKPensionFund is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("lngFKPensionFund"))
                {                    
                    //Add the parameter, if condition required because if data in lngFKPensionFund is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).Value = 0; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in lngFKPensionFund is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).Value = vdrPortalPayPensionFund.lngFKPensionFund;
                }


                //Check whether strEmployeeSchemeRef is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("strEmployeeSchemeRef"))
                {                    
                    //Add the parameter, if condition required because if data in strEmployeeSchemeRef is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@strEmployeeSchemeRef", SqlDbType.VarChar).Value = ""; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in strEmployeeSchemeRef is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@strEmployeeSchemeRef", SqlDbType.VarChar).Value = vdrPortalPayPensionFund.strEmployeeSchemeRef;
                }

                //Check whether dblMPEE is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("dblMPEE"))
                {                    
                    //Add the parameter, if condition required because if data in dblMPEE is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblMPEE", SqlDbType.Float).Value = 0d; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in dblMPEE is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblMPEE", SqlDbType.Float).Value = vdrPortalPayPensionFund.dblMPEE;
                }

                //Check whether dblMPER is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("dblMPER"))
                {                    
                    //Add the parameter, if condition required because if data in dblMPER is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblMPER", SqlDbType.Float).Value = 0d; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in dblMPER is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblMPER", SqlDbType.Float).Value = vdrPortalPayPensionFund.dblMPER;
                }

                //Check whether blnMainPension is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("blnMainPension"))
                {                    
                    //Add the parameter, if condition required because if data in blnMainPension is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnMainPension", SqlDbType.Bit).Value = false; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in blnMainPension is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnMainPension", SqlDbType.Bit).Value = vdrPortalPayPensionFund.blnMainPension;
                }

                //Check whether blnEmployeePercentage is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("blnEmployeePercentage"))
                {                    
                    //Add the parameter, if condition required because if data in blnEmployeePercentage is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnEmployeePercentage", SqlDbType.Bit).Value = false; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in blnEmployeePercentage is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnEmployeePercentage", SqlDbType.Bit).Value = vdrPortalPayPensionFund.blnEmployeePercentage;
                }

                //Check whether blnEmployerPercentage is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("blnEmployerPercentage"))
                {                    
                    //Add the parameter, if condition required because if data in blnEmployerPercentage is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnEmployerPercentage", SqlDbType.Bit).Value = false; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in blnEmployerPercentage is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnEmployerPercentage", SqlDbType.Bit).Value = vdrPortalPayPensionFund.blnEmployerPercentage;
                }

                //Check whether dblEePercent is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("dblEePercent"))
                {                    
                    //Add the parameter, if condition required because if data in dblEePercent is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblEePercent", SqlDbType.Float).Value = 0d; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in dblEePercent is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblEePercent", SqlDbType.Float).Value = vdrPortalPayPensionFund.dblEePercent;
                }

                //Check whether dblErPercent is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("dblErPercent"))
                {                    
                    //Add the parameter, if condition required because if data in dblErPercent is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblErPercent", SqlDbType.Float).Value = 0d; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in dblErPercent is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblErPercent", SqlDbType.Float).Value = vdrPortalPayPensionFund.dblErPercent;
                }

                //Check whether blnLimites is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("blnLimites"))
                {                    
                    //Add the parameter, if condition required because if data in blnLimites is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnLimites", SqlDbType.Bit).Value = false; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in blnLimites is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnLimites", SqlDbType.Bit).Value = vdrPortalPayPensionFund.blnLimites;
                }

                //Check whether blnEmployerPaysEeNIRebate is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("blnEmployerPaysEeNIRebate"))
                {                    
                    //Add the parameter, if condition required because if data in blnEmployerPaysEeNIRebate is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnEmployerPaysEeNIRebate", SqlDbType.Bit).Value = false; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in blnEmployerPaysEeNIRebate is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnEmployerPaysEeNIRebate", SqlDbType.Bit).Value = vdrPortalPayPensionFund.blnEmployerPaysEeNIRebate;
                }

                //Check whether dblEePensionablePay is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("dblEePensionablePay"))
                {                    
                    //Add the parameter, if condition required because if data in dblEePensionablePay is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblEePensionablePay", SqlDbType.Float).Value = 0d; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in dblEePensionablePay is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblEePensionablePay", SqlDbType.Float).Value = vdrPortalPayPensionFund.dblEePensionablePay;
                }

                //Check whether dblErPensionablePay is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("dblErPensionablePay"))
                {                    
                    //Add the parameter, if condition required because if data in dblErPensionablePay is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblErPensionablePay", SqlDbType.Float).Value = 0d; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in dblErPensionablePay is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@dblErPensionablePay", SqlDbType.Float).Value = vdrPortalPayPensionFund.dblErPensionablePay;
                }

                //Check whether BlnAEPension is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("BlnAEPension"))
                {                    
                    //Add the parameter, if condition required because if data in BlnAEPension is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@BlnAEPension", SqlDbType.Bit).Value = false; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in BlnAEPension is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@BlnAEPension", SqlDbType.Bit).Value = vdrPortalPayPensionFund.BlnAEPension;
                }

                //Check whether lngFKPaymentSource is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("lngFKPaymentSource"))
                {                    
                    //Add the parameter, if condition required because if data in lngFKPaymentSource is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngFKPaymentSource", SqlDbType.Int).Value = 0; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in lngFKPaymentSource is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngFKPaymentSource", SqlDbType.Int).Value = vdrPortalPayPensionFund.lngFKPaymentSource;
                }

                //Check whether blnSalaryExchange is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("blnSalaryExchange"))
                {                    
                    //Add the parameter, if condition required because if data in blnSalaryExchange is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).Value = false; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in blnSalaryExchange is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).Value = vdrPortalPayPensionFund.blnSalaryExchange;
                }

                //Check whether lngFKAEGroup is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("lngFKAEGroup"))
                {                    
                    //Add the parameter, if condition required because if data in lngFKAEGroup is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngFKAEGroup", SqlDbType.Int).Value = 0; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in lngFKAEGroup is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@lngFKAEGroup", SqlDbType.Int).Value = vdrPortalPayPensionFund.lngFKAEGroup;
                }

                //Check whether blnERNISavingIncluded is required to be set to DB Null
                if (vdrPortalPayPensionFund.IsNull("blnERNISavingIncluded"))
                {                    
                    //Add the parameter, if condition required because if data in blnERNISavingIncluded is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnERNISavingIncluded", SqlDbType.Bit).Value = false; ;                   
                }
                else
                {       
                    //Add the parameter, if condition required because if data in blnERNISavingIncluded is null and we manipulate the variable instead an error wll occur
                    rcmd.Parameters.Add("@blnERNISavingIncluded", SqlDbType.Bit).Value = vdrPortalPayPensionFund.blnERNISavingIncluded;
                }

            }

            catch (SqlException SQL_exp)
            {
                blnParameterSet = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnParameterSet = false;
                throw exp;
            }

            // Always true when it returns. Any failure reaches the caller as an exception, so
            // callers cannot expect a false result.
            return blnParameterSet;


        }


    }
}
