namespace VALRAVAN
{
	using System;
	using System.Collections.Generic;



	using System.Data;
	using System.Data.SqlClient;



	using IXVENOR;
	using IXVENOR.Datasets.Standard;
	using GalneRen.WorkManagement.Enums;
	using GalneRen.Generic.Constants;


	using System.Linq;

	/// <summary>
/// Class clsActivityDetail
/// 
/// BLL methods for ActivityDetail
/// </summary>

	public class clsActivityDetail
	{
	//---------------------------------------------------------------
	//---- Begin Methods
	//---------------------------------------------------------------
	/// <summary>
/// checks whether the row has no end date yet
/// </summary>

		static bool IsWithoutEnd(IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow dtrw)
		{
			// A row counts as open when its end date is at or before the checking default, so rows
			// still holding the default end value from SetRowDefaults are treated as having no end
			// yet.
			return dtrw.dtmEnd <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING;
		} //IsWithoutEnd
	public bool SetRowDefaults(ref dstActivityDetail.tblActivityDetailRow rdrActivityDetail)
	{
		// The method only assigns values, so it returns true unless an assignment throws, in which
		// case the exception is rethrown.
		bool mreturngetrowdefaults = true;
		try
			{
			rdrActivityDetail.lngFKActivity = 0;
			rdrActivityDetail.lngFKAssignedTo = 0;
			// Every date column gets the shared default value. Because the end date then sits at
			// that value, IsWithoutEnd treats a fresh row as open.
			rdrActivityDetail.dtmStart = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
			rdrActivityDetail.dtmEnd = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
			rdrActivityDetail.dtmCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
			rdrActivityDetail.lngenmProgress = 0;
			rdrActivityDetail.lngFKActivityDetailPreviousYear = 0;
			rdrActivityDetail.lngFKCompany = 0;
			rdrActivityDetail.lngFKSection = 0;
			// Form name is set to an empty string rather than left unassigned, so the row never
			// carries a null here.
			rdrActivityDetail.strFormName = "";
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetrowdefaults = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetrowdefaults = false;
			throw ex;
			}//End Catch
		return mreturngetrowdefaults;

     } //End SetRowDefaults

	//---------------------------------------------------------------
	//---- Get Methods
	//---------------------------------------------------------------

	/// <summary>
/// get a specific row
/// </summary>

	public bool GetActivityDetailRow(int vintPK, ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
		{
		bool mreturngetactivitydetailrow = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			// The return value is whatever the data layer reports. Exceptions are rethrown to the
			// caller and not turned into false.
			mreturngetactivitydetailrow = dalActivityDetail.SelectRow(vintPK, ref rdtActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetactivitydetailrow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetactivitydetailrow = false;
			throw ex;
			}//End Catch
		return mreturngetactivitydetailrow;
		} //GetActivityDetailRow;
	/// <summary>
/// get a specific row using list
/// </summary>
	public bool GetActivityDetailRow(int vintPK, ref System.Collections.Generic.List<IXVENOR.Lists.Table.ActivityDetail> rlsActivityDetail)
		{
		bool mreturngetactivitydetailrow = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturngetactivitydetailrow = dalActivityDetail.SelectRow(vintPK, ref rlsActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetactivitydetailrow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetactivitydetailrow = false;
			throw ex;
			}//End Catch
		return mreturngetactivitydetailrow;
		} //GetActivityDetailRow;
	/// <summary>
/// get all records
/// </summary>
	public bool GetActivityDetailRows(ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
		{
		bool mreturngetactivitydetailrows = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturngetactivitydetailrows = dalActivityDetail.SelectRows(ref rdtActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetactivitydetailrows = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetactivitydetailrows = false;
			throw ex;
			}//End Catch
		return mreturngetactivitydetailrows;
		} //GetActivityDetailRows;
	/// <summary>
/// get all records using list
/// </summary>
	public bool GetActivityDetailRows(ref System.Collections.Generic.List<IXVENOR.Lists.Table.ActivityDetail> rlsActivityDetail)
		{
		bool mreturngetactivitydetailrows = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturngetactivitydetailrows = dalActivityDetail.SelectRows(ref rlsActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetactivitydetailrows = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetactivitydetailrows = false;
			throw ex;
			}//End Catch
		return mreturngetactivitydetailrows;
		} //GetActivityDetailRows;

	//---------------------------------------------------------------
	//---- Delete Methods
	//---------------------------------------------------------------

	/// <summary>
/// delete a specific row
/// </summary>
	public bool DeleteActivityDetailRow(int vintPK)
		{
		bool mreturndeleteactivitydetailrow = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			// Deletes by primary key through the data layer. An unknown key is handled by the data
			// layer's own result.
			mreturndeleteactivitydetailrow = dalActivityDetail.DeleteRow(vintPK);
			}//End Try 
		catch (SqlException sx)
			{
			mreturndeleteactivitydetailrow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturndeleteactivitydetailrow = false;
			throw ex;
			}//End Catch
		return mreturndeleteactivitydetailrow;
		} //DeleteActivityDetailRow;
	/// <summary>
/// delete all records
/// </summary>
	public bool DeleteActivityDetailRows()
		{
		bool mreturndeleteactivitydetailrows = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			// This removes every row in the table, with no filter.
			mreturndeleteactivitydetailrows = dalActivityDetail.DeleteRows();
			}//End Try 
		catch (SqlException sx)
			{
			mreturndeleteactivitydetailrows = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturndeleteactivitydetailrows = false;
			throw ex;
			}//End Catch
		return mreturndeleteactivitydetailrows;
		} //DeleteActivityDetailRows;

