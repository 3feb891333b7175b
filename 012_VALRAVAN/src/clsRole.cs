using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    public class clsRole
    {
        //Business Logic Layer Default Methods...
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstRole.tblRoleRow rdrRole)
        {
            // This method either returns true or throws, since every catch rethrows; false is
            // never returned.
            bool blnReturnValue = true; //Initialize return value...
            try
            {
                // New roles start with an empty name rather than null, so validation sees a value
                // it can test.
                rdrRole.strRole = "";
                // Invoicing permission starts at the zero value of its enumeration.
                rdrRole.lngenmInvoicingPermissions = 0;
                // A new role is not deletable unless the caller sets it.
                rdrRole.blnDeletable = false;
                rdrRole.lngFKRolePreviousYear = 0; //Foreign Key can not be null..
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                // Every catch in this class rethrows, so callers get the exception rather than a
                // false return value.
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //Business Logic Layer Selection Methods...
        //**********************************************************************************
        //Select a specific row from the database table...
        public bool GetRoleRow(int vintPK, ref IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable rdtRole)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // Fills the caller's table through ref; the result comes from the data layer, and
                // any exception is rethrown instead of being turned into false.
                blnReturnValue = dalRole.SelectRow(vintPK, ref rdtRole);
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        public bool GetRoleRow(int vintPK, ref List<Role> rlsRole)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // Same lookup, filling a list of Role objects instead of a typed table.
                blnReturnValue = dalRole.SelectRow(vintPK, ref rlsRole);
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //**********************************************************************************
        //Select all row from the database table...
        public bool GetRoleRows(ref IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable rdtRole)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // Loads every role into the caller's table.
                blnReturnValue = dalRole.SelectRows(ref rdtRole);
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        public bool GetRoleRows(ref List<Role> rlsRole)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // Loads every role into the caller's list.
                blnReturnValue = dalRole.SelectRows(ref rlsRole);
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //Business Logic Layer Deletion Methods...
        //**********************************************************************************
        //Delete a specific row from the database table...
        public bool DeleteRoleRow(int vintPK)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // Deletes by primary key without running validation or looking at blnDeletable.
                blnReturnValue = dalRole.DeleteRow(vintPK);
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //**********************************************************************************
        //Delete all rows in the table...
        public bool DeleteRoleRows()
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // Removes every role in the table, with no filter and no validation.
                blnReturnValue = dalRole.DeleteRows();
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //Business Logic Layer Insertion Methods...
        //**********************************************************************************
        //Add a new row to the database table...
        public bool InsertRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole, ref int rintPKRowJustInserted, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            clsRoleValidate blValidate = new clsRoleValidate();
            try
            {
                // Validation runs before any database work; when it fails the data layer is never
                // called, false is returned and the reasons are left in rlsBLLMessage for the
                // caller to show.
                if (blValidate.ValidateRole(vdrRole, ref rlsBLLMessage))
                {
                    // rintPKRowJustInserted receives the new key from the data layer only when
                    // validation passes.
                    blnReturnValue = dalRole.InsertRow(vdrRole, ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturnValue = false;
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        public bool InsertRow(Role vobjRole, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            clsRoleValidate blValidate = new clsRoleValidate();
            try
            {
                // The object overload follows the same rule: nothing is written unless
                // ValidateRole passes, and the messages list carries the reasons.
                if (blValidate.ValidateRole(vobjRole, ref rlsBLLMessage))
                {
                    blnReturnValue = dalRole.InsertRow(vobjRole, ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturnValue = false;
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //**********************************************************************************
        //As part of a transactions, Add a new row to the database table...
        public bool InsertRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole, ref int rintPKRowJustInserted, 
            ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            clsRoleValidate blValidate = new clsRoleValidate();
            try
            {
                // A failed validation returns false without touching the transaction, so the
                // caller decides whether to roll back or go on.
                if (blValidate.ValidateRole(vdrRole, ref rlsBLLMessage))
                {
                    // The connection and transaction belong to the caller; this method only uses
                    // them and does not open, commit or close them.
                    blnReturnValue = dalRole.InsertRow(vdrRole, ref rintPKRowJustInserted, 
                        ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturnValue = false;
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        public bool InsertRow(Role vobjRole, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, 
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            clsRoleValidate blValidate = new clsRoleValidate();
            try
            {
                // Validation comes first here too, so an invalid role leaves the caller's
                // transaction untouched.
                if (blValidate.ValidateRole(vobjRole, ref rlsBLLMessage))
                {
                    // The caller owns rcnn and rtrn and must commit or roll back after this
                    // returns.
                    blnReturnValue = dalRole.InsertRow(vobjRole, ref rintPKRowJustInserted, 
                        ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturnValue = false;
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //Business Logic Layer Update Methods...
        //**********************************************************************************
        //update a row in the database table...
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            clsRoleValidate blValidate = new clsRoleValidate();
            try
            {
                // An update is only sent after the row passes the same validation as an insert, so
                // edits cannot store values an insert would refuse.
                if (blValidate.ValidateRole(vdrRole, ref rlsBLLMessage))
                {
                    blnReturnValue = dalRole.UpdateRow(vdrRole);
                }
                else
                {
                    blnReturnValue = false;
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        public bool UpdateRow(Role vobjRole, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            clsRoleValidate blValidate = new clsRoleValidate();
            try
            {
                // The object overload applies the same validation before updating.
                if (blValidate.ValidateRole(vobjRole, ref rlsBLLMessage))
                {
                    blnReturnValue = dalRole.UpdateRow(vobjRole);
                }
                else
                {
                    blnReturnValue = false;
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //**********************************************************************************
        //As part of a transactions, update a row in the database table...
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole, 
            ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            clsRoleValidate blValidate = new clsRoleValidate();
            try
            {
                // On failed validation nothing is sent through the caller's transaction and false
                // is returned.
                if (blValidate.ValidateRole(vdrRole, ref rlsBLLMessage))
                {
                    // Runs on the caller's connection and transaction; committing or rolling back
                    // stays with the caller.
                    blnReturnValue = dalRole.UpdateRow(vdrRole, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturnValue = false;
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        public bool UpdateRow(Role vobjRole, ref List<clsBLLMessage> rlsBLLMessage, 
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            clsRoleValidate blValidate = new clsRoleValidate();
            try
            {
                // Validate before updating inside the caller's transaction.
                if (blValidate.ValidateRole(vobjRole, ref rlsBLLMessage))
                {
                    // The caller keeps ownership of rcnn and rtrn.
                    blnReturnValue = dalRole.UpdateRow(vobjRole, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturnValue = false;
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //Business Logic Layer Save Methods...
        //**********************************************************************************
        //*Save, add a row if it doesn’t exist, update if it does...
        public bool SaveRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturnValue = true; //Initialize return value...
            try
            {
                // A primary key above zero marks a row that already exists, so it is updated; zero
                // or a negative key is treated as new and inserted. Rows prepared by
                // SetRowDefaults carry no key value from it, so the key that reaches this test is
                // whatever the row was given before the call.
                if (vdrRole.lngPKRole > 0)
                {
                    blnReturnValue = UpdateRow(vdrRole, ref rlsBLLMessage);
                }
                else
                {
                    // Only this branch hands rintPKRowJustInserted on, so after an update the
                    // caller's value is left as it was passed in.
                    blnReturnValue = InsertRow(vdrRole, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        public bool SaveRow(Role vobjRole, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturnValue = true; //Initialize return value...
            try
            {
                // Same rule as the row overload: lngPKRole above zero updates, zero or below
                // inserts, and only the insert path passes on rintPKRowJustInserted.
                if (vobjRole.lngPKRole > 0)
                {
                    blnReturnValue = UpdateRow(vobjRole, ref rlsBLLMessage);
                }
                else
                {
                    blnReturnValue = InsertRow(vobjRole, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //**********************************************************************************
        //*As part of a transactions, Save, add a row if it doesn’t exist, update if it does...
        public bool SaveRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole, ref int rintPKRowJustInserted, 
            ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturnValue = true; //Initialize return value...
            try
            {
                // Same insert-or-update rule, but both branches go through the caller's connection
                // and transaction, so a failure here can be rolled back together with the caller's
                // other work.
                if (vdrRole.lngPKRole > 0)
                {
                    blnReturnValue = UpdateRow(vdrRole, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturnValue = InsertRow(vdrRole, ref rintPKRowJustInserted, ref rlsBLLMessage, 
                        ref rcnn, ref rtrn);
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        public bool SaveRow(Role vobjRole, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, 
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturnValue = true; //Initialize return value...
            try
            {
                // Same insert-or-update rule as the row overload, run inside the caller's
                // transaction.
                if (vobjRole.lngPKRole > 0)
                {
                    blnReturnValue = UpdateRow(vobjRole, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturnValue = InsertRow(vobjRole, ref rintPKRowJustInserted, ref rlsBLLMessage, 
                        ref rcnn, ref rtrn);
                }
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //Code for Foreign Key GetRows method...
        public bool GetRowsByFKRolePreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable rdtRole)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // Fills the table with roles whose link to last year's role equals vintFK.
                blnReturnValue = dalRole.SelectByFKRolePreviousYear(vintFK, ref rdtRole);
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //Code for Enum Constraint GetRows method...
        public bool GetRowsByEnumInvoicingPermissions(int venm, ref IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable rdtRole)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // venm is compared against the stored invoicing permission value, passed as an
                // int.
                blnReturnValue = dalRole.SelectByEnumInvoicingPermissions(venm, ref rdtRole);
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
        //Code for Foreign Key DeleteRows method...
        public bool DeleteRowsByFKRolePreviousYear(int vintFK)
        {
            bool blnReturnValue = true; //Initialize return value...
            clsDALRole dalRole = new clsDALRole();
            try
            {
                // Deletes every role linked to the given previous-year role, without validation or
                // a blnDeletable check.
                blnReturnValue = dalRole.DeleteByFKRolePreviousYear(vintFK);
            }
            catch (SqlException er)
            {
                blnReturnValue = false; //Return that there was an error...
                throw er;
            }
            catch (Exception ex)
            {
                blnReturnValue = false; //Return that there was an error...
                throw ex;
            }
            return blnReturnValue; //return function result...
        }
    }
}
