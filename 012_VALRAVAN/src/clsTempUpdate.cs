using System;
using System.Collections.Generic;
using System.Linq;
using IXVENOR;
using IXVENOR.Datasets;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using GalneRen.Payroll;

namespace VALRAVAN
{
    public class clsTempUpdate
    {
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow  rdrTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: SetRowDefaults() : ";

            bool blnSubReturn = true;

            try
            {
                rdrTempUpdate.lngWFKTempUpdate = 0;
                rdrTempUpdate.lngWebPrimaryKey = 0;
                rdrTempUpdate.strTableName  = "";
                rdrTempUpdate.strFieldName  = "";
                rdrTempUpdate.strNewValue  = "";
                rdrTempUpdate.strOldValue  = "";
                rdrTempUpdate.strCreatedByUser  = "";
                rdrTempUpdate.dtmCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE ;
                rdrTempUpdate.lngenmRowState = 0;
                rdrTempUpdate.strDataType  = "";
                rdrTempUpdate.lngenmUpdateState = 0;
                rdrTempUpdate.lngenmProcessState = 0;
                rdrTempUpdate.lngWFKCompany  = 0;
                rdrTempUpdate.strParentName  = "";
                rdrTempUpdate.lngParentWebPrimaryKey = 0;
                rdrTempUpdate.strID  = "";
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }
            // Return the sub, function value
            return blnSubReturn;
        }

        public bool GetTempUpdateRow(int vintPK, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetTempUpdateRow() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                // Check to see if a database record is present with the primary key
                blnSubReturn = clsDALTempUpdate.SelectRow(vintPK, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public bool GetTempUpdateRows(ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetTempUpdateRows() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {

                // Check to see if a database record is present with the primary key
                blnSubReturn = clsDALTempUpdate.SelectRows(ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;

            }

            return blnSubReturn;

        }
        public bool DeleteTempUpdateRow(int vintPK )
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: DeleteTempUpdateRow() : ";
            // This function attempts to remove the row from the database passed in as a "data row" parameter

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
            // Delete the row 
            blnSubReturn = clsDALTempUpdate.DeleteRow(vintPK);

            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public bool DeleteTempUpdateRows()
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: DeleteTempUpdateRows() : ";

            // This function attempts to remove all the rows from the database table.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                // Delete all the rows
                blnSubReturn = clsDALTempUpdate.DeleteRows();

            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;

        }

        public bool InsertRow(
            IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate,
            ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: InsertRow() : ";

            // This function inserts a new row into the database, allowing the engine to work out which 
            // PK was actually created

            // The "ref" keyword has been put in place because in the business logic we actually pass in the PK by REFERENCE so that it can be returned back through the UI.


            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();

            clsTempUpdateValidate clsTempUpdateValidate = new clsTempUpdateValidate();

            try
            {
                if (clsTempUpdateValidate.ValidateTempUpdate(vdrTempUpdate, ref rlsBLLMessage))
                {
                    // Copy the data over to the database object. i.e. this copies the new DataRow data over to the Database object so that
                    // it can be inserted into the database. The PK column is returned as this is auto generated by the database engine.
                    // N.B. The PK is passed to it BY REFERENCE so that we can access it in the business object.

                    //Just before inserting an individual table, we need to check that the GUID is populated..
                    //if it is not populated, it needs to be generated
                    InsertTempUpdateGuid(ref vdrTempUpdate);

                    blnSubReturn = clsDALTempUpdate.InsertRow(vdrTempUpdate, ref rintPKRowJustInserted);
                }
                else
                {
                    //Validation failed!
                    blnSubReturn = false;
                }

            }

            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;

            }

            return blnSubReturn;
        }

        public bool InsertRow(
            IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: InsertRow() : ";

            // This function inserts a new row into the database, allowing the engine to work out which
            // PK was actually created

            // The "ref" keyword has been put in place because in the business logic we actually pass in the PK by REFERENCE so that it can be returned back through the UI.


            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();

            clsTempUpdateValidate clsTempUpdateValidate = new clsTempUpdateValidate();

            try
            {

                if (clsTempUpdateValidate.ValidateTempUpdate(vdrTempUpdate, ref rlsBLLMessage))
                {
                    // Copy the data over to the database object. i.e. this copies the new DataRow data over to the Database object so that
                    // it can be inserted into the database. The PK column is returned as this is auto generated by the database engine.
                    // N.B. The PK is passed to it BY REFERENCE so that we can access it in the business object.

                    //Just before inserting an individual table, we need to check that the GUID is populated..
                    //if it is not populated, it needs to be generated
                    InsertTempUpdateGuid(ref vdrTempUpdate);

                    blnSubReturn = clsDALTempUpdate.InsertRow(vdrTempUpdate, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    //Validation failed!
                    blnSubReturn = false;
                }

            }

            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;

            }

            return blnSubReturn;
        }

        public bool UpdateRow(

            IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate, ref List<clsBLLMessage> rlsBLLMessage)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: UpdateRow() : ";

            // This function will validate and then update a data row passed in.

            bool blnSubReturn = true;

            // Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();
            clsTempUpdateValidate clsTempUpdateValidate = new clsTempUpdateValidate();
            try
            {
                if (clsTempUpdateValidate.ValidateTempUpdate(vdrTempUpdate, ref rlsBLLMessage))
                {
                    blnSubReturn = clsDALTempUpdate.UpdateRow(vdrTempUpdate);
                }
                else
                {
                    //Validation failed!
                    blnSubReturn = false;
                }
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;

            }

            return blnSubReturn;
        }