	//---------------------------------------------------------------
	//---- Insert Methods
	//---------------------------------------------------------------

	/// <summary>
/// add a new record
/// </summary>
/// <param name="vdrActivityDetail">datarow</param>
/// <param name="rintPKRowJustInserted">pk of row just inserted</param>
/// <param name="rlsBLLMessage">returned error list</param>
	public bool InsertRow(dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
		bool mreturninsertrow = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		clsActivityDetailValidate bllActivityDetailValidate = new clsActivityDetailValidate();
		try
			{
			// The insert reaches the data layer only when validation passes. Otherwise the method
			// returns false and the reasons are left in rlsBLLMessage.
			if (bllActivityDetailValidate.ValidateActivityDetail(vdrActivityDetail, ref rlsBLLMessage))
				{
				mreturninsertrow = dalActivityDetail.InsertRow(vdrActivityDetail, ref rintPKRowJustInserted);
				}
			else
				{
				mreturninsertrow = false;
				}//End Else
			}//End Try
		catch (SqlException sx)
			{
			mreturninsertrow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturninsertrow = false;
			throw ex;
			}//End Catch
		return mreturninsertrow;
		} //InsertRow
	/// <summary>
/// add a new record using list
/// </summary>
/// <param name="vobjActivityDetail">Row</param>
/// <param name="rintPKRowJustInserted">pk of row just inserted</param>
/// <param name="rlsBLLMessage">returned error list</param>
public bool InsertRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool mreturninsertrow = true;

        clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
        clsActivityDetailValidate bllActivityDetailValidate = new clsActivityDetailValidate();
        try
        {
            if (bllActivityDetailValidate.ValidateActivityDetail(vobjActivityDetail, ref rlsBLLMessage))
            {
                mreturninsertrow = dalActivityDetail.InsertRow(vobjActivityDetail, ref rintPKRowJustInserted);
            }
            else
            {
                mreturninsertrow = false;
            }//End Else
        }//End Try
        catch (SqlException sx)
        {
            mreturninsertrow = false;
            throw sx;
        }//End Catch
        catch (Exception ex)
        {
            mreturninsertrow = false;
            throw ex;
        }//End Catch
        return mreturninsertrow;
    } //InsertRow

