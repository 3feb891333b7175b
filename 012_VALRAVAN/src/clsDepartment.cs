using System;
using System.Collections.Generic;

/// <summary>
/// The Department Table business layer.
/// </summary>
namespace VALRAVAN
{
    /// <summary>
    /// An implementation of the <see cref="QTAC.Table.clsDepartment"/>
    /// business layer.
    /// </summary>
    public class clsDepartment
    {
        /// <summary>
        /// Inserts a Department record to represent "None" Department in a Company.
        /// </summary>
        /// <param name="vintFKCompany">An Integer containing the Primary Key of a Company.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see 
        /// <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The "(None)" row skips validation and is handed straight to the data layer with the
            // company key, name and a GUID set. rlsBLLMessage is never written here.
            Boolean blnSuccess = true;
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment = new IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable();
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow rdrDepartment;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                // NewRow builds a row that belongs to a local table but is not added to it; only
                // the data layer's insert stores it.
                rdrDepartment = (IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow)rdtDepartment.NewRow();
                rdrDepartment.lngFKCompany = vintFKCompany;
                rdrDepartment.strDepartmentName = "(None)";
                this.InsertDepartmentGuid(ref rdrDepartment);

                blnSuccess = rclsDALDepartment.InsertRow(rdrDepartment, ref rintPKRowJustInserted);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                // Rethrowing with throw and a variable resets the exception's stack trace to this
                // line; the assignment before it has no effect on the result because the method
                // exits by exception.
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Inserts a Department record to represent "None" Department in a Company.
        /// </summary>
        /// <param name="vintFKCompany">An Integer containing the Primary Key of a Company.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <param name="rcnn">
        /// An open <see cref="System.Data.SqlClient.SqlConnection"/> connection
        /// to be used by the underlying database access commands.
        /// </param>
        /// <param name="rtrn">
        /// An in-progress <see cref="System.Data.SqlClient.SqlTransaction"/> to be used by the underlying database access commands.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        public bool InsertNoneRow(int vintFKCompany, 
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            Boolean blnSuccess = true;
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment = new IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable();
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow rdrDepartment;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                // The "(None)" row is inserted on the caller's connection and transaction, so it
                // becomes permanent only when the caller commits.
                rdrDepartment = (IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow)rdtDepartment.NewRow();
                rdrDepartment.lngFKCompany = vintFKCompany;
                rdrDepartment.strDepartmentName = "(None)";
                this.InsertDepartmentGuid(ref rdrDepartment);