        public bool UpdateRow(

            IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: UpdateRow() : ";

            // This function will validate and then update a data row passed in, within the given connection and transaction.

            bool blnSubReturn = true;

            // Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();
            clsTempUpdateValidate clsTempUpdateValidate = new clsTempUpdateValidate();

            try
            {
                if (clsTempUpdateValidate.ValidateTempUpdate(vdrTempUpdate, ref rlsBLLMessage))
                {
                    blnSubReturn = clsDALTempUpdate.UpdateRow(vdrTempUpdate, ref rcnn, ref rtrn);
                }
                else
                {
                    //Validation failed!
                    blnSubReturn = false;
                }

            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;

            }

            return blnSubReturn;
        }

        public bool SaveRow(
           IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate,
           ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: SaveRow() : ";

            //This swaps between inserts and updates based on whether the PK is > 0
            //This also allows us to get the PK of a newly inserted record back for the UI

            //InsertRow has been built to accept ref parameters so that the PK of a potential new record can be returned.

            bool blnSubReturn = true;

            try
            {
                if (vdrTempUpdate.lngPKTempUpdate > 0)
                {
                    blnSubReturn = UpdateRow(vdrTempUpdate, ref rlsBLLMessage);
                }
                else
                {
                    blnSubReturn = InsertRow(vdrTempUpdate, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public bool SaveRow(
           IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: SaveRow() : ";

            //This swaps between inserts and updates based on whether the PK is > 0
            //This also allows us to get the PK of a newly inserted record back for the UI

            //InsertRow has been built to accept ref parameters so that the PK of a potential new record can be returned.

            bool blnSubReturn = true;

            try
            {
                if (vdrTempUpdate.lngPKTempUpdate > 0)
                {
                    blnSubReturn = UpdateRow(vdrTempUpdate, ref rlsBLLMessage, ref rcnn, ref rtrn);

                }
                else
                {
                    blnSubReturn = InsertRow(vdrTempUpdate, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;

        }

        public bool GetRowsByWFKTempUpdate(long vlngWFK, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetRowsByWFKTempUpdate() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.SelectByWFKTempUpdate(vlngWFK, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }
        public bool GetRowsByWFKCompany(long vlngWFK, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetRowsByWFKCompany() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.SelectByWFKCompany(vlngWFK, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;

        }
        public bool GetRowsByEnumRowState(int venm, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetRowsByEnumRowState() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.SelectByEnumRowState(venm, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;

        }
        public bool GetRowsByEnumUpdateState(int venm, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetRowsByEnumUpdateState() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.SelectByEnumUpdateState(venm, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;

        }
        public bool GetRowsByEnumProcessState(int venm, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetRowsByEnumProcessState() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.SelectByEnumProcessState(venm, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;

        }

        public bool DeleteRowsByWFKTempUpdate(long vlngWFK)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: DeleteRowsByWFKTempUpdate() : ";

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.DeleteByWFKTempUpdate(vlngWFK);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }
        public bool DeleteRowsByWFKCompany(long vlngWFK)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: DeleteRowsByWFKCompany() : ";

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.DeleteByWFKCompany(vlngWFK);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;

        }
        public bool GetTempUpdateRowsByenmProcessState(GalneRen.Payroll.Enums.SyncProcessState lngenmTempUpdateProcessState, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetTempUpdateRowsByenmProcessState() : ";

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.SelectTempUpdateRowsByenmProcessState(lngenmTempUpdateProcessState, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }
        public bool GetTempUpdateRowsByenmProcessStateAndParent(string strParent, long lngParentWebPrimaryKey, GalneRen.Payroll.Enums.SyncProcessState lngenmTempUpdateProcessState, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetTempUpdateRowsByenmProcessStateAndParent() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.SelectTempUpdateRowsByenmProcessStateAndParent(strParent, lngParentWebPrimaryKey, lngenmTempUpdateProcessState, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }
        public bool GetTempUpdateRowsByenmProcessStateAndWFKCompany(int lngWFKCompany, int lngenmTempUpdateProcessState, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate, ref List<clsBLLMessage> rlsMessage)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetTempUpdateRowsByenmProcessStateAndWFKCompany() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();

            try
            {
                //Check whether the company has synchronised this data with the portal
                //if so, log an error and refuse to sync this company again.

                if (clsCompany.IsCompanyAlreadyMigratedForPortalSynchroniseByWPK(lngWFKCompany, ref rlsMessage))
                    return false;

                blnSubReturn = clsDALTempUpdate.SelectTempUpdateRowsByenmProcessStateAndWFKCompany(lngWFKCompany, (GalneRen.Payroll.Enums.SyncProcessState)lngenmTempUpdateProcessState, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }
        public bool GetTempUpdateRowsByenmProcessStateAndWFKCompany(int lngWFKCompany, GalneRen.Payroll.Enums.SyncProcessState lngenmTempUpdateProcessState, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate, ref List<clsBLLMessage> rlsMessage)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: GetTempUpdateRowsByenmProcessStateAndWFKCompany() : ";

            // This function attempts to pull out data held in the database and stores it in memory so that our accessor, mutators can use this data.

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();

            try
            {
                //Check whether the company has synchronised this data with the portal
                //if so, log an error and refuse to sync this company again.

                if (clsCompany.IsCompanyAlreadyMigratedForPortalSynchroniseByWPK(lngWFKCompany, ref rlsMessage))
                    return false;

                blnSubReturn = clsDALTempUpdate.SelectTempUpdateRowsByenmProcessStateAndWFKCompany(lngWFKCompany, lngenmTempUpdateProcessState, ref rdtTempUpdate);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public bool UpdateTempUpdateState(int vlngPKTempUpdate, GalneRen.Payroll.Enums.SyncState vlngenmTempUpdateState)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: UpdateTempUpdateState() : ";

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.UpdateTempUpdateState(vlngPKTempUpdate, vlngenmTempUpdateState);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public bool UpdateTempUpdateProcessState(int vlngPKTempUpdate, GalneRen.Payroll.Enums.SyncProcessState vlngenmTempUpdateProcessState)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: UpdateTempUpdateProcessState() : ";

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.UpdateTempUpdateProcessState(vlngPKTempUpdate, vlngenmTempUpdateProcessState);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public bool UpdateTempUpdateProcessStateByWFKTempUpdate(int vlngWFKTempUpdate, GalneRen.Payroll.Enums.SyncProcessState vlngenmTempUpdateProcessState)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: UpdateTempUpdateProcessStateByWFKTempUpdate() : ";

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.UpdateTempUpdateProcessStateByWFKTempUpdate(vlngWFKTempUpdate, vlngenmTempUpdateProcessState);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public bool UpdateTempUpdateProcessStateFromStringOfPKs(string strListOfPKTempUpdate, GalneRen.Payroll.Enums.SyncProcessState vlngenmTempUpdateProcessState)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: UpdateTempUpdateProcessStateFromStringOfPKs() : ";

            bool blnSubReturn = true;

            //Create the necessary class objects
            clsDALTempUpdate clsDALTempUpdate = new clsDALTempUpdate();


            try
            {
                blnSubReturn = clsDALTempUpdate.UpdateTempUpdateProcessStateFromStringOfPKs(strListOfPKTempUpdate, vlngenmTempUpdateProcessState);
            }
            catch (SqlException err)
            {
                blnSubReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public bool ProcessTempUpdateRecord(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow drTempUpdate
            , ref List<clsBLLMessage> rlsBLLMessage)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: ProcessTempUpdateRecord() : ";

            bool blnSubReturn = false;

            string strLocalDBTableName = "";
            string strLocalDBFieldName = drTempUpdate.strFieldName;
            string strLocalDBValue = drTempUpdate.strNewValue;


            string strSQLupdate = "";


            clsDALDynamicSQL clsDALDynamicSQL = new clsDALDynamicSQL();

            try
            {
                //First, convert any values stored on the web to local data

                clsConversion.GetLocalDBFieldNameAndValueForUpdate(ref strLocalDBFieldName, ref strLocalDBValue, ref rlsBLLMessage);

                ConvertDateTimeToUKFriendlyFormat(drTempUpdate.strDataType, ref strLocalDBValue);

                strLocalDBTableName = GetTableNameForLocalDB(drTempUpdate);

                long lngWebPrimaryKey = GetWebPrimaryKeyForLocalDB(drTempUpdate);


                strSQLupdate = GalneRen.Generic.clsString.GetUpdateString(strLocalDBTableName, strLocalDBFieldName, strLocalDBValue, lngWebPrimaryKey, drTempUpdate.strDataType, "lngWPK");

                //Now we have the update string, we can update the local database

                if (clsDALDynamicSQL.UpdateRow(strSQLupdate) == false)
                {
                    rlsBLLMessage.Add(new clsBLLMessage("Unable to update " + drTempUpdate.strTableName + "." + strLocalDBFieldName + " with value " + strLocalDBValue, clsEnum.enmMessageType.Critical));
                    blnSubReturn = false;
                }
                else
                {
                    //Process any special cases
                    blnSubReturn = ProcessTempUpdateSpecialCases(drTempUpdate, strLocalDBFieldName, strLocalDBValue, ref rlsBLLMessage);
                }


            }
            catch (Exception err) when (err is SqlException || err is ArgumentException)
            {
                blnSubReturn = false;
                rlsBLLMessage.Add(new clsBLLMessage(err.Message + " Unable to update " + drTempUpdate.strTableName + "." + strLocalDBFieldName + " with value " + strLocalDBValue, clsEnum.enmMessageType.Critical));
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        private string GetTableNameForLocalDB(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow drTempUpdate)
        {
            if (drTempUpdate.strTableName == "tblCompanySetting")
                return "tblCompany";
            else
                return drTempUpdate.strTableName;
        }

        private long GetWebPrimaryKeyForLocalDB(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow drTempUpdate)
        {
            if (drTempUpdate.strTableName == "tblCompanySetting")
                return Convert.ToInt64(drTempUpdate.lngWFKCompany);
            else
                return drTempUpdate.lngWebPrimaryKey;
        }

        private void ConvertDateTimeToUKFriendlyFormat(string strDataType, ref string strNewValue)
        {
            if (strDataType.ToUpper().Contains("DATETIME"))
                strNewValue = clsConversion.GetUKRegionalDateForSQL(Convert.ToDateTime(strNewValue));
        }
        public bool ProcessTempUpdateSpecialCases(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow drTempUpdate
            , string strFieldName
            , string strNewValue
            , ref List<clsBLLMessage> rlsBLLMessage)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: ProcessTempUpdateSpecialCases() : ";

            bool blnSubReturn = true;
            string strSQLupdate = "";

            clsDALDynamicSQL clsDALDynamicSQL = new clsDALDynamicSQL();

            try
            {
                if (clsConversion.GetLocalDBFieldNameAndValueForSpecialCases(ref strFieldName, ref strNewValue))
                {
                    //A simple update keyed on the foreign key is enough here.

                    strSQLupdate = GalneRen.Generic.clsString.GetUpdateString(drTempUpdate.strTableName, strFieldName, strNewValue, drTempUpdate.lngWebPrimaryKey, drTempUpdate.strDataType, "lngFK");

                    //Now we have the update string, we can update the local database
                    blnSubReturn = clsDALDynamicSQL.UpdateRow(strSQLupdate);
                }
                else if (clsPayHistory.IsPayHistoryFieldLinkedToEmployee(drTempUpdate.strTableName, strFieldName))
                {
                    //We need to read in a payhistory record (payments are transposed on the associated web site and sent through by payhistory!)

                    if (clsPayHistory.SavePayHistoryFromTempUpdateRecord(drTempUpdate, strFieldName, strNewValue, ref strSQLupdate, ref rlsBLLMessage))
                    {
                        //Now we have the update string, we can update the local database; a new pay history row leaves none
                        blnSubReturn = strSQLupdate == "" || clsDALDynamicSQL.UpdateRow(strSQLupdate);
                    }
                    else
                    {
                        blnSubReturn = false;
                    }
                }
                if (blnSubReturn == false)
                {
                    rlsBLLMessage.Add(new clsBLLMessage("Unable to update " + drTempUpdate.strTableName + "." + strFieldName + " with value " + strNewValue, clsEnum.enmMessageType.Critical));
                }
            }
            catch (SqlException err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;
                rlsBLLMessage.Add(new clsBLLMessage(err.InnerException +
                    " Unable to update " + drTempUpdate.strTableName +
                    "." + strFieldName + " with value " + strNewValue,
                    clsEnum.enmMessageType.Critical));
            }
            catch (Exception err)
            {
                // Stop the method from completing successfully
                blnSubReturn = false;

                // Re-throw the error so that it happens in the application, not just the business layer (This function)
                throw err;
            }

            return blnSubReturn;
        }

        public void InsertTempUpdateGuid(ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: InsertTempUpdateGuid() : ";

            //Before any new tblTempUpdateRow is sent to the server, a GUID needs to be inserted into the row to make it unique
            //It is not enough to use primary key, as there are a few situations where rows would otherwise be overwritten.
            //Namely; sending data to the Gateway (or back) which could have the same PK by accidental coincidence - eg; payslips.
            try
            {
                try
                {
                    //Has the guid been created already..
                    if (String.IsNullOrEmpty(vdrTempUpdate.strID))
                    {
                        //Set the guid..
                        vdrTempUpdate.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (InvalidCastException)
                {
                    //Has the GUID been cast to the wrong type? .. Create a GUID anyway.. It shouldn't get here,
                    //but do it anyway in case of invalid cast
                    vdrTempUpdate.strID = Guid.NewGuid().ToString();
                }

            }
            catch (Exception)
            {
                //General catch.
                throw;
            }
        }

        public void InsertTempUpdateGuid(ref IXVENOR.Lists.Table.TempUpdate vobjTempUpdate)
        {
            const string metstrSourceName = "Class Name: clsTempUpdate, Method Name: InsertTempUpdateGuid() : ";

            //Before any new tblTempUpdateRow is sent to the server, a GUID needs to be inserted into the row to make it unique
            //It is not enough to use primary key, as there are a few situations where rows would otherwise be overwritten.
            //Namely; sending data to the Gateway (or back) which could have the same PK by accidental coincidence - eg; payslips.
            try
            {
                try
                {
                    //Has the guid been created already..
                    if (String.IsNullOrEmpty(vobjTempUpdate.strID))
                    {
                        //Set the guid..
                        vobjTempUpdate.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (InvalidCastException)
                {
                    //Has the GUID been cast to the wrong type? .. Create a GUID anyway.. It shouldn't get here,
                    //but do it anyway in case of invalid cast
                    vobjTempUpdate.strID = Guid.NewGuid().ToString();
                }

            }
            catch (Exception)
            {
                //General catch.
                throw;
            }
        }
    }
}