    /// <summary>
/// add a new record using sqlconnection and sqltransaction
/// </summary>
/// <param name="vdrActivityDetail">datarow</param>
/// <param name="rintPKRowJustInserted">pk of row just inserted</param>
/// <param name="rlsBLLMessage">returned error list</param>
/// <param name="rcnn">connection that's open</param>
/// <param name="rtrn">transaction</param>
	public bool InsertRow(dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
		bool mreturninsertrow = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		clsActivityDetailValidate bllActivityDetailValidate = new clsActivityDetailValidate();
		try
			{
			// This insert uses the caller's open connection and transaction, so the caller must
			// commit or roll back. Validation still runs first, the same as in the other
			// overloads.
			if (bllActivityDetailValidate.ValidateActivityDetail(vdrActivityDetail, ref rlsBLLMessage))
				{
				mreturninsertrow = dalActivityDetail.InsertRow(vdrActivityDetail, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
			else
				{
				mreturninsertrow = false;
				} //End Else
			}//End Try
		catch (SqlException sx)
			{
			mreturninsertrow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturninsertrow = false;
			throw ex;
			}//End Catch
		return mreturninsertrow;
		} //InsertRow
	/// <summary>
/// add a new record using list
/// </summary>
/// <param name="vobjActivityDetail">row</param>
/// <param name="rintPKRowJustInserted">pk of row just inserted</param>
/// <param name="rlsBLLMessage">returned error list</param>
/// <param name="rcnn">connection that's open</param>
/// <param name="rtrn">transaction</param>
    public bool InsertRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool mreturninsertrow = true;
        clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
        clsActivityDetailValidate bllActivityDetailValidate = new clsActivityDetailValidate();
        try
        {
            if (bllActivityDetailValidate.ValidateActivityDetail(vobjActivityDetail, ref rlsBLLMessage))
            {
                mreturninsertrow = dalActivityDetail.InsertRow(vobjActivityDetail, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
            }
            else
            {
                mreturninsertrow = false;
            } //End Else
        }//End Try
        catch (SqlException sx)
        {
            mreturninsertrow = false;
            throw sx;
        }//End Catch
        catch (Exception ex)
        {
            mreturninsertrow = false;
            throw ex;
        }//End Catch
        return mreturninsertrow;
    } //InsertRow

    //---------------------------------------------------------------
	//---- Update Methods
	//---------------------------------------------------------------

	/// <summary>
/// update an existing row
/// </summary>
/// <param name="vdrActivityDetail">datarow</param>
/// <param name="rlsBLLMessage">returned error list</param>

	public bool UpdateRow(dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref List<clsBLLMessage> rlsBLLMessage)
		{
		bool mreturnupdaterow = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		clsActivityDetailValidate bllActivityDetailValidate = new clsActivityDetailValidate();
		try
			{
			// The update is sent only after validation succeeds, and a failed validation returns
			// false rather than throwing.
			if (bllActivityDetailValidate.ValidateActivityDetail(vdrActivityDetail, ref rlsBLLMessage))
				{
				mreturnupdaterow = dalActivityDetail.UpdateRow(vdrActivityDetail);
				}
			else
				{
				mreturnupdaterow = false;
				} //End Else
			}//End Try
		catch (SqlException sx)
			{
			mreturnupdaterow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturnupdaterow = false;
			throw ex;
			}//End Catch
		return mreturnupdaterow;
		} //UpdateRow
	/// <summary>
/// update an existing row using list
/// </summary>
/// <param name="vobjActivityDetail">Row</param>
/// <param name="rlsBLLMessage">returned error list</param>
    public bool UpdateRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool mreturnupdaterow = true;
        clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
        clsActivityDetailValidate bllActivityDetailValidate = new clsActivityDetailValidate();
        try
        {
            if (bllActivityDetailValidate.ValidateActivityDetail(vobjActivityDetail, ref rlsBLLMessage))
            {
                mreturnupdaterow = dalActivityDetail.UpdateRow(vobjActivityDetail);
            }
            else
            {
                mreturnupdaterow = false;
            } //End Else
        }//End Try
        catch (SqlException sx)
        {
            mreturnupdaterow = false;
            throw sx;
        }//End Catch
        catch (Exception ex)
        {
            mreturnupdaterow = false;
            throw ex;
        }//End Catch
        return mreturnupdaterow;
    } //UpdateRow

    /// <summary>
/// update an existing row using sqlconnection and sqltransaction
/// </summary>
/// <param name="vdrActivityDetail">datarow</param>
/// <param name="rlsBLLMessage">returned error list</param>
/// <param name="rcnn">connection that's open</param>
/// <param name="rtrn">transaction</param>
	public bool UpdateRow(dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
		bool mreturnupdaterow = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		clsActivityDetailValidate bllActivityDetailValidate = new clsActivityDetailValidate();
		try
			{
			// This update runs on the caller's connection and transaction, which have to be open
			// and active before the call.
			if (bllActivityDetailValidate.ValidateActivityDetail(vdrActivityDetail, ref rlsBLLMessage))
				{
				mreturnupdaterow = dalActivityDetail.UpdateRow(vdrActivityDetail, ref rcnn, ref rtrn);
				}
			else
				{
				mreturnupdaterow = false;
				}//End Else
			}//End Try
		catch (SqlException sx)
			{
			mreturnupdaterow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturnupdaterow = false;
			throw ex;
			}//End Catch
		return mreturnupdaterow;
		}//UpdateRow
	/// <summary>
/// update an existing row using a list
/// </summary>
/// <param name="vobjActivityDetail">row</param>
/// <param name="rlsBLLMessage">returned error list</param>
/// <param name="rcnn">connection that's open</param>
/// <param name="rtrn">transaction</param>
    public bool UpdateRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool mreturnupdaterow = true;
        clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
        clsActivityDetailValidate bllActivityDetailValidate = new clsActivityDetailValidate();
        try
        {
            if (bllActivityDetailValidate.ValidateActivityDetail(vobjActivityDetail, ref rlsBLLMessage))
            {
                mreturnupdaterow = dalActivityDetail.UpdateRow(vobjActivityDetail, ref rcnn, ref rtrn);
            }
            else
            {
                mreturnupdaterow = false;
            }//End Else
        }//End Try
        catch (SqlException sx)
        {
            mreturnupdaterow = false;
            throw sx;
        }//End Catch
        catch (Exception ex)
        {
            mreturnupdaterow = false;
            throw ex;
        }//End Catch
        return mreturnupdaterow;
    } //UpdateRow