                blnSuccess = rclsDALDepartment.InsertRow(rdrDepartment, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves the "None" <see cref="QTAC.Table.Department"/> record
        /// for a <see cref="QTAC.Table.Company"/>
        /// </summary>
        /// <param name="vintFK">An Integer containing the Primary-Key of a Company</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.DepartmentDataTable"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetNoneByFKCompany(
            int vintFK,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                // This returns the company's "(None)" department, the row InsertNoneRow creates
                // named "(None)".
                blnSuccess = rclsDALDepartment.SelectNoneByFKCompany(vintFK, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves all <see cref="QTAC.Table.Department"/> records
        /// for a <see cref="QTAC.Table.Company"/> with 
        /// <b>none</b> being filtered out
        /// </summary>
        /// <param name="vintFK">An Integer containing the Primary-Key of a Company</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.DepartmentDataTable"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetDepartmentsByFKCompany(
            int vintFK,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                // This differs from GetRowsByFKCompany in that the data layer filters out the
                // "(None)" department.
                blnSuccess = rclsDALDepartment.SelectDepartmentsByFKCompany(vintFK, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Shortcut to retrieve the Department PK from the Department WPK.
        /// </summary>
        /// <param name="lngWPKDepartment">A long containing a Department WPK.</param>
        /// <returns>A long containing the Department PK.</returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>    
        public static int GetDepartmentPKFromWPK(
            int lngWPKDepartment)
        {
            int lngDepartmentPK = 0;

            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment = new IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable();
            clsDepartment rclsDepartment = new clsDepartment();

            try
            {
                // If the lookup fails, the method returns 0 rather than throwing, so callers must
                // treat 0 as "not found".
                if (rclsDepartment.GetRowsByWPKDepartment(
                    lngWPKDepartment,
                    ref rdtDepartment))
                {
                    // Only the first row is used; if more than one department shared this WPK, the
                    // others would be ignored.
                    lngDepartmentPK = rdtDepartment[0].lngPKDepartment;
                }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                throw rexcThrown;
            }

            return lngDepartmentPK;
        }

        /// <summary>
        /// Retrieves a branch record by its Global GUID.
        /// </summary>
        /// <param name="strGlobalId">A String containing a GUID to search by.</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetDepartmentRowByGlobalId(
            string strGlobalId,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.SelectDepartmentByGlobalId(strGlobalId, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Assigns and inserts a new globally unique identifier (GUID) for a Department row.
        /// </summary>
        /// <param name="rdrDepartment">Department row to be updated.</param>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public void InsertDepartmentGuid(ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow vdrDepartment)
        {
            try
            {
                try
                {
                    // strID is read before it is replaced, so an existing non-empty global ID is
                    // kept and only a missing or empty one gets a new GUID.
                    if (string.IsNullOrEmpty(vdrDepartment.strID))
                    {
                        vdrDepartment.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (System.Data.StrongTypingException)
                {
                    vdrDepartment.strID = Guid.NewGuid().ToString();
                }
		catch (InvalidCastException)
                {
                    vdrDepartment.strID = Guid.NewGuid().ToString();
                }
            }
            catch (System.Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Assigns and inserts a new globally unique identifier (GUID) for a Department row.
        /// </summary>
        /// <param name="vobjDepartment">Department list to be updated.</param>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public void InsertDepartmentGuid(ref IXVENOR.Lists.Table.Department vobjDepartment)
        {
            try
            {
                try
                {
                    // The same rule holds for the list object: an existing non-empty strID is kept
                    // and only a null or empty one gets a new GUID.
                    if (string.IsNullOrEmpty(vobjDepartment.strID))
                    {
                        vobjDepartment.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (System.Data.StrongTypingException)
                {
                    vobjDepartment.strID = Guid.NewGuid().ToString();
                }
		catch (InvalidCastException)
                {
                    vobjDepartment.strID = Guid.NewGuid().ToString();
                }
            }
            catch (System.Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Retrieves a Department by name.
        /// </summary>
        /// <param name="strDepartmentName">A string containing the name of the Department.</param>
        /// <param name="lngFKCompany">An long containing the FK of the Company.</param>
        /// <returns>
        /// A long representing the PK of the Department
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public static int GetDepartmentPKByNameForCompany(
            string strDepartmentName,
            int lngFKCompany)
        {
            // A null name or a company key of zero or less throws at once, before any database
            // call is made.
            if (strDepartmentName == null ||
                lngFKCompany <= 0)
            { throw new ArgumentNullException("Invalid Object"); }

            Int32 lngPK = 0;
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment = new IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable();
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            lngPK = rclsDALDepartment.SelectDepartmentPKByNameForCompany(
                strDepartmentName,
                lngFKCompany);

            return lngPK;
        }

        /// <summary>
        /// Retrieves the name of a Department.
        /// </summary>
        /// <param name="lngPKDepartment">A long containing the PK of the Department.</param>
        /// <param name="strDepartmentName">A string reference containing the name of the Department.</param>
        /// <returns>
        /// A Boolean value indicating whether or not the record was retrieved.
        /// If successfulve, strDepartmentName will contain the name.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetDepartmentName(
            int lngPKDepartment,
            ref string strDepartmentName)
        {
            // A PK below 1 returns false and sets strDepartmentName to an empty string without
            // touching the database. This check comes before the null check, so a null name with
            // PK 0 returns false instead of throwing.
            if (lngPKDepartment < 1)
            {
                strDepartmentName  = "";
                return false;
            }

            // The caller must pass a non-null string, even though its value is overwritten on
            // success.
            if(strDepartmentName == null)
            { throw new ArgumentNullException("Invalid Object"); }

            Boolean blnSuccess = false;
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment = new IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable();
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            // On a failed lookup strDepartmentName is left as the caller passed it, not cleared.
            if(rclsDALDepartment.SelectRow(lngPKDepartment, ref rdtDepartment))
            {
                blnSuccess = true;
                // Only the first returned row's name is used.
                strDepartmentName = rdtDepartment[0].strDepartmentName;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Sets the default values for a Department row.
        /// </summary>
        /// <param name="rdrDepartment">A reference to an intance of <see cref="QTAC.Datasets.dstDepartment.tblDepartmentRow"/>
        /// to use as the container for the table row.
        /// </param>
        /// <returns>True for success, false for fail.</returns>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow rdrDepartment)
        {
            Boolean blnSuccess = true;

            try
            {
                // These defaults give a row with no company (0), not modifiable, empty text fields
                // and empty strID. Because strID is then empty rather than DBNull,
                // InsertDepartmentGuid will replace it with a new GUID on insert.
                rdrDepartment.lngFKCompany = 0;
                rdrDepartment.blnModifiable = false;
                rdrDepartment.strDepartmentName = "";
                rdrDepartment.strShortCode = "";
                rdrDepartment.strDepartmentGLCode = "";
                rdrDepartment.lngenmPortalRowStatus = 0;
                rdrDepartment.lngWPKDepartment = 0;
                rdrDepartment.lngFKDepartmentPreviousYear = 0;
                rdrDepartment.lngenmPortalStatus  = 0;
                rdrDepartment.strID = "";
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves a Department record by PK.
        /// </summary>
        /// <param name="vintPK">An Integer containing the Primary-Key to search by.</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetDepartmentRow(
            int vintPK,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.SelectRow(vintPK, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves a Department record by PK.
        /// </summary>
        /// <param name="vintPK">An Integer containing the Primary-Key to search by.</param>
        /// <param name="rlsDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> list.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetDepartmentRow(
            int vintPK,
            ref List<IXVENOR.Lists.Table.Department> rlsDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.SelectRow(vintPK, ref rlsDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves all Department records.
        /// </summary>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetDepartmentRows(
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.SelectRows(ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves all Department records.
        /// </summary>
        /// <param name="rlsDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetDepartmentRows(
            ref List<IXVENOR.Lists.Table.Department> rlsDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.SelectRows(ref rlsDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Removes the Department record with a specified Primary-Key.
        /// </summary>
        /// <param name="vintPK">An Integer containing the Primary-Key to search by.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool DeleteDepartmentRow(int vintPK)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Removes all Department records.
        /// </summary>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool DeleteDepartmentRows()
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                // This removes every Department row regardless of company.
                blnSuccess = rclsDALDepartment.DeleteRows();
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Inserts a Department record.
        /// </summary>
        /// <param name="vdrDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to insert.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see 
        /// <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool InsertRow(
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow vdrDepartment,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();
            clsDepartmentValidate rclsDepartmentValidate = new clsDepartmentValidate();

            try
            {
                if (rclsDepartmentValidate.ValidateDepartment(
                    vdrDepartment,
                    ref rlsBLLMessage))
                {
                    // The GUID is assigned after validation passes and before the row reaches the
                    // data layer, so a row that fails validation keeps its strID unchanged and the
                    // stored row always carries a global ID.
                    InsertDepartmentGuid(
                       ref vdrDepartment);

                    blnSuccess = rclsDALDepartment.InsertRow(
                        vdrDepartment,
                        ref rintPKRowJustInserted);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Inserts a Department record.
        /// </summary>
        /// <param name="vobjDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to insert.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see 
        /// <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool InsertRow(
            IXVENOR.Lists.Table.Department vobjDepartment,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();
            clsDepartmentValidate rclsDepartmentValidate = new clsDepartmentValidate();

            try
            {
                if (rclsDepartmentValidate.ValidateDepartment(
                    vobjDepartment,
                    ref rlsBLLMessage))
                {
                    // The GUID is assigned after validation and before the insert, the same order
                    // as the row overload, so an invalid object is never given an ID.
                    InsertDepartmentGuid(
                       ref vobjDepartment);

                    blnSuccess = rclsDALDepartment.InsertRow(
                        vobjDepartment,
                        ref rintPKRowJustInserted);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Inserts a Department record.
        /// </summary>
        /// <param name="vdrDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to insert.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <param name="rcnn">
        /// An open <see cref="System.Data.SqlClient.SqlConnection"/> connection
        /// to be used by the underlying database access commands.
        /// </param>
        /// <param name="rtrn">
        /// An in-progress <see cref="System.Data.SqlClient.SqlTransaction"/> to be used by the underlying database access commands.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool InsertRow(
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow vdrDepartment,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();
            clsDepartmentValidate rclsDepartmentValidate = new clsDepartmentValidate();

            try
            {
                if (rclsDepartmentValidate.ValidateDepartment(
                    vdrDepartment,
                    ref rlsBLLMessage))
                {
                    // The GUID is set before the insert runs inside the caller's transaction, so
                    // the stored row carries its global ID even if the transaction is later
                    // committed by the caller.
                    InsertDepartmentGuid(
                       ref vdrDepartment);

                    blnSuccess = rclsDALDepartment.InsertRow(
                        vdrDepartment,
                        ref rintPKRowJustInserted,
                        ref rcnn,
                        ref rtrn);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Inserts a Department record.
        /// </summary>
        /// <param name="vobjDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to insert.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <param name="rcnn">
        /// An open <see cref="System.Data.SqlClient.SqlConnection"/> connection
        /// to be used by the underlying database access commands.
        /// </param>
        /// <param name="rtrn">
        /// An in-progress <see cref="System.Data.SqlClient.SqlTransaction"/> to be used by the underlying database access commands.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool InsertRow(
            IXVENOR.Lists.Table.Department vobjDepartment,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();
            clsDepartmentValidate rclsDepartmentValidate = new clsDepartmentValidate();

            try
            {
                if (rclsDepartmentValidate.ValidateDepartment(
                    vobjDepartment,
                    ref rlsBLLMessage))
                {
                    // The GUID is set before the insert inside the caller's transaction, matching
                    // the order used by the other insert overloads.
                    InsertDepartmentGuid(
                       ref vobjDepartment);

                    blnSuccess = rclsDALDepartment.InsertRow(
                        vobjDepartment,
                        ref rintPKRowJustInserted,
                        ref rcnn,
                        ref rtrn);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a Department record.
        /// </summary>
        /// <param name="vdrDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to update.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see 
        /// <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool UpdateRow(
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow vdrDepartment,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();
            clsDepartmentValidate rclsDepartmentValidate = new clsDepartmentValidate();

            try
            {
                // Updates pass through the same validation as inserts, but no GUID is assigned
                // here, so an existing row keeps whatever strID it already has.
                if (rclsDepartmentValidate.ValidateDepartment(
                    vdrDepartment,
                    ref rlsBLLMessage))
                {

                    blnSuccess = rclsDALDepartment.UpdateRow(
                        vdrDepartment);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a Department record.
        /// </summary>
        /// <param name="vobjDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to update.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see 
        /// <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool UpdateRow(
            IXVENOR.Lists.Table.Department vobjDepartment,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();
            clsDepartmentValidate rclsDepartmentValidate = new clsDepartmentValidate();

            try
            {
                if (rclsDepartmentValidate.ValidateDepartment(
                    vobjDepartment,
                    ref rlsBLLMessage))
                {

                    blnSuccess = rclsDALDepartment.UpdateRow(
                        vobjDepartment);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a Department record.
        /// </summary>
        /// <param name="vdrDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to update.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <param name="rcnn">
        /// An open <see cref="System.Data.SqlClient.SqlConnection"/> connection
        /// to be used by the underlying database access commands.
        /// </param>
        /// <param name="rtrn">
        /// An in-progress <see cref="System.Data.SqlClient.SqlTransaction"/> to be used by the underlying database access commands.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool UpdateRow(
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow vdrDepartment,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();
            clsDepartmentValidate rclsDepartmentValidate = new clsDepartmentValidate();

            try
            {
                if (rclsDepartmentValidate.ValidateDepartment(
                    vdrDepartment,
                    ref rlsBLLMessage))
                {

                    blnSuccess = rclsDALDepartment.UpdateRow(
                        vdrDepartment,
                        ref rcnn,
                        ref rtrn);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a Department record.
        /// </summary>
        /// <param name="vobjDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to update.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <param name="rcnn">
        /// An open <see cref="System.Data.SqlClient.SqlConnection"/> connection
        /// to be used by the underlying database access commands.
        /// </param>
        /// <param name="rtrn">
        /// An in-progress <see cref="System.Data.SqlClient.SqlTransaction"/> to be used by the underlying database access commands.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool UpdateRow(
            IXVENOR.Lists.Table.Department vobjDepartment,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();
            clsDepartmentValidate rclsDepartmentValidate = new clsDepartmentValidate();

            try
            {
                if (rclsDepartmentValidate.ValidateDepartment(
                    vobjDepartment,
                    ref rlsBLLMessage))
                {

                    blnSuccess = rclsDALDepartment.UpdateRow(
                        vobjDepartment,
                        ref rcnn,
                        ref rtrn);
                }
                else
                { blnSuccess = false; }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a Department record.
        /// </summary>
        /// <param name="vdrDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to update.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see 
        /// <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool SaveRow(
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow vdrDepartment,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnSuccess = true;

            try
            {
                // A positive lngPKDepartment means the row already exists and is updated; zero or
                // a negative value is taken as new and inserted. rintPKRowJustInserted is written
                // only on the insert path and is left as it was on update.
                if (vdrDepartment.lngPKDepartment > 0)
                {
                    blnSuccess = UpdateRow(
                        vdrDepartment,
                        ref rlsBLLMessage);
                }
                else
                {
                    blnSuccess = InsertRow(
                        vdrDepartment,
                        ref rintPKRowJustInserted,
                        ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a Department record.
        /// </summary>
        /// <param name="vobjDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to update.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see 
        /// <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool SaveRow(
            IXVENOR.Lists.Table.Department vobjDepartment,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnSuccess = true;

            try
            {
                // Same rule as the row overload: a positive PK updates, anything else inserts, and
                // only an insert sets rintPKRowJustInserted.
                if (vobjDepartment.lngPKDepartment > 0)
                {
                    blnSuccess = UpdateRow(
                        vobjDepartment,
                        ref rlsBLLMessage);
                }
                else
                {
                    blnSuccess = InsertRow(
                        vobjDepartment,
                        ref rintPKRowJustInserted,
                        ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a Department record.
        /// </summary>
        /// <param name="vdrDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to update.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <param name="rcnn">
        /// An open <see cref="System.Data.SqlClient.SqlConnection"/> connection
        /// to be used by the underlying database access commands.
        /// </param>
        /// <param name="rtrn">
        /// An in-progress <see cref="System.Data.SqlClient.SqlTransaction"/> to be used by the underlying database access commands.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool SaveRow(
            IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentRow vdrDepartment,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            Boolean blnSuccess = true;

            try
            {
                // A positive PK updates within the given transaction and anything else inserts
                // within it, so both paths share the caller's connection and commit or rollback.
                if (vdrDepartment.lngPKDepartment > 0)
                {
                    blnSuccess = UpdateRow(
                        vdrDepartment,
                        ref rlsBLLMessage,
                        ref rcnn,
                        ref rtrn);
                }
                else
                {
                    blnSuccess = InsertRow(
                        vdrDepartment,
                        ref rintPKRowJustInserted,
                        ref rlsBLLMessage,
                        ref rcnn,
                        ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a Department record.
        /// </summary>
        /// <param name="vobjDepartment">An instance of a <see cref="QTAC.Table.Department"/> record to update.</param>
        /// <param name="rlsBLLMessage">
        /// A generic List of <see cref="QTAC.BLLMessage"/> business objects
        /// containing access errors that are encountered during the function call
        /// are added to this list.
        /// </param>
        /// <param name="rcnn">
        /// An open <see cref="System.Data.SqlClient.SqlConnection"/> connection
        /// to be used by the underlying database access commands.
        /// </param>
        /// <param name="rtrn">
        /// An in-progress <see cref="System.Data.SqlClient.SqlTransaction"/> to be used by the underlying database access commands.
        /// </param>
        /// <returns>
        /// A Boolean value indicating whether or not the function call was successfull.
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool SaveRow(
            IXVENOR.Lists.Table.Department vobjDepartment,
            ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            Boolean blnSuccess = true;

            try
            {
                // A positive PK updates and anything else inserts, both on the caller's connection
                // and transaction.
                if (vobjDepartment.lngPKDepartment > 0)
                {
                    blnSuccess = UpdateRow(
                        vobjDepartment,
                        ref rlsBLLMessage,
                        ref rcnn,
                        ref rtrn);
                }
                else
                {
                    blnSuccess = InsertRow(
                        vobjDepartment,
                        ref rintPKRowJustInserted,
                        ref rlsBLLMessage,
                        ref rcnn,
                        ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves a Department record by FK.
        /// </summary>
        /// <param name="vintFK">An Integer containing the Foreign-Key to search by.</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetRowsByFKCompany(
            int vintFK,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                // Unlike GetDepartmentsByFKCompany, this returns every department for the company,
                // including "(None)".
                blnSuccess = rclsDALDepartment.SelectByFKCompany(vintFK, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves a Department record by FK.
        /// </summary>
        /// <param name="vintFK">An Integer containing the Foreign-Key to search by.</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetRowsByFKDepartmentPreviousYear(
            int vintFK,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                // This finds departments whose lngFKDepartmentPreviousYear points at the given
                // key, so it returns the current-year rows that link back to that department.
                blnSuccess = rclsDALDepartment.SelectByFKDepartmentPreviousYear(vintFK, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves a Department record by Enmerator.
        /// </summary>
        /// <param name="venm">An Integer containing the enumeration key.</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetRowsByEnumPortalRowStatus(
            int venm,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.SelectByEnumPortalRowStatus(venm, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves a Department record by Enmerator.
        /// </summary>
        /// <param name="venm">An Integer containing the enumeration key.</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetRowsByEnumPortalStatus(
            int venm,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.SelectByEnumPortalStatus(venm, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Retrieves a Department record by WPK.
        /// </summary>
        /// <param name="vlngWPK">An Integer containing the WPK key to search by.</param>
        /// <param name="rdtDepartment">A reference to an instance of a <see cref="QTAC.Table.Department"/> data-set.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool GetRowsByWPKDepartment(
            int vlngWPK,
            ref IXVENOR.Datasets.Standard.dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.SelectByWPKDepartment(vlngWPK, ref rdtDepartment);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Removes Department records by FK.
        /// </summary>
        /// <param name="vintFK">An Integer containing the Foreign-Key to search by.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                // This removes every department for the company, including its "(None)" row.
                blnSuccess = rclsDALDepartment.DeleteByFKCompany(vintFK);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Removes Department records by FK.
        /// </summary>
        /// <param name="vintFK">An Integer containing the Foreign-Key to search by.</param>
        /// <returns>
        /// A Boolean value indicating whether the function was successful. 
        /// When this value is <b>false</b>, see <b>rlsBLLMessage</b> for further information regarding this error.
        /// </returns>
        /// <exception cref="System.Data.SqlClient.SqlException">
        /// Thrown when a connection level error occurs.
        /// </exception>
        /// <exception cref="System.Exception">
        /// Thrown when an unknown error occurs.
        /// </exception>
        public bool DeleteRowsByFKDepartmentPreviousYear(int vintFK)
        {
            Boolean blnSuccess = true;
            IXVENOR.clsDALDepartment rclsDALDepartment = new IXVENOR.clsDALDepartment();

            try
            {
                blnSuccess = rclsDALDepartment.DeleteByFKDepartmentPreviousYear(vintFK);
            }
            catch (System.Data.SqlClient.SqlException rsqlexThrown)
            {
                blnSuccess = false;
                throw rsqlexThrown;
            }
            catch (System.Exception rexcThrown)
            {
                blnSuccess = false;
                throw rexcThrown;
            }

            return blnSuccess;
        }

    } // End of Class clsDepartment

} // End of Namespace
