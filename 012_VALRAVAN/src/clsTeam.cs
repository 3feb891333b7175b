using System;
using System.Collections.Generic;

namespace VALRAVAN
{
    /// <summary>
    /// Business layer for team rows. Every public method returns the data access layer's result, or
    /// false when validation fails, and passes any exception on to the caller instead of handling
    /// it.
    /// </summary>
    public class clsTeam
    {
        public bool GetTeamRowsOrderByTeamName(ref IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnSuccess = true;
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
            try
            { blnSuccess = objDALTeam.SelectRowsOrderByTeamName(ref rdtTeam); }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                // Rethrowing with "throw SQLexc" resets the stack trace to this method, so the UI
                // sees this line as the origin. Setting blnSuccess to false has no effect because
                // the method exits by the throw.
                throw SQLexc;
            }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc;
            }
            // Reached only when no exception occurred, so this returns the result of
            // SelectRowsOrderByTeamName as it came.
            return blnSuccess;
        }
        /// <summary>
        /// This accepts a PK value and returns a value. The method instantiates a temporary dataset using the Get method and returns the value from the first and only row in the dataset. 
        /// </summary>
        public static string GetTeamNameForPK(int vintPKTeam)
        {
            VALRAVAN.clsTeam objBLL = new VALRAVAN.clsTeam();
            IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable dtTable = new IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable();
            string strReturnResult = "";
            try
            {
                // dtTable is newly created here, so it is empty before the select, as GetTeamRow
                // expects. Row 0 is then the row for vintPKTeam.
                if (objBLL.GetTeamRow(vintPKTeam, ref dtTable) == true)
                    strReturnResult = dtTable[0].strTeamName;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                throw SQLexc;
            }
            catch (Exception exc)
            {
                throw exc;
            }
            return strReturnResult;
        }
        #region "Row Logic"	
		
				/// <summary>
				/// Sets a new row's name to empty and lngFKTeamPreviousYear to 0, which these
				/// defaults use for no previous-year team. Returns true unless an assignment
				/// throws.
				/// </summary>
				public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstTeam.tblTeamRow rdrTeam)
        {
            bool blnSuccess = true;
            try
            {
                // The empty name is only a default. Whether it passes ValidateTeam is decided
                // there, not here.
                rdrTeam.strTeamName = "";
                rdrTeam.lngFKTeamPreviousYear = 0;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc;
            }
            return blnSuccess;
        }
	
	#endregion
	#region "Methods"
	
                /// <summary>
                /// This accepts a datatable object and a PK. It will return the given record with the given PK in the referenced datatable. The table mustn't contain any records when passed by reference.
                /// </summary>
        public bool GetTeamRow(int vintPK, ref IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable rdtTeam)
            {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
    
            try
            {blnSuccess = objDALTeam.SelectRow(vintPK, ref rdtTeam);}
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;  }
            catch (Exception exc)
            {// Rethrow exception to UI layer
            blnSuccess = false; throw exc; }
        
        return blnSuccess;
        }




                /// <summary>
                /// This accepts a datatable object and a PK. It will return the given record with the given PK in the referenced datatable. The table mustn't contain any records when passed by reference.
                /// </summary>    
    public bool GetTeamRow(int vintPK, ref List<IXVENOR.Lists.Table.Team> rlsTeam)
            {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
    
            try
            { blnSuccess = objDALTeam.SelectRow(vintPK, ref rlsTeam); }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc;
            }
            return blnSuccess;
        }
    
    

            /// <summary>
                /// This accepts a datatable as a parameter. It should take in a reference to an acceptable datatable. Therefore there is no need to instantiate a datatable to complete this task.
                /// </summary>
        public bool GetTeamRows(ref IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable rdtTeam)
            {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
    
        try
        {blnSuccess = objDALTeam.SelectRows(ref rdtTeam);}
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;      
        }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false; throw exc;
        }
        return blnSuccess; }
        
        


            /// <summary>
    /// This accepts a datatable as a parameter. It should take in a reference to an acceptable datatable. Therefore there is no need to instantiate a datatable to complete this task.
    /// </summary>
    public bool GetTeamRows(ref List<IXVENOR.Lists.Table.Team> rlsTeam)
    {
    bool blnSuccess = true;
    
    // Instantiate the data access object:
    IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
        
    try 
    {blnSuccess = objDALTeam.SelectRows(ref rlsTeam); }
    catch (System.Data.SqlClient.SqlException SQLexc)
    {
        // Rethrow exception to UI layer
        blnSuccess = false;
        throw SQLexc;  
    }
    catch (Exception exc)
    {
        // Rethrow exception to UI layer
        blnSuccess = false;
        throw exc;}
    return blnSuccess; }

        


    
    
        /// <summary>
        /// Deletes the single team with key vintPK without any validation, and returns the data
        /// access layer's result.
        /// </summary>
        public bool DeleteTeamRow(int vintPK)
        {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
            
            try
            {
                blnSuccess = objDALTeam.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;  }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false; throw exc; }
            return blnSuccess;
        }




            /// <summary>
            /// Deletes every team row with no filter and no validation. Callers must confirm before
            /// calling.
            /// </summary>
            public bool DeleteTeamRows()
            {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
        IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
        
        try
        {
            blnSuccess = objDALTeam.DeleteRows();
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;  }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false; throw exc; }
            
    
            return blnSuccess;
            }



        
                  /// <summary>
                  /// Inserts a validated datatable row on the method's own data access call. The
                  /// new key comes back through rintPKRowJustInserted.
                  /// </summary>
                  public bool InsertRow(IXVENOR.Datasets.Standard.dstTeam.tblTeamRow vdrTeam, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;

            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();

            // instantiate the validation object
            clsTeamValidate objTeamValidate = new clsTeamValidate();

            // validate the datarow.
            try
            {
                // The row is written only when ValidateTeam returns true. On false, blnSuccess
                // becomes false, rintPKRowJustInserted is left as the caller passed it, and the
                // reasons are expected in rlsBLLMessage.
                if (objTeamValidate.ValidateTeam(vdrTeam, ref rlsBLLMessage))
                {
                    blnSuccess = objDALTeam.InsertRow(vdrTeam, ref rintPKRowJustInserted);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;  }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc; }
            return blnSuccess;
        }


                  public bool InsertRow(IXVENOR.Lists.Table.Team vobjTeam, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;

            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();

            // instantiate the validation object
            clsTeamValidate objTeamValidate = new clsTeamValidate();

            // validate the datarow.
            try
            {
                // Validation must pass before the insert. A failed check returns false without
                // touching the database, and rintPKRowJustInserted keeps its incoming value.
                if (objTeamValidate.ValidateTeam(vobjTeam, ref rlsBLLMessage))
                {
                    blnSuccess = objDALTeam.InsertRow(vobjTeam, ref rintPKRowJustInserted);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc;
            }
            return blnSuccess;
        }
        
        
        

            
            
                        /// <summary>
                        /// Transactional insert. rcnn and rtrn belong to the caller, who must open
                        /// the connection and begin the transaction beforehand and commit or roll
                        /// back afterwards.
                        /// </summary>
                        public bool InsertRow(IXVENOR.Datasets.Standard.dstTeam.tblTeamRow vdrTeam, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
    
            // instantiate the validation object
            clsTeamValidate objTeamValidate = new clsTeamValidate();
        
        // validate the datarow.
        try
        {
            // Validation happens before anything is sent on rcnn/rtrn. A failed check leaves the
            // transaction untouched, so the caller decides whether to roll back.
            if (objTeamValidate.ValidateTeam(vdrTeam, ref rlsBLLMessage))
            {blnSuccess = objDALTeam.InsertRow(vdrTeam, ref rintPKRowJustInserted, ref rcnn, ref rtrn);}
            else
            { blnSuccess = false; }
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;  }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw exc; }
        
        
        
        
        return blnSuccess;
        }
        

                      public bool InsertRow(IXVENOR.Lists.Table.Team vobjTeam, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
            {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();

            // instantiate the validation object
            clsTeamValidate objTeamValidate = new clsTeamValidate();

            // validate the datarow.
        try
        {
            // Validation comes first here as well. A false result skips the database call and
            // leaves rtrn as it was for the caller to commit or roll back.
            if (objTeamValidate.ValidateTeam(vobjTeam, ref rlsBLLMessage))
            {blnSuccess = objDALTeam.InsertRow(vobjTeam, ref rintPKRowJustInserted, ref rcnn, ref rtrn);}
            else
            { blnSuccess = false; }
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;  }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw exc; }
        
               
        
        return blnSuccess;
        }
        
        
    
    
    
    
        /// <summary>
        /// Updates an existing row after validation and returns false when validation fails.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTeam.tblTeamRow vdrTeam, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;

            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();

            // instantiate the validation object
            clsTeamValidate objTeamValidate = new clsTeamValidate();

            // validate the datarow.
            try
            {
                // The update is sent only for a row that passes ValidateTeam. Otherwise this
                // returns false and the messages collected in rlsBLLMessage explain why.
                if (objTeamValidate.ValidateTeam(vdrTeam, ref rlsBLLMessage))
                {
                    blnSuccess = objDALTeam.UpdateRow(vdrTeam);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;  }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc;  }
            return blnSuccess;
        }


                  public bool UpdateRow(IXVENOR.Lists.Table.Team vobjTeam, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;

            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();

            // instantiate the validation object
            clsTeamValidate objTeamValidate = new clsTeamValidate();

            // validate the datarow.
            try
            {
                // Same order as the other updates: validate, then write only on success.
                if (objTeamValidate.ValidateTeam(vobjTeam, ref rlsBLLMessage))
                {
                    blnSuccess = objDALTeam.UpdateRow(vobjTeam);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc;
            }
            return blnSuccess;
        }
        
        
        

            

/// <summary>
/// This is the transactional update. The caller owns rcnn and rtrn and their commit or rollback.
/// </summary>
public bool UpdateRow(IXVENOR.Datasets.Standard.dstTeam.tblTeamRow vdrTeam, ref List<clsBLLMessage> rlsBLLMessage, 
            ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
    
            // instantiate the validation object
            clsTeamValidate objTeamValidate = new clsTeamValidate();
        
        // validate the datarow.
        try
        {
            // Validation runs before the row is sent within the caller's transaction. A failure
            // returns false without issuing any command on rcnn.
            if (objTeamValidate.ValidateTeam(vdrTeam, ref rlsBLLMessage))
            {blnSuccess = objDALTeam.UpdateRow(vdrTeam, ref rcnn, ref rtrn);}
            else
            { blnSuccess = false; }
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;
        }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw exc;
        }
        
        
        
        
        return blnSuccess;
        }
        

            public bool UpdateRow(IXVENOR.Lists.Table.Team vobjTeam, ref List<clsBLLMessage> rlsBLLMessage, 
            ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
    
            // instantiate the validation object
            clsTeamValidate objTeamValidate = new clsTeamValidate();
        
        // validate the datarow.
        try
        {
            // Same validate-then-write order as the datatable overload, using the caller's
            // connection and transaction.
            if (objTeamValidate.ValidateTeam(vobjTeam, ref rlsBLLMessage))
            {blnSuccess = objDALTeam.UpdateRow(vobjTeam, ref rcnn, ref rtrn);}
            else
            { blnSuccess = false; }
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;
        }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw exc;
        }
        
        
        
        
        
        return blnSuccess;
        }
        
           

            /// <summary>
            /// Chooses between insert and update by primary key and returns whichever result that
            /// produces.
            /// </summary>
            public bool SaveRow(IXVENOR.Datasets.Standard.dstTeam.tblTeamRow vdrTeam, ref int rintPKRowJustInserted,  
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
    
        try
        {
            // A positive lngPKTeam means the row already exists and is updated. Zero or a negative
            // key means a new row, so it is inserted and rintPKRowJustInserted receives the new
            // key. SetRowDefaults does not set lngPKTeam, so a new row's key depends on how the
            // row was created.
            if (vdrTeam.lngPKTeam > 0)
            {blnSuccess = UpdateRow(vdrTeam, ref rlsBLLMessage);}
            else
            {blnSuccess = InsertRow(vdrTeam, ref rintPKRowJustInserted, ref rlsBLLMessage);}
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;
        }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw exc;
        }
        
        return blnSuccess;
        }
        
        
        
        
            public bool SaveRow(IXVENOR.Lists.Table.Team vobjTeam, ref int rintPKRowJustInserted,  
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
    
        try
        {
            // Same rule as the datatable overload. A key above zero updates and anything else
            // inserts, so a team object with an unset key of 0 is always inserted.
            if (vobjTeam.lngPKTeam > 0)
            {blnSuccess = UpdateRow(vobjTeam, ref rlsBLLMessage);}
            else
            {blnSuccess = InsertRow(vobjTeam, ref rintPKRowJustInserted, ref rlsBLLMessage);}
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;
        }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw exc;
        }
        
        return blnSuccess;
        }
        
           
        
        
        
            public bool SaveRow(IXVENOR.Datasets.Standard.dstTeam.tblTeamRow vdrTeam, ref int rintPKRowJustInserted,  
            ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
    
        try
        {
            // Within the caller's transaction, the branch is the same as in the other SaveRow
            // overloads. A positive key updates and any other key inserts, and the connection and
            // transaction are passed through unchanged so both paths run in that transaction.
            if (vdrTeam.lngPKTeam > 0)
            {blnSuccess = UpdateRow(vdrTeam, ref rlsBLLMessage, ref rcnn, ref rtrn);}
            else
            {blnSuccess = InsertRow(vdrTeam, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);}
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;
        }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw exc;
        }
        return blnSuccess;
        }
        

            public bool SaveRow(IXVENOR.Lists.Table.Team vobjTeam, ref int rintPKRowJustInserted,  
            ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
    
        try
        {
            // Same rule as the transactional datatable overload. Committing or rolling back rtrn
            // is left to the caller.
            if (vobjTeam.lngPKTeam > 0)
            {blnSuccess = UpdateRow(vobjTeam, ref rlsBLLMessage, ref rcnn, ref rtrn);}
            else
            {blnSuccess = InsertRow(vobjTeam, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);}
        }
        catch (System.Data.SqlClient.SqlException SQLexc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw SQLexc;
        }
        catch (Exception exc)
        {
            // Rethrow exception to UI layer
            blnSuccess = false;
            throw exc;
        }
        
        
        return blnSuccess;
        }
	    /// <summary>
	    /// Returns the teams whose lngFKTeamPreviousYear equals vintFK, meaning the teams that
	    /// point to that previous-year team.
	    /// </summary>
	    public bool GetRowsByFKTeamPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
    
            try
            {blnSuccess = objDALTeam.SelectByFKTeamPreviousYear(vintFK, ref rdtTeam);}
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc;
            }
            
            return blnSuccess;
        }
        

        
        /// <summary>
        /// Deletes every team linked to previous-year team vintFK. Passing 0, the default link
        /// value from SetRowDefaults, would target all rows left with that default.
        /// </summary>
        public bool DeleteRowsByFKTeamPreviousYear(int vintFK)
        {
            bool blnSuccess = true;
            
            // Instantiate the data access object:
            IXVENOR.clsDALTeam objDALTeam = new IXVENOR.clsDALTeam();
            
            try
            {
                blnSuccess = objDALTeam.DeleteByFKTeamPreviousYear(vintFK);
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                // Rethrow exception to UI layer
                blnSuccess = false;
                throw exc;
            }
            
            return blnSuccess;
        }
	#endregion
    }
}