    //---------------------------------------------------------------
	//---- Save Methods
	//---------------------------------------------------------------

	/// <summary>
/// determines whether to add a new record or update an existing one
/// </summary>
/// <param name="vdrActivityDetail">datarow</param>
/// <param name="rintPKRowJustInserted">pk of row just inserted</param>
/// <param name="rlsBLLMessage">returned error list</param>
	public bool SaveRow(dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
		bool mreturnsaverow = true;
		try
			{
			// A primary key of zero or below, such as the 0 a new row carries, is treated as a new
			// record and inserted. Any positive key is updated.
			if (vdrActivityDetail.lngPKActivityDetail > 0)
				{
				mreturnsaverow = this.UpdateRow(vdrActivityDetail, ref rlsBLLMessage);
				}
			else
				{
				mreturnsaverow = this.InsertRow(vdrActivityDetail, ref rintPKRowJustInserted, ref rlsBLLMessage);
				}//End Else
			}//End Try
		catch (SqlException sx)
			{
			mreturnsaverow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturnsaverow = false;
			throw ex;
			}//End Catch
		return mreturnsaverow;
		} //SaveRow
	/// <summary>
/// determines whether to add a new record or update an existing one
/// </summary>
/// <param name="vobjActivityDetail">Row</param>
/// <param name="rintPKRowJustInserted">pk of row just inserted</param>
/// <param name="rlsBLLMessage">returned error list</param>
    public bool SaveRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool mreturnsaverow = true;
        try
        {
            if (vobjActivityDetail.lngPKActivityDetail > 0)
            {
                mreturnsaverow = this.UpdateRow(vobjActivityDetail, ref rlsBLLMessage);
            }
            else
            {
                mreturnsaverow = this.InsertRow(vobjActivityDetail, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }//End Else
        }//End Try
        catch (SqlException sx)
        {
            mreturnsaverow = false;
            throw sx;
        }//End Catch
        catch (Exception ex)
        {
            mreturnsaverow = false;
            throw ex;
        }//End Catch
        return mreturnsaverow;
    } //SaveRow

