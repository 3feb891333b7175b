/*
===========================================================================
  File:         clsEmployeeExport.cs

  Summary:      This clsBLL business logic allows defining TALMEVIK rules for validating an employee
                before export functionality.
===========================================================================
*/
using System;
using System.Collections.Generic;
using System.Web;
namespace VALRAVAN
{
    public partial class clsEmployee
    {

        public partial class clsEmployeeExport : clsExport.clsExportFilefromList
        {

            /// <summary>
            /// BLL Rules - Validate Fields
            /// </summary>
            /// <param name="strFieldName"></param>
            /// <param name="strFieldValue"></param>
            /// <param name="rlsMessage"></param>
            /// <returns></returns>
            public override bool ValidateField(string strFieldName, string strFieldValue, ref List<GalneRen.Generic.clsMessage> rlsMessage)
            {
                // No field rules are applied yet, so every field passes validation.
                bool blnReturn = true;

                clsEmployeeValidate objEmployeeValidate = new clsEmployeeValidate();

                try
                {
                }
                catch (Exception ex)
                {
                    throw ex;
                }

                return blnReturn;
            }

            public override bool CreateCSVFile(string vstrColumnHeaders, string vstrData, string vstrPath, string vstrFileName,
                                   string vstrCompanyName, bool vblnAppend, ref List<GalneRen.Generic.clsMessage> rlsMessage)
            {
                bool blnSuccess = true;

                try
                {
                    // Whatever name and append flag are passed in, the output always goes to
                    // Employee.csv in append mode, so repeated exports add rows to the same file.
                    // The base call's result is returned to the caller.
                    vstrFileName = "Employee.csv";
                    vblnAppend = true;
                    //Call generic function
                    blnSuccess = base.CreateCSVFile(vstrColumnHeaders, vstrData, vstrPath, vstrFileName,
                                   vstrCompanyName, vblnAppend, ref rlsMessage);
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                return blnSuccess;
            }

        }
    }
}
