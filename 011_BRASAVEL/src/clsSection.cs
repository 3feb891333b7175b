using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using DORVAVO;
using DORVAVO.Datasets.Standard;
using DORVAVO.Datasets.Extended;

namespace BRASAVEL
{
    /// <summary>
    /// Class to support Section maintenance
    /// </summary>
    public class clsSection
    {
        #region "Methods"

        #region "Select methods"

        /// <summary>
        /// Returns a list of the key fields for the entire table.
        /// </summary>
        /// <param name="rdtSection">Data table of the key fields of all sections.</param>
        public bool GetSectionRowsForKeyFields(ref dstxSectionKeyFields.vwSectionKeyFieldsDataTable rdtSection)
        {
            // This returns only the key-field view of every section, not full rows, filled into
            // the caller's data table.
            bool blnReturn;

            clsDALSection objDALSection = new clsDALSection();

            blnReturn = true;

            try
            {
                // The boolean comes straight from the data layer. Exceptions are rethrown to the
                // caller.
                blnReturn = objDALSection.SelectRowsForKeyFields( ref rdtSection);
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Returns the first company, in name order, in a section.
        /// </summary>
        /// <param name="intPKSection">Primary key of the section.</param>
        /// <param name="rdrCompany">First company in the section.</param>
        public bool GetFirstCompanyInSectionByCompanyName(int intPKSection, ref dstCompany.tblCompanyRow rdrCompany)
        {
            // The ordering by company name is done by the data layer. This method only passes the
            // section key and the caller's row reference through.
            bool blnReturn;

            clsDALSection objDALSection = new clsDALSection();

            blnReturn = true;

            try
            {
                // rdrCompany is passed by ref so the data layer can assign the found row. What it
                // holds when the section has no companies depends on
                // SelectFirstCompanyInSectionOrderByCompanyName.
                blnReturn = objDALSection.SelectFirstCompanyInSectionOrderByCompanyName(intPKSection, ref rdrCompany);
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Returns the section name for a given PK.
        /// </summary>
        /// <param name="vintPKSection">PK to use for the selection.</param>
        public static string GetSectionNameForPK(int vintPKSection)
        {
            // This is static, so callers need no instance; it makes its own clsSection for the
            // lookup. It returns an empty string when GetSectionRow reports false.
            clsSection objSection = new clsSection();

            dstSection.tblSectionDataTable dtSection = new dstSection.tblSectionDataTable();

            string strReturn = "";

            try
            {
                // The name is read only when GetSectionRow returns true, and the first row of the
                // filled table is used. Errors are rethrown, not mapped to an empty string.
                if (objSection.GetSectionRow(vintPKSection, ref dtSection))
                {
                    strReturn = dtSection[0].strSection;
                }
            }
            catch (SqlException sqlex)
            {
                throw sqlex;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strReturn;
        }

        /// <summary>
        /// Returns an instance of the dstSection.tblSectionRow class.
        /// </summary>
        /// <param name="vintPK">Primary key for the Section table.</param>
        /// <param name="rdtSection">Data table of dstSection.tblSectionRow instance for the Primary Key.</param>
        public bool GetSectionRow(int 
            vintPK, 
            ref dstSection.tblSectionDataTable
            rdtSection)
        {
            // A true return only reflects what the data layer's SelectRow reported. Database and
            // other errors propagate to the caller.
            bool blnReturn;

            clsDALSection objDALSection = new clsDALSection();

            blnReturn = true;

            try {
                blnReturn = objDALSection.SelectRow(vintPK, 
                    ref rdtSection);
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Returns the whole dataset of Section instances.
        /// </summary>
        /// <param name="rdtSection">Data table of all Section instances.</param>
        public bool GetSectionRows(ref 
            dstSection.tblSectionDataTable
            rdtSection)
        {
            // The whole Section table is loaded into the caller's data table. Use
            // GetSectionRowsForKeyFields when only the key fields are needed.
            bool blnReturn;

            clsDALSection objDALSection = 
                new clsDALSection();

            blnReturn = true;

            try {
                blnReturn = objDALSection.SelectRows(
                    ref rdtSection);
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        #endregion "Select methods"

        #region "Delete methods"

        /// <summary>
        /// Deletes a Section row.
        /// </summary>
        /// <param name="vintPK">Primary key of the row to delete.</param>
        public bool DeleteSectionRow(int 
            vintPK)
        {
            // No check is made here that companies or other rows still refer to this section. Any
            // such rule rests with the data layer or the database.
            bool blnReturn;

            clsDALSection objDALSection =
                new clsDALSection();

            blnReturn = true;

            try {
                blnReturn = objDALSection.DeleteRow(vintPK);
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Deletes all Section rows.
        /// </summary>
        public bool DeleteSectionRows()
        {
            // This removes every section row in one call, with no filter or validation at this
            // level.
            bool blnReturn;

            clsDALSection objDALSection =
                new clsDALSection();

            blnReturn = true;

            try {
                blnReturn = objDALSection.DeleteRows();
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        #endregion "Delete methods"

        #region "Validate methods"


        #endregion "Validate methods"

        #region "CRUD methods"

        /// <summary>
        /// Inserts a Section row.
        /// </summary>
        /// <param name="vdrSection">Section instance to update.</param>
        /// <param name="rintPKRowJustInserted">Primary key of th row just inserted.</param>
        /// <param name="rlsBLLMessage">List of Section messages.</param>
        /// <returns>Returns a boolean value true if successful</returns>
        public bool InsertRow(dstSection.tblSectionRow 
            vdrSection, 
            ref int rintPKRowJustInserted , ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Validation runs before any database work. A section that fails ValidateSection is
            // never sent to the data layer.
            bool blnReturn;

            clsDALSection objDALSection = new clsDALSection();

            clsSectionValidate objValidate = new clsSectionValidate();

            try
            {
                // Messages from ValidateSection are added to the caller's list. On failure, false
                // is returned and rintPKRowJustInserted is left unchanged.
                if (objValidate.ValidateSection(vdrSection, ref rlsBLLMessage))
                {
                    blnReturn = objDALSection.InsertRow(vdrSection,
                        ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Inserts a Section row.
        /// </summary>
        /// <param name="vdrSection">Section instance to update.</param>
        /// <param name="rintPKRowJustInserted">Primary key of th row just inserted.</param>
        /// <param name="rlsBLLMessage">List of Section messages.</param>
        /// <param name="rcnn">Connection to insert with.</param>
        /// <param name="rtrn">Transaction to insert with.</param>
        /// <returns>Returns a boolean value true if successful</returns>
        public bool InsertRow(dstSection.tblSectionRow
            vdrSection,
            ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, 
            ref SqlConnection rcnn, 
            ref SqlTransaction rtrn
            )
        {
            // This overload runs the insert inside the caller's connection and transaction. The
            // code here never commits, rolls back or closes them.
            bool blnReturn;

            clsDALSection objDALSection = new clsDALSection();

            clsSectionValidate objValidate = new clsSectionValidate();

            try
            {
                if (objValidate.ValidateSection(vdrSection, ref rlsBLLMessage))
                {
                    blnReturn = objDALSection.InsertRow(vdrSection,
                        ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Updates a Section row.
        /// </summary>
        /// <param name="vdrSection">Section to update.</param>
        /// <param name="rlsBLLMessage">List of Section messages.</param>
        /// <returns>Returns a boolean value true if successful</returns>
        public bool UpdateRow(dstSection.tblSectionRow
            vdrSection, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The data layer is only called after validation succeeds. Messages explaining a
            // failure are in rlsBLLMessage.
            bool blnReturn;

            clsDALSection objDALSection = 
                new clsDALSection();

            clsSectionValidate objValidate = new clsSectionValidate();

            try
            {
                if (objValidate.ValidateSection(vdrSection, ref rlsBLLMessage))
                {
                    blnReturn = objDALSection.UpdateRow(vdrSection);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Updates a Section row.
        /// </summary>
        /// <param name="vdrSection">Section to update.</param>
        /// <param name="rlsBLLMessage">List of Section messages.</param>
        /// <param name="rcnn">Connection to update with.</param>
        /// <param name="rtrn">Transaction to update with.</param>
        /// <returns>Returns a boolean value true if successful</returns>
        public bool UpdateRow(dstSection.tblSectionRow
            vdrSection,
            ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            // This is the transactional form of UpdateRow. The caller supplies an open connection
            // and its matching transaction, and decides whether to commit.
            bool blnReturn;

            clsDALSection objDALSection =
                new clsDALSection();

            clsSectionValidate objValidate = new clsSectionValidate();

            try
            {
                if (objValidate.ValidateSection(vdrSection, ref rlsBLLMessage))
                {
                    blnReturn = objDALSection.UpdateRow(vdrSection, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }
        /// <summary>
        /// Inserts or updates a Section row.
        /// </summary>
        /// <param name="vdrSection">Section instance to save.</param>
        /// <param name="rintPKRowJustInserted">Primary key just inserted.</param>
        /// <param name="rlsBLLMessage">List of Section messages.</param>
        /// <remarks>If the instance of Section refers to an
        /// existing row then the row is updated,
        /// otherwise a new row is created.</remarks>
        public bool SaveRow(
            dstSection.tblSectionRow 
            vdrSection, ref int
                rintPKRowJustInserted, ref
                List<clsBLLMessage> rlsBLLMessage)
        {
            // SaveRow runs no validation and never writes to rlsBLLMessage, so invalid rows reach
            // the data layer as they are.
            bool blnReturn;

            clsDALSection objDALSection =
                new clsDALSection();

            try {
                // A positive lngPKSection updates the existing row. A value of zero or below
                // inserts a new row and reports its key through rintPKRowJustInserted.
                if (vdrSection.lngPKSection > 0) {
                    blnReturn = objDALSection.UpdateRow(
                        vdrSection);
                }
                else {
                    blnReturn = objDALSection.InsertRow(
                        vdrSection,
                        ref rintPKRowJustInserted);
                }
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Inserts or updates a Section row.
        /// </summary>
        /// <param name="vdrSection">Section instance to save.</param>
        /// <param name="rintPKRowJustInserted">Primary key just inserted.</param>
        /// <param name="rlsBLLMessage">List of Section messages.</param>
        /// <param name="rcnn">Connection to insert with.</param>
        /// <param name="rtrn">Transaction to insert with.</param>
        /// <remarks>If the instance of Section refers to an
        /// existing row then the row is updated,
        /// otherwise a new row is created.</remarks>
        public bool SaveRow(
            dstSection.tblSectionRow
            vdrSection, ref int
                rintPKRowJustInserted, ref
                List<clsBLLMessage> rlsBLLMessage,
                ref SqlConnection rcnn,
                ref SqlTransaction rtrn)
        {
            // This is the transactional form of SaveRow, with the same key rule and no validation.
            // The caller keeps control of commit and rollback.
            bool blnReturn;

            clsDALSection objDALSection =
                new clsDALSection();

            try
            {
                // For example, lngPKSection = 7 updates section 7 on rtrn, while 0 inserts a new
                // section on the same transaction.
                if (vdrSection.lngPKSection > 0)
                {
                    blnReturn = objDALSection.UpdateRow(
                        vdrSection, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = objDALSection.InsertRow(
                        vdrSection,
                        ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        #endregion "CRUD methods"



        #endregion "Methods"

    }

}