    /// <summary>
/// determines whether to add a new record or update an existing one
/// (transaction needed)
/// </summary>
/// <param name="vdrActivityDetail">datarow</param>
/// <param name="rintPKRowJustInserted">pk of row just inserted</param>
/// <param name="rlsBLLMessage">returned error list</param>
/// <param name="rcnn">connection that's open</param>
/// <param name="rtrn">transaction</param>
	public bool SaveRow(dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
		bool mreturnsaverow = true;
		try
			{
			// This is the same rule as the non-transactional SaveRow, but the open connection and
			// transaction are passed through to the chosen insert or update.
			if (vdrActivityDetail.lngPKActivityDetail > 0)
				{
				mreturnsaverow = this.UpdateRow(vdrActivityDetail, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
			else
				{
				mreturnsaverow = this.InsertRow(vdrActivityDetail, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}//End Else
			}//End Try
		catch (SqlException sx)
			{
			mreturnsaverow = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturnsaverow = false;
			throw ex;
			}//End Catch
		return mreturnsaverow;
		} //SaveRow
	/// <summary>
/// determines whether to add a new record or update an existing one
/// using list
/// (transaction needed)
/// </summary>
/// <param name="vobjActivityDetail">row</param>
/// <param name="rintPKRowJustInserted">pk of row just inserted</param>
/// <param name="rlsBLLMessage">returned error list</param>
/// <param name="rcnn">connection that's open</param>
/// <param name="rtrn">transaction</param>
    public bool SaveRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool mreturnsaverow = true;
        try
        {
            if (vobjActivityDetail.lngPKActivityDetail > 0)
            {
                mreturnsaverow = this.UpdateRow(vobjActivityDetail, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            else
            {
                mreturnsaverow = this.InsertRow(vobjActivityDetail, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }//End Else
        }//End Try
        catch (SqlException sx)
        {
            mreturnsaverow = false;
            throw sx;
        }//End Catch
        catch (Exception ex)
        {
            mreturnsaverow = false;
            throw ex;
        }//End Catch
        return mreturnsaverow;
    } //SaveRow

    //---------------------------------------------------------------
	//---- Additional Get Methods
	//---------------------------------------------------------------

	/// <summary>
/// get rows by lngFKActivity
/// </summary>
	public bool GetRowsByFKActivity(int vintFK, ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
		{
		bool mreturngetrowsbyfkactivity = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			// This is the same lookup SaveActivityDetail uses to find an activity's open row.
			mreturngetrowsbyfkactivity = dalActivityDetail.SelectByFKActivity(vintFK, ref rdtActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetrowsbyfkactivity = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetrowsbyfkactivity = false;
			throw ex;
			}//End Catch
		return mreturngetrowsbyfkactivity;
		}
	/// <summary>
/// get rows by lngFKAssignedTo
/// </summary>
	public bool GetRowsByFKAssignedTo(int vintFK, ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
		{
		bool mreturngetrowsbyfkassignedto = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturngetrowsbyfkassignedto = dalActivityDetail.SelectByFKAssignedTo(vintFK, ref rdtActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetrowsbyfkassignedto = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetrowsbyfkassignedto = false;
			throw ex;
			}//End Catch
		return mreturngetrowsbyfkassignedto;
		}
	/// <summary>
/// get rows by lngFKActivityDetailPreviousYear
/// </summary>
	public bool GetRowsByFKActivityDetailPreviousYear(int vintFK, ref dstActivityDetail.tblActivityDetailDataTable
		rdtActivityDetail)
		{
		bool mreturngetrowsbyfkactivitydetailpreviousyear = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturngetrowsbyfkactivitydetailpreviousyear = dalActivityDetail.SelectByFKActivityDetailPreviousYear
				(vintFK, ref rdtActivityDetail);
			}//End Try
		catch (SqlException sx)
			{
			mreturngetrowsbyfkactivitydetailpreviousyear = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetrowsbyfkactivitydetailpreviousyear = false;
			throw ex;
			}//End Catch
		return mreturngetrowsbyfkactivitydetailpreviousyear;
		}
	/// <summary>
/// get rows by lngFKCompany
/// </summary>
	public bool GetRowsByFKCompany(int vintFK, ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
		{
		bool mreturngetrowsbyfkcompany = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturngetrowsbyfkcompany = dalActivityDetail.SelectByFKCompany(vintFK, ref rdtActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetrowsbyfkcompany = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetrowsbyfkcompany = false;
			throw ex;
			}//End Catch
		return mreturngetrowsbyfkcompany;
		}
	/// <summary>
/// get rows by lngFKSection
/// </summary>
	public bool GetRowsByFKSection(int vintFK, ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
		{
		bool mreturngetrowsbyfksection = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturngetrowsbyfksection = dalActivityDetail.SelectByFKSection(vintFK, ref rdtActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetrowsbyfksection = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetrowsbyfksection = false;
			throw ex;
			}//End Catch
		return mreturngetrowsbyfksection;
		}
	/// <summary>
/// get rows by lngenmProgress
/// </summary>
	public bool GetRowsByEnumProgress(int venm, ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
		{
		bool mreturngetrowsbyenmProgress = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			// The value passed in is the integer form of an ActivityProgress value, the same form
			// stored in lngenmProgress.
			mreturngetrowsbyenmProgress = dalActivityDetail.SelectByEnumProgress(venm, ref rdtActivityDetail);
			}//End Try 
		catch (SqlException sx)
			{
			mreturngetrowsbyenmProgress = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturngetrowsbyenmProgress = false;
			throw ex;
			}//End Catch
		return mreturngetrowsbyenmProgress;
		}

	//---------------------------------------------------------------
	//---- Additional Delete Methods
	//---------------------------------------------------------------

	/// <summary>
/// delete rows by lngFKActivity
/// </summary>
	public bool DeleteRowsByFKActivity(int vintFK)
		{
		bool mreturndeleterowsbyfkactivity = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			// Removes all detail rows for the activity, including any open row that
			// SaveActivityDetail would otherwise close.
			mreturndeleterowsbyfkactivity = dalActivityDetail.DeleteByFKActivity(vintFK);
			}//End Try 
		catch (SqlException sx)
			{
			mreturndeleterowsbyfkactivity = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturndeleterowsbyfkactivity = false;
			throw ex;
			}//End Catch
		return mreturndeleterowsbyfkactivity;
		} //DeleteRowsByFKactivity
	/// <summary>
/// delete rows by lngFKAssignedTo
/// </summary>
	public bool DeleteRowsByFKAssignedTo(int vintFK)
		{
		bool mreturndeleterowsbyfkassignedto = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturndeleterowsbyfkassignedto = dalActivityDetail.DeleteByFKAssignedTo(vintFK);
			}//End Try 
		catch (SqlException sx)
			{
			mreturndeleterowsbyfkassignedto = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturndeleterowsbyfkassignedto = false;
			throw ex;
			}//End Catch
		return mreturndeleterowsbyfkassignedto;
		} //DeleteRowsByFKassignedTo
	/// <summary>
/// delete rows by lngFKActivityDetailPreviousYear
/// </summary>
	public bool DeleteRowsByFKActivityDetailPreviousYear(int vintFK)
		{
		bool mreturndeleterowsbyfkactivitydetailpreviousyear = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturndeleterowsbyfkactivitydetailpreviousyear = dalActivityDetail.DeleteByFKActivityDetailPreviousYear
				(vintFK);
			}//End Try
		catch (SqlException sx)
			{
			mreturndeleterowsbyfkactivitydetailpreviousyear = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturndeleterowsbyfkactivitydetailpreviousyear = false;
			throw ex;
			}//End Catch
		return mreturndeleterowsbyfkactivitydetailpreviousyear;
		} //DeleteRowsByFKactivityDetailPreviousYear
	/// <summary>
/// delete rows by lngFKCompany
/// </summary>
	public bool DeleteRowsByFKCompany(int vintFK)
		{
		bool mreturndeleterowsbyfkcompany = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturndeleterowsbyfkcompany = dalActivityDetail.DeleteByFKCompany(vintFK);
			}//End Try 
		catch (SqlException sx)
			{
			mreturndeleterowsbyfkcompany = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturndeleterowsbyfkcompany = false;
			throw ex;
			}//End Catch
		return mreturndeleterowsbyfkcompany;
		} //DeleteRowsByFKcompany
	/// <summary>
/// delete rows by lngFKSection
/// </summary>
	public bool DeleteRowsByFKSection(int vintFK)
		{
		bool mreturndeleterowsbyfksection = true;
		clsDALActivityDetail dalActivityDetail = new clsDALActivityDetail();
		try
			{
			mreturndeleterowsbyfksection = dalActivityDetail.DeleteByFKSection(vintFK);
			}//End Try 
		catch (SqlException sx)
			{
			mreturndeleterowsbyfksection = false;
			throw sx;
			}//End Catch
		catch (Exception ex)
			{
			mreturndeleterowsbyfksection = false;
			throw ex;
			}//End Catch
		return mreturndeleterowsbyfksection;
		} //DeleteRowsByFKsection

	//---------------------------------------------------------------
	//---- Additional Save Methods
	//---------------------------------------------------------------

	/// <summary>
/// closes the ActivityDetail row of the activity that has no end date yet by setting its end to now,
/// then, if the new progress is NEW, adds a new ActivityDetail row for the activity and the assignee
/// </summary>
/// <param name="venmNewActivityProgress">new progress of the activity</param>
/// <param name="vintPKActivity">pk of the activity</param>
/// <param name="vintPKAssignedTo">pk of the assignee</param>
		public bool SaveActivityDetail(ActivityProgress venmNewActivityProgress, int vintPKActivity, int vintPKAssignedTo)
		{
			bool mreturnsaveactivitydetail = true;

			

			int mintPKRowJustInsert = 0;
			// Validation messages gathered here stay local to this method and are not handed back
			// to the caller.
			List<clsBLLMessage> mlsBLLMessage = new List<clsBLLMessage>();
			int mintPKActivity = 0;
			IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable mdtActivityDetail = 
				new dstActivityDetail.tblActivityDetailDataTable();
			IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow mdrActivityDetail = 
				(dstActivityDetail.tblActivityDetailRow)mdtActivityDetail.NewRow();
			// A separate instance of this class is used for the load, update and save calls, so
			// each call builds its own data-layer object.
			clsActivityDetail bllActivityDetail = new clsActivityDetail();

			try
			{
				mintPKActivity = vintPKActivity;
				// The open-row lookup and its update run only if loading the activity's rows
				// succeeded. The NEW insert below runs either way.
				mreturnsaveactivitydetail = bllActivityDetail.GetRowsByFKActivity(mintPKActivity, ref mdtActivityDetail);

				//update existing record dtmEnd
				if (mreturnsaveactivitydetail)
				{
					// Only the first row without an end date is closed, in whatever order the data
					// layer returned the rows. Any further open rows for the same activity stay
					// open.
					mdrActivityDetail = mdtActivityDetail.AsEnumerable().FirstOrDefault(IsWithoutEnd);
					if (mdrActivityDetail != null)
					{
						// The end is set to the local current time, which moves the row above the
						// checking default, so IsWithoutEnd no longer matches it.
						mdrActivityDetail.dtmEnd = DateTime.Now;
						// The result of this update is overwritten when the NEW insert runs, so
						// the method's return value reflects the last step performed.
						mreturnsaveactivitydetail = bllActivityDetail.UpdateRow(mdrActivityDetail, ref mlsBLLMessage);
					}
				}

				//insert a new ActivityDetail row only if the status is NEW
				if (venmNewActivityProgress == ActivityProgress.NEW)
				{
					// The new row is created from the same table that was loaded above, so it gets
					// that table's column defaults. Only the fields set below are filled
					// explicitly.
					mdrActivityDetail = (dstActivityDetail.tblActivityDetailRow)mdtActivityDetail.NewRow();
					mdrActivityDetail.dtmCreated = DateTime.Now;
					// Start and created times come from two separate reads of the local clock, so
					// they can differ slightly.
					mdrActivityDetail.dtmStart = DateTime.Now;
					mdrActivityDetail.lngFKActivity = vintPKActivity;
					mdrActivityDetail.lngFKAssignedTo = vintPKAssignedTo;
					// The stored progress is the integer value of the enum, so this row always
					// holds the NEW value.
					mdrActivityDetail.lngenmProgress = (int)venmNewActivityProgress;
					// SaveRow decides between update and insert by the primary key. The row goes
					// through validation, and a validation failure returns false without throwing.
					mreturnsaveactivitydetail = bllActivityDetail.SaveRow(mdrActivityDetail, ref mintPKRowJustInsert, 
						ref mlsBLLMessage);
				}
			}//End Try
			catch (Exception ex)
			{
				throw ex;
			}//End Catch

			return mreturnsaveactivitydetail;
		} //SaveActivityDetail
	//---------------------------------------------------------------
	//---- End Methods
	//---------------------------------------------------------------
	} //End Class
}//End Namespace
