/*
 * Business-layer wrapper for AEGroup records. Each call builds its own clsDALAEGroup, forwards to
 * it and returns the DAL's bool, rethrowing any exception it catches. Inserts and updates first
 * run clsAEGroupValidate.ValidateAEGroup, which reports problems through rlsBLLMessage; if
 * validation fails, the method returns false and the database is not touched. Before a row is
 * inserted, InsertAEGroupGuid stamps a GUID into strID. SaveRow chooses update or insert from
 * lngPKAEGroup. Most operations come in a typed DataSet row form and an
 * IXVENOR.Lists.Table.AEGroup form, and the write operations also have a form that runs on a
 * connection and transaction the caller supplies.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using static IXVENOR.Datasets.Standard.dstAEGroup;

namespace VALRAVAN
{
	/// <summary>
	/// The class has no fields. Every method creates its own clsDALAEGroup, and the write methods
	/// also create their own clsAEGroupValidate, so nothing carries over from one call to the next.
	/// </summary>
	public class clsAEGroup
	{
		#region Constructors
		/// <summary>
		/// The constructor does nothing, so an instance is ready as soon as it is built; the static
		/// GetAEGroupPKFromWPK relies on this by creating one for itself.
		/// </summary>
		public clsAEGroup()
		{

		}

		#endregion Constructors

		#region Public methods
		
		#region Non standard row setting

		/// <summary>
		/// Resets the listed columns to empty strings or zero on the caller's row. lngPKAEGroup is
		/// not touched, so whatever key the row already holds still decides whether SaveRow updates
		/// or inserts. It returns true unless a setter throws, in which case the exception reaches
		/// the caller.
		/// </summary>
		public bool SetRowDefaults(ref tblAEGroupRow rdrAEGroup)
		{
			bool bolSuccess = true;
			try
			{
				rdrAEGroup.strAEGroup = "";
				rdrAEGroup.lngFKCompany = 0;
				rdrAEGroup.strNestGroupReference = "";
				rdrAEGroup.lngenmPortalRowStatus = 0;
				rdrAEGroup.lngWPKAEGroup = 0;
				rdrAEGroup.lngFKAEGroupPreviousYear = 0;
				rdrAEGroup.lngenmPortalStatus = 0;
				// An empty strID here does not survive an insert, because InsertAEGroupGuid treats
				// empty the same as missing and writes a new GUID.
				rdrAEGroup.strID = "";
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

		#endregion

		#region Standard

        #region Get

        /// <summary>
        /// Fills the caller's table with the row whose primary key is vintPK. The return value
        /// comes straight from the DAL's SelectRow, so what happens when no row matches is decided
        /// there.
        /// </summary>
        public bool GetAEGroupRow(int vintPK, ref tblAEGroupDataTable rdtAEGroup)
        {
            bool bolSuccess = true;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();
			try
			{
				bolSuccess = dalAEGroup.SelectRow(vintPK, ref rdtAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

		/// <summary>
		/// Same lookup as the overload above, but the DAL fills a list of AEGroup objects instead
		/// of a typed table.
		/// </summary>
		public bool GetAEGroupRow(int vintPK, ref List<IXVENOR.Lists.Table.AEGroup> rlsAEGroup)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();
			try
			{
				bolSuccess = dalAEGroup.SelectRow(vintPK, ref rlsAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}
		

        #region Get All

		/// <summary>
		/// Loads every row the DAL's SelectRows returns into the caller's table, with no filter
		/// applied in this layer.
		/// </summary>
		public bool GetAEGroupRows(ref tblAEGroupDataTable rdtAEGroup)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();
			try
			{
				bolSuccess = dalAEGroup.SelectRows(ref rdtAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

		/// <summary>
		/// List form of the unfiltered read; the list is passed by ref, so the DAL decides whether
		/// it replaces the list or appends to it.
		/// </summary>
		public bool GetAEGroupRows(ref List<IXVENOR.Lists.Table.AEGroup> rlsAEGroup)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();
			try
			{
				bolSuccess = dalAEGroup.SelectRows(ref rlsAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}
		
        #endregion

        #endregion Get

        #region Delete

		/// <summary>
		/// Deletes a row by Primary Key from the database
		/// If delete fails because of an exception, that exception is thrown so the web service can catch it and return a failure message
		///
		/// For lookup fields (ie tables) if the record exists in other tables as a foreign key it will not be deleted.
		/// The delete will simply fail as if the record does not exist.
		/// </summary>
		/// <param name="vintPK">the pkey id to delete from the database</param>
		/// <returns>true if delete succeeds, false if delete fails but not through exception thrown</returns>
		public bool DeleteAEGroupRow(int vintPK)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			try
			{
				bolSuccess = dalAEGroup.DeleteRow(vintPK);
			}
			catch (SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

		/// <summary>
		/// Only used rarely for data import
		/// </summary>
		/// <returns></returns>
		public bool DeleteAEGroupRows()
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			try
			{
				// Forwards straight to the DAL with no check of its own. Whatever DeleteRows
				// removes is gone when this call returns true.
				bolSuccess = dalAEGroup.DeleteRows();
			}
			catch (SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

		#endregion Delete

        #region Insert

        #region Normal Insert

		/// <summary>
		/// Runs the steps in this order: validate, stamp the GUID, then insert through the DAL. The
		/// DAL sets rintPKRowJustInserted to the new key. If validation fails, the method returns
		/// false, leaves rintPKRowJustInserted as the caller passed it and leaves the validation
		/// messages in rlsBLLMessage.
		/// </summary>
		public bool InsertRow(tblAEGroupRow vdrAEGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
            bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();
            
            clsAEGroupValidate clsAEGroupValidate = new clsAEGroupValidate();

			try
			{
                // Validation sees the row before strID is filled, so ValidateAEGroup must accept a
                // row whose strID is still empty.
                if (clsAEGroupValidate.ValidateAEGroup(vdrAEGroup, ref rlsBLLMessage) == true)
                {
					// InsertAEGroupGuid writes into the same row object the caller holds. After a
					// successful insert, the caller's row therefore carries the generated strID.
					InsertAEGroupGuid(ref vdrAEGroup);
                    bolSuccess = dalAEGroup.InsertRow(vdrAEGroup, ref rintPKRowJustInserted);
                }
                else
                {
                    bolSuccess = false;
                }
			}
			catch (SqlException ex)
			{
				bolSuccess = false;
                throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}

			return bolSuccess;
		}

        /// <summary>
        /// List-object form of the plain insert. It follows the same validate, GUID, insert order,
        /// and the caller's AEGroup object receives the new strID.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
            bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();
            
            clsAEGroupValidate clsAEGroupValidate = new clsAEGroupValidate();

			try
			{
                if (clsAEGroupValidate.ValidateAEGroup(vobjAEGroup, ref rlsBLLMessage) == true)
                {
					InsertAEGroupGuid(ref vobjAEGroup);
                    bolSuccess = dalAEGroup.InsertRow(vobjAEGroup, ref rintPKRowJustInserted);
                }
                else
                {
                    bolSuccess = false;
                }
			}
			catch (SqlException ex)
			{
				bolSuccess = false;
                throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}

			return bolSuccess;
		}
		
        #endregion

		#region Insert Within a Database Transaction

		/// <summary>
		/// Same as the plain insert, but rcnn and rtrn go to the DAL so the insert runs inside the
		/// caller's transaction. This method neither commits nor rolls back; the caller owns the
		/// connection and the transaction.
		/// </summary>
		public bool InsertRow(tblAEGroupRow vdrAEGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			clsAEGroupValidate clsAEGroupValidate = new clsAEGroupValidate();

			try
			{
				if (clsAEGroupValidate.ValidateAEGroup(vdrAEGroup, ref rlsBLLMessage) == true)
				{
					InsertAEGroupGuid(ref vdrAEGroup);
					bolSuccess = dalAEGroup.InsertRow(vdrAEGroup, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
				else
				{
					bolSuccess = false;
				}
			}
			catch (SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}

			return bolSuccess;
		}

		/// <summary>
		/// List-object form of the transactional insert. A validation failure returns false before
		/// anything is sent on rtrn, so the caller decides whether to roll back.
		/// </summary>
		public bool InsertRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			clsAEGroupValidate clsAEGroupValidate = new clsAEGroupValidate();

			try
			{
				if (clsAEGroupValidate.ValidateAEGroup(vobjAEGroup, ref rlsBLLMessage) == true)
				{
					InsertAEGroupGuid(ref vobjAEGroup);
					bolSuccess = dalAEGroup.InsertRow(vobjAEGroup, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
				else
				{
					bolSuccess = false;
				}
			}
			catch (SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}

			return bolSuccess;
		}
		
		#endregion

		#endregion Insert

		#region Update

		#region Normal Update

		/// <summary>
		/// Validates the row and then hands it to the DAL's UpdateRow. No GUID is stamped on
		/// update, so strID is written as the row currently holds it.
		/// </summary>
		public bool UpdateRow(tblAEGroupRow vdrAEGroup, ref List<clsBLLMessage> rlsBLLMessage)
		{
            bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

            clsAEGroupValidate clsAEGroupValidate = new clsAEGroupValidate();

			try
			{
				if (clsAEGroupValidate.ValidateAEGroup(vdrAEGroup, ref rlsBLLMessage) == true)
				{               
					bolSuccess = dalAEGroup.UpdateRow(vdrAEGroup);
				}
                else
                {
                    bolSuccess = false;
                }
            }
			catch (SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}

			return bolSuccess;
		}

        /// <summary>
        /// List-object form of the plain update, with the same rule that validation must pass
        /// before the DAL is called.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref List<clsBLLMessage> rlsBLLMessage)
		{
            bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

            clsAEGroupValidate clsAEGroupValidate = new clsAEGroupValidate();

			try
			{
				if (clsAEGroupValidate.ValidateAEGroup(vobjAEGroup, ref rlsBLLMessage) == true)
				{               
					bolSuccess = dalAEGroup.UpdateRow(vobjAEGroup);
				}
                else
                {
                    bolSuccess = false;
                }
            }
			catch (SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}

			return bolSuccess;
		}
		
        #endregion
		
		#region Update Within a Database Transaction

		/// <summary>
		/// Transactional update: the DAL runs on the caller's rcnn and rtrn, and committing or
		/// rolling back is left to the caller.
		/// </summary>
		public bool UpdateRow(tblAEGroupRow vdrAEGroup, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			clsAEGroupValidate clsAEGroupValidate = new clsAEGroupValidate();

			try
			{
				if (clsAEGroupValidate.ValidateAEGroup(vdrAEGroup, ref rlsBLLMessage) == true)
				{
					bolSuccess = dalAEGroup.UpdateRow(vdrAEGroup, ref rcnn, ref rtrn);
				}
				else
				{
					bolSuccess = false;
				}
			}
			catch (SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}

			return bolSuccess;
		}

		/// <summary>
		/// List-object form of the transactional update.
		/// </summary>
		public bool UpdateRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			clsAEGroupValidate clsAEGroupValidate = new clsAEGroupValidate();

			try
			{
				if (clsAEGroupValidate.ValidateAEGroup(vobjAEGroup, ref rlsBLLMessage) == true)
				{
					bolSuccess = dalAEGroup.UpdateRow(vobjAEGroup, ref rcnn, ref rtrn);
				}
				else
				{
					bolSuccess = false;
				}
			}
			catch (SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}

			return bolSuccess;
		}
		
		#endregion

		#endregion Update

		#region Save

		/// <summary>
		/// Chooses the operation by key. For example, lngPKAEGroup 17 goes to UpdateRow and leaves
		/// rintPKRowJustInserted untouched, while 0 or any negative value goes to InsertRow, which
		/// sets rintPKRowJustInserted when the DAL insert succeeds. A caller must therefore keep
		/// the key at 0 for new rows.
		/// </summary>
		public bool SaveRow(tblAEGroupRow vdrAEGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool bolSuccess = true;
			try
			{
                if (vdrAEGroup.lngPKAEGroup > 0)
                {
                    bolSuccess = UpdateRow(vdrAEGroup, ref rlsBLLMessage);
                }
				else
				{
					bolSuccess = InsertRow(vdrAEGroup, ref rintPKRowJustInserted, ref rlsBLLMessage);
  				}
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

        /// <summary>
        /// List-object form of SaveRow, with the same rule that only a key above zero means update.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool bolSuccess = true;
			try
			{
                if (vobjAEGroup.lngPKAEGroup > 0)
                {
                    bolSuccess = UpdateRow(vobjAEGroup, ref rlsBLLMessage);
                }
				else
				{
					bolSuccess = InsertRow(vobjAEGroup, ref rintPKRowJustInserted, ref rlsBLLMessage);
  				}
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}
		
		#region Save Within A Database Transaction
		
		/// <summary>
		/// Transactional SaveRow. Both branches pass rcnn and rtrn on, so whether the row ends up
		/// inserted or updated, the write joins the caller's transaction.
		/// </summary>
		public bool SaveRow(tblAEGroupRow vdrAEGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool bolSuccess = true;
			try
			{
                if (vdrAEGroup.lngPKAEGroup > 0)
                {
                    bolSuccess = UpdateRow(vdrAEGroup, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
				else
				{
					bolSuccess = InsertRow(vdrAEGroup, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
  				}
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

        /// <summary>
        /// List-object form of the transactional save.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool bolSuccess = true;
			try
			{
                if (vobjAEGroup.lngPKAEGroup > 0)
                {
                    bolSuccess = UpdateRow(vobjAEGroup, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
				else
				{
					bolSuccess = InsertRow(vobjAEGroup, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
  				}
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

		#endregion Save Within A Database Transaction
		
		#endregion Save

		#region Foreign Key Lookups

        #region ByFKCompany

        /// <summary>
        /// Loads the rows whose lngFKCompany equals vintFK into the caller's table through the DAL.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref tblAEGroupDataTable rdtAEGroup)
        {
            bool bolSuccess = true;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();			

			try
			{
                bolSuccess = dalAEGroup.SelectByFKCompany(vintFK, ref rdtAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
        }
		
        #endregion

        #region ByFKAEGroupPreviousYear

        /// <summary>
        /// Loads the rows whose lngFKAEGroupPreviousYear equals vintFK, which links a group to an
        /// earlier group record.
        /// </summary>
        public bool GetRowsByFKAEGroupPreviousYear(int vintFK, ref tblAEGroupDataTable rdtAEGroup)
        {
            bool bolSuccess = true;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();			

			try
			{
                bolSuccess = dalAEGroup.SelectByFKAEGroupPreviousYear(vintFK, ref rdtAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
        }
		#endregion


		#region ByPortalRowStatus

		/// <summary>
		/// Filters on the lngenmPortalRowStatus column. venm is passed to the DAL as a plain int
		/// with no range check here.
		/// </summary>
		public bool GetRowsByEnumPortalRowStatus(int venm, ref tblAEGroupDataTable rdtAEGroup)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			try
			{
				bolSuccess = dalAEGroup.SelectByEnumPortalRowStatus(venm, ref rdtAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}
		#endregion


		#region ByPortalStatus

		/// <summary>
		/// Filters on the lngenmPortalStatus column, again passing venm through unchecked.
		/// </summary>
		public bool GetRowsByEnumPortalStatus(int venm, ref tblAEGroupDataTable rdtAEGroup)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			try
			{
				bolSuccess = dalAEGroup.SelectByEnumPortalStatus(venm, ref rdtAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}

		#endregion


		#region ByWPKAEGroup

		/// <summary>
		/// Loads the rows whose lngWPKAEGroup matches vlngWPK. GetAEGroupPKFromWPK builds on this
		/// lookup.
		/// </summary>
		public bool GetRowsByWPKAEGroup(int vlngWPK, ref tblAEGroupDataTable rdtAEGroup)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			try
			{
				bolSuccess = dalAEGroup.SelectByWPKAEGroup(vlngWPK, ref rdtAEGroup);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}
		#endregion
		
		
		#region DeleteByFKCompany

		/// <summary>
		/// Removes all rows tied to company vintFK through the DAL in one call, not in a
		/// transaction.
		/// </summary>
		public bool DeleteRowsByFKCompany(int vintFK)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			try
			{
				bolSuccess = dalAEGroup.DeleteByFKCompany(vintFK);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}
		#endregion

		#region DeleteByFKAEGroupPreviousYear

		/// <summary>
		/// Removes the rows whose lngFKAEGroupPreviousYear equals vintFK, with no check made in
		/// this layer.
		/// </summary>
		public bool DeleteRowsByFKAEGroupPreviousYear(int vintFK)
		{
			bool bolSuccess = true;
			clsDALAEGroup dalAEGroup = new clsDALAEGroup();

			try
			{
				bolSuccess = dalAEGroup.DeleteByFKAEGroupPreviousYear(vintFK);
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				bolSuccess = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bolSuccess = false;
				throw ex;
			}
			return bolSuccess;
		}
		#endregion
		
		
		#endregion

		#endregion

        #region "Misc" BLL methods

        #region None Record Methods

        /// <summary>
        /// Fetches a company's placeholder group through the DAL. Which row the DAL treats as the
        /// placeholder is decided there.
        /// </summary>
        public bool GetNoneRecordByFKCompany(int vintFK, ref tblAEGroupDataTable rdtAEGroup)
        {
            bool bolSuccess = true;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();

            try
            {
                bolSuccess = dalAEGroup.SelectNoneRecordByFKCompany(vintFK, ref rdtAEGroup);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                bolSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }
            return bolSuccess;
        }

        /// <summary>
        /// Creates the "(None)" placeholder group for a company. The row goes straight to the DAL,
        /// so it skips ValidateAEGroup; InsertAEGroupGuid gives it its GUID. Only lngFKCompany,
        /// strAEGroup and strID are set; every other column keeps what NewRow() gives it. rlsBLLMessage is never written
        /// here.
        /// </summary>
        public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool bolSuccess = true;
            tblAEGroupDataTable dtbAEGroup = new tblAEGroupDataTable();
            tblAEGroupRow dbrAEGroup;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();
            try
            {
                // The new row takes its schema from dtbAEGroup but is never added to that table's
                // Rows; it exists only to be handed to the DAL.
                dbrAEGroup = (tblAEGroupRow)dtbAEGroup.NewRow();

                dbrAEGroup.lngFKCompany = vintFKCompany;
                // This literal name is what marks the placeholder row, and the GUID is stamped
                // after both fields are set.
                dbrAEGroup.strAEGroup = "(None)";
                // A row from NewRow may hold DBNull in strID. InsertAEGroupGuid handles that case
                // by catching the typed-row exception and assigning a GUID.
                InsertAEGroupGuid(ref dbrAEGroup);

                bolSuccess = dalAEGroup.InsertRow(dbrAEGroup, ref rintPKRowJustInserted);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                bolSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }
            return bolSuccess;
        }

        /// <summary>
        /// Transactional form of InsertNoneRow: it builds the same three fields and inserts them on
        /// the caller's rcnn and rtrn, and committing is left to the caller.
        /// </summary>
        public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool bolSuccess = true;
            tblAEGroupDataTable dtbAEGroup = new tblAEGroupDataTable();
            tblAEGroupRow dbrAEGroup;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();
            try
            {
                dbrAEGroup = (tblAEGroupRow)dtbAEGroup.NewRow();

                dbrAEGroup.lngFKCompany = vintFKCompany;
                dbrAEGroup.strAEGroup = "(None)";
                InsertAEGroupGuid(ref dbrAEGroup);

                bolSuccess = dalAEGroup.InsertRow(dbrAEGroup, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                bolSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }
            return bolSuccess;
        }
        #endregion

        #region GetEmployeesNameForCompany

        /// <summary>
        /// Loads the group or groups that the DAL associates with employee vlngFKEmployee into the
        /// caller's table.
        /// </summary>
        public bool GetAEGroupByEmployee(int vlngFKEmployee, ref tblAEGroupDataTable rdtAEGroup)
        {
            bool bolSuccess = true;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();

            try
            {
                bolSuccess = dalAEGroup.SelectAEGroupByEmployee(vlngFKEmployee, ref rdtAEGroup);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                bolSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }
            return bolSuccess;
        }
        
        /// <summary>
        /// Looks up a group by company and name. vstrAEGroup is passed through unchanged, so
        /// whether the match ignores case or trims spaces is decided in the DAL.
        /// </summary>
        public bool GetAEGroupByNameForCompany(int vlngFKCompany, string vstrAEGroup, ref tblAEGroupDataTable rdtAEGroup)
        {
            bool bolSuccess = true;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();

            try
            {
                bolSuccess = dalAEGroup.SelectAEGroupByNameForCompany(vlngFKCompany, vstrAEGroup, ref rdtAEGroup);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                bolSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }
            return bolSuccess;
        }
        #endregion

        #region GetPKCorrespondingtoAE.Group.WPK
        // get PK corresponding to WPK
        public static int GetAEGroupPKFromWPK(int lngWPKAEGroup)
        {
            // Starts at 0, and 0 is also the value returned when the lookup reports false. For
            // example, WPK 42 mapping to a row with key 305 returns 305, while a false result from
            // GetRowsByWPKAEGroup returns 0. Callers should treat 0 as "not found".
            int lngAEGroupPK = 0;
            clsAEGroup objAEGroup = new clsAEGroup();
            tblAEGroupDataTable dtbAEGroup = new tblAEGroupDataTable();

            try
            {
                if (objAEGroup.GetRowsByWPKAEGroup(lngWPKAEGroup, ref dtbAEGroup))
                {
                    // Takes the key from the first row only, so if several rows share the same
                    // WPK, the others are ignored.
                    lngAEGroupPK = dtbAEGroup[0].lngPKAEGroup;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                throw ex;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }

            return lngAEGroupPK;
        }
        #endregion
        
        #region GetAEGroupByGlobalId
        
        /// <summary>
        /// Passes strGlobalId to the DAL unchanged. The matching rules, including what happens for
        /// a null or empty id, live in the DAL.
        /// </summary>
        public bool GetAEGroupRowByGlobalId(string strGlobalId, ref tblAEGroupDataTable rdtAEGroup)
        {
            bool bolSuccess = true;
            clsDALAEGroup dalAEGroup = new clsDALAEGroup();

            try
            {
                bolSuccess = dalAEGroup.SelectAEGroupByGlobalId(strGlobalId, ref rdtAEGroup);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                bolSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }
            return bolSuccess;
        }
        
        #endregion
        
        #region InsertGuids

        /// <summary>
        /// Fills strID only when it is null or empty, so an ID the caller already set is kept. If a
        /// DBNull column makes the typed getter throw StrongTypingException, or the read throws
        /// InvalidCastException, a GUID is assigned instead. Any other exception is rethrown with
        /// plain throw, which keeps its stack trace.
        /// </summary>
        public void InsertAEGroupGuid(ref tblAEGroupRow vdrAEGroup)
        {
	        try
	        {
                // For example, strID "" or null gets a new value in Guid's default 36-character
                // hyphenated form, while an existing non-empty value is left as it is.
                if (string.IsNullOrEmpty(vdrAEGroup.strID))
						vdrAEGroup.strID = Guid.NewGuid().ToString();
	        }
	        catch (StrongTypingException)
	        {
				// This branch runs when the column holds DBNull: the getter throws, the setter
				// still works, and the row ends up with a fresh GUID.
				vdrAEGroup.strID = Guid.NewGuid().ToString();
	        }
	        catch (System.InvalidCastException)
	        {
				vdrAEGroup.strID = Guid.NewGuid().ToString();
	        }
	        catch (System.Exception)
	        {
		        throw;
	        }
        }

        /// <summary>
        /// Applies the same rule to the list object: a missing or empty strID gets a new GUID and
        /// an existing one is kept. The catch blocks mirror the row overload.
        /// </summary>
        public void InsertAEGroupGuid(ref IXVENOR.Lists.Table.AEGroup vobjAEGroup)
        {
	        try
	        {
                if (string.IsNullOrEmpty(vobjAEGroup.strID))
						vobjAEGroup.strID = Guid.NewGuid().ToString();
	        }
	        catch (StrongTypingException)
	        {
				vobjAEGroup.strID = Guid.NewGuid().ToString();
	        }
	        catch (System.InvalidCastException)
	        {
				vobjAEGroup.strID = Guid.NewGuid().ToString();
	        }
	        catch (System.Exception)
	        {
		        throw;
	        }
        }
        
        #endregion
        
        #endregion "Misc" BLL Methods

		#endregion Public methods
	}
}
