/*
 * Validates a pension export group in two overloads, one for a dataset row and one for a
 * list-table object, each giving a bool and using a message list passed by ref; any exception is
 * rethrown.
 */
using System;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN 
{
    public class clsPensionExportGroupValidate 
    {
        #region Public Methods
        /// <summary>
        /// Returns true for any row; neither the row nor the message list is read.
        /// </summary>
        public bool ValidatePensionExportGroup(dstPensionExportGroup.tblPensionExportGroupRow vdrPensionExportGroup, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnReturn = true;
            try { 
            }
            catch (System.Data.SqlClient.SqlException edaSqlExecption)
            {
                blnReturn = false;
                throw (edaSqlExecption);
            }
            catch (Exception e)
            {
                blnReturn = false;
                throw (e);
            }

            return blnReturn;
        }

        /// <summary>
        /// Returns false only when the list already holds at least one message on entry, so earlier
        /// checks on that list decide the result; a null list makes Count throw, and the exception
        /// is rethrown.
        /// </summary>
        public bool ValidatePensionExportGroup(IXVENOR.Lists.Table.PensionExportGroup vobjPensionExportGroup, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnReturn = true;
            try { 
                // Validation

                if (rlsBLLMessage.Count > 0) {
                    blnReturn = false;
                }

            } catch (System.Data.SqlClient.SqlException edaSqlExecption) {

                blnReturn = false;
                throw (edaSqlExecption);

            } catch (Exception e) {

                blnReturn = false;
                throw (e);
            }
            return blnReturn;
        }
        #endregion 
    }
}
