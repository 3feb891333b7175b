/*
 * Passes create, read, update, delete and save requests for company-link rows down to
 * clsDALCompanyLink, and checks every insert and update with clsCompanyLinkValidate before the
 * data layer sees it. Most operations come in two shapes: one takes typed dataset rows or tables,
 * the other takes CompanyLink objects. Write operations also come in a variant that passes the
 * caller's SqlConnection and SqlTransaction through, so several writes can share one transaction.
 * Each method returns the bool from validation or from the layer below, and rethrows exceptions
 * rather than turning them into false. SaveRow chooses between update and insert from the primary
 * key value.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard.dstCompanyLinkTableAdapters;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Holds no fields. Every method creates its own data-access and validation objects for each
    /// call, so one instance carries nothing from one call to the next.
    /// </summary>
    public class clsCompanyLink
    {
        /// <summary>
        /// Builds a row whose lngFKCompany and lngFKCompanyLinkedTo are both vintPKCompany, which
        /// links the company to itself. It inserts that row inside the caller's transaction through
        /// the validating five-argument InsertRow. The new key is written only to the local
        /// intPKRowJustInserted and is not handed back. Committing or rolling back is left to
        /// whoever owns rcnn and rtrnCompany.
        /// </summary>
        public bool CreateCompanyLinkDefaultRow(int vintPKCompany, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrnCompany)
        {
            bool blnResult = true;
            // A separate clsCompanyLink instance is used instead of this. Because the class keeps
            // no state, the insert behaves the same either way.
            clsCompanyLink objCompanyLink = new clsCompanyLink();
            dstCompanyLink.tblCompanyLinkDataTable dtCompanyLink = new dstCompanyLink.tblCompanyLinkDataTable();
            dstCompanyLink.tblCompanyLinkRow drCompanyLink;
            int intPKRowJustInserted = 0;
            try
            {
                // NewRow gives a row with the table's schema but does not add it to dtCompanyLink.
                // The row is only handed to the insert. lngFKCompanyLinkPreviousYear is not
                // assigned here.
                drCompanyLink = (dstCompanyLink.tblCompanyLinkRow)dtCompanyLink.NewRow();
                drCompanyLink.lngFKCompany = vintPKCompany;
                drCompanyLink.lngFKCompanyLinkedTo = vintPKCompany;
                // Goes through validation first. If validation rejects the row, the result is
                // false and the reasons are appended to rlsBLLMessage.
                blnResult = objCompanyLink.InsertRow(drCompanyLink, ref intPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrnCompany);
            }
            catch (SqlException ex)
            {
                // Both catch blocks rethrow. A database or any other error therefore reaches the
                // caller as an exception, not as a false result. Every method in this class
                // follows the same pattern.
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            finally
            {

            }
            // False when validation failed, otherwise whatever the data layer's InsertRow
            // reported.
            return blnResult;
        }

        /// <summary>
        /// Overwrites all three foreign-key columns of the referenced row with 0, in place.
        /// lngPKCompanyLink is left alone, so a new row that still has key 0 goes down SaveRow's
        /// insert path. Because any exception is rethrown, a call that returns always returns true.
        /// </summary>
        public bool SetRowDefaults(ref dstCompanyLink.tblCompanyLinkRow rdrCompanyLink)
        {
            bool blnResult = true;
            try
            {
                rdrCompanyLink.lngFKCompany = 0;
                rdrCompanyLink.lngFKCompanyLinkedTo = 0;
                rdrCompanyLink.lngFKCompanyLinkPreviousYear = 0;
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }


        
        /// <summary>
        /// Asks SelectRow to fill the caller's typed table for key vintPK, and returns SelectRow's
        /// result unchanged. No validation is involved in reads.
        /// </summary>
        public bool GetCompanyLinkRow(int vintPK, ref dstCompanyLink.tblCompanyLinkDataTable rdtCompanyLink)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.SelectRow(vintPK, ref rdtCompanyLink);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
  
        
        /// <summary>
        /// Same lookup as the table overload, but the result arrives as CompanyLink objects in the
        /// caller's list.
        /// </summary>
        public bool GetCompanyLinkRow(int vintPK, ref List<CompanyLink> rlsCompanyLink)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.SelectRow(vintPK, ref rlsCompanyLink);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
            
    
        
        /// <summary>
        /// Fills the caller's table through SelectRows, which takes no filter argument. The result
        /// is SelectRow's bool.
        /// </summary>
        public bool GetCompanyLinkRows(ref dstCompanyLink.tblCompanyLinkDataTable rdtCompanyLink)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.SelectRows(ref rdtCompanyLink);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        /// <summary>
        /// List-of-objects form of the unfiltered read. It shares the table overload's call path
        /// and return rule.
        /// </summary>
        public bool GetCompanyLinkRows(ref List<CompanyLink> rlsCompanyLink)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.SelectRows(ref rlsCompanyLink);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
             
        
        /// <summary>
        /// Removes one row by key through DeleteRow. There is no validation and no message list, so
        /// the caller learns the outcome only from the bool or an exception.
        /// </summary>
        public bool DeleteCompanyLinkRow(int vintPK)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.DeleteRow(vintPK);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        

     
        /// <summary>
        /// Calls DeleteRows, which takes no key or filter, so nothing in this method narrows what
        /// is removed. There is no confirmation, validation or transaction parameter.
        /// </summary>
        public bool DeleteCompanyLinkRows()
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.DeleteRows();
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }


    
        /// <summary>
        /// Validates the row, and only if validation passes asks the data layer to insert it and
        /// set rintPKRowJustInserted. When validation fails, the method returns false, the database
        /// is not touched, and rintPKRowJustInserted keeps the value the caller passed in.
        /// </summary>
        public bool InsertRow(dstCompanyLink.tblCompanyLinkRow vdrCompanyLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            clsCompanyLinkValidate objvCompanyLink = new clsCompanyLinkValidate();
            try
            {
                // The validator appends its messages to rlsBLLMessage. The list is not cleared
                // here, so messages build up across calls that share the same list.
                if (objvCompanyLink.ValidateCompanyLink(vdrCompanyLink, ref rlsBLLMessage) == true)
                {
					blnResult = adpCompanyLink.InsertRow(vdrCompanyLink, ref rintPKRowJustInserted);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        
    
        
        /// <summary>
        /// Object form of the insert. It keeps the same rule: validate first, then insert,
        /// otherwise return false with messages.
        /// </summary>
        public bool InsertRow(CompanyLink vobjCompanyLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            clsCompanyLinkValidate objvCompanyLink = new clsCompanyLinkValidate();
            try
            {
                if (objvCompanyLink.ValidateCompanyLink(vobjCompanyLink, ref rlsBLLMessage) == true)
                {
					blnResult = adpCompanyLink.InsertRow(vobjCompanyLink, ref rintPKRowJustInserted);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        


        
        /// <summary>
        /// Same validate-then-insert flow, but rcnn and rtrn go to the data layer so the insert
        /// joins the caller's open transaction. This class never opens, commits or rolls back that
        /// transaction.
        /// </summary>
        public bool InsertRow(dstCompanyLink.tblCompanyLinkRow vdrCompanyLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            clsCompanyLinkValidate objvCompanyLink = new clsCompanyLinkValidate();
            try
            {
                if (objvCompanyLink.ValidateCompanyLink(vdrCompanyLink, ref rlsBLLMessage) == true)
                {
					blnResult = adpCompanyLink.InsertRow(vdrCompanyLink, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        
    
        
        /// <summary>
        /// Object form of the transactional insert. The caller still owns the connection and
        /// transaction.
        /// </summary>
        public bool InsertRow(CompanyLink vobjCompanyLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            clsCompanyLinkValidate objvCompanyLink = new clsCompanyLinkValidate();
            try
            {
                if (objvCompanyLink.ValidateCompanyLink(vobjCompanyLink, ref rlsBLLMessage) == true)
                {
					blnResult = adpCompanyLink.InsertRow(vobjCompanyLink, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        

     
        /// <summary>
        /// Validates, then updates the row identified by the key the row already carries. On a
        /// validation failure it returns false and writes nothing.
        /// </summary>
        public bool UpdateRow(dstCompanyLink.tblCompanyLinkRow vdrCompanyLink, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            clsCompanyLinkValidate objvCompanyLink = new clsCompanyLinkValidate();
            try
            {
                if (objvCompanyLink.ValidateCompanyLink(vdrCompanyLink, ref rlsBLLMessage) == true)
                {
					blnResult = adpCompanyLink.UpdateRow(vdrCompanyLink);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        
    
        
        /// <summary>
        /// Object form of the update. The key comes from the object itself.
        /// </summary>
        public bool UpdateRow(CompanyLink vobjCompanyLink, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            clsCompanyLinkValidate objvCompanyLink = new clsCompanyLinkValidate();
            try
            {
                if (objvCompanyLink.ValidateCompanyLink(vobjCompanyLink, ref rlsBLLMessage) == true)
                {
					blnResult = adpCompanyLink.UpdateRow(vobjCompanyLink);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        


        
        /// <summary>
        /// Transactional update. The change becomes permanent only when the caller commits rtrn.
        /// </summary>
        public bool UpdateRow(dstCompanyLink.tblCompanyLinkRow vdrCompanyLink, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            clsCompanyLinkValidate objvCompanyLink = new clsCompanyLinkValidate();
            try
            {
                if (objvCompanyLink.ValidateCompanyLink(vdrCompanyLink, ref rlsBLLMessage) == true)
                {
					blnResult = adpCompanyLink.UpdateRow(vdrCompanyLink, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        
    
        
        /// <summary>
        /// Object form of the transactional update, with the same validate-first rule.
        /// </summary>
        public bool UpdateRow(CompanyLink vobjCompanyLink, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            clsCompanyLinkValidate objvCompanyLink = new clsCompanyLinkValidate();
            try
            {
                if (objvCompanyLink.ValidateCompanyLink(vobjCompanyLink, ref rlsBLLMessage) == true)
                {
					blnResult = adpCompanyLink.UpdateRow(vobjCompanyLink, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        


        
        /// <summary>
        /// Chooses the operation by key: lngPKCompanyLink 15 sends the row to UpdateRow and leaves
        /// rintPKRowJustInserted untouched, while 0 or a negative key sends it to InsertRow, which
        /// sets that value once the row is stored. Validation happens inside whichever method is
        /// chosen.
        /// </summary>
        public bool SaveRow(dstCompanyLink.tblCompanyLinkRow vdrCompanyLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            
            try
            {
                if (vdrCompanyLink.lngPKCompanyLink > 0)
                {
                    blnResult = this.UpdateRow(vdrCompanyLink, ref rlsBLLMessage);
                }
                else
                {
					blnResult = this.InsertRow(vdrCompanyLink, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
       
        
        /// <summary>
        /// Same key test as the row overload, so 0 or below inserts and any positive key updates.
        /// </summary>
        public bool SaveRow(CompanyLink vobjCompanyLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            
            try
            {
                if (vobjCompanyLink.lngPKCompanyLink > 0)
                {
                    blnResult = this.UpdateRow(vobjCompanyLink, ref rlsBLLMessage);
                }
                else
                {
					blnResult = this.InsertRow(vobjCompanyLink, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        

        
        /// <summary>
        /// Transactional save. Both branches pass rcnn and rtrn on, so an insert and an update run
        /// in the same caller-owned transaction.
        /// </summary>
        public bool SaveRow(dstCompanyLink.tblCompanyLinkRow vdrCompanyLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            
            try
            {
                if (vdrCompanyLink.lngPKCompanyLink > 0)
                {
                    blnResult = this.UpdateRow(vdrCompanyLink, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
					blnResult = this.InsertRow(vdrCompanyLink, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
       
        
        /// <summary>
        /// Object form of the transactional save, using the same key &gt; 0 rule.
        /// </summary>
        public bool SaveRow(CompanyLink vobjCompanyLink, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            
            try
            {
                if (vobjCompanyLink.lngPKCompanyLink > 0)
                {
                    blnResult = this.UpdateRow(vobjCompanyLink, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
					blnResult = this.InsertRow(vobjCompanyLink, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        
    
        
        /// <summary>
        /// Fills the caller's table through SelectByFKCompany with vintFK. Only a typed-table form
        /// of this lookup exists.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref dstCompanyLink.tblCompanyLinkDataTable rdtCompanyLink)
		{
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.SelectByFKCompany(vintFK, ref rdtCompanyLink);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
		}
			
    
        
        /// <summary>
        /// Reads through SelectByFKCompanyLinkedTo into the caller's table. The result is that
        /// call's bool.
        /// </summary>
        public bool GetRowsByFKCompanyLinkedTo(int vintFK, ref dstCompanyLink.tblCompanyLinkDataTable rdtCompanyLink)
		{
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.SelectByFKCompanyLinkedTo(vintFK, ref rdtCompanyLink);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
		}
			
    
        
        /// <summary>
        /// Reads through SelectByFKCompanyLinkPreviousYear into the caller's table. Its return and
        /// exception handling are the same as the other lookups.
        /// </summary>
        public bool GetRowsByFKCompanyLinkPreviousYear(int vintFK, ref dstCompanyLink.tblCompanyLinkDataTable rdtCompanyLink)
		{
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.SelectByFKCompanyLinkPreviousYear(vintFK, ref rdtCompanyLink);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
		}

			
		
		// Delete
		
		public bool DeleteRowsByFKCompany(int vintFK)
		{
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                // Deletes through DeleteByFKCompany with no validation or transaction.
                // CreateCompanyLinkDefaultRow stores the same company key in both lngFKCompany and
                // lngFKCompanyLinkedTo.
                blnResult = adpCompanyLink.DeleteByFKCompany(vintFK);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
		}
			
    
        
        /// <summary>
        /// Deletes through DeleteByFKCompanyLinkedTo, without a transaction parameter, so it cannot
        /// join a caller's open transaction.
        /// </summary>
        public bool DeleteRowsByFKCompanyLinkedTo(int vintFK)
		{
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.DeleteByFKCompanyLinkedTo(vintFK);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
		}
			
    
        
        /// <summary>
        /// Deletes through DeleteByFKCompanyLinkPreviousYear, returning its bool or rethrowing its
        /// exception.
        /// </summary>
        public bool DeleteRowsByFKCompanyLinkPreviousYear(int vintFK)
		{
            bool blnResult = true;
            
            clsDALCompanyLink adpCompanyLink = new clsDALCompanyLink();
            try
            {
                blnResult = adpCompanyLink.DeleteByFKCompanyLinkPreviousYear(vintFK);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
		}

	}
}
