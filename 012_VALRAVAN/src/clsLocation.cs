/*
 * Business-layer operations for location records: each public method builds a fresh data-access
 * object, forwards its arguments to one data-access call, and returns that call's boolean. Rows
 * travel either as typed dataset rows or as list objects, and most operations come in both shapes.
 * The insert and update paths run the location validator first, and inserts give strID a new GUID
 * before the data-access insert. SaveRow picks insert or update from the primary key. Overloads
 * that take a connection and transaction pass them straight through, so the caller opens, commits
 * and rolls back.
 */
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Standard.dstLocationTableAdapters;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace VALRAVAN
{
/// <summary>
/// Has no fields, so calls share no state and the order of calls does not matter; every method
/// builds its own data-access and validator objects.
/// </summary>
public class clsLocation
{
    /// <summary>
    /// Inserts the default "(None)" location for a company. Unlike InsertRow, it skips validation,
    /// but it still assigns a GUID to strID before the insert.
    /// rlsBLLMessage is never written to. rintPKRowJustInserted receives the new key from the DAL.
    /// </summary>
    public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool blnReturn = true;
        // The table is only a template for NewRow: the row gets the table's typed columns but is
        // never added to dtLocation.Rows.
        dstLocation.tblLocationDataTable dtLocation = new dstLocation.tblLocationDataTable();
        dstLocation.tblLocationRow drLocation;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            drLocation = (dstLocation.tblLocationRow)dtLocation.NewRow();
            drLocation.lngFKCompany = vintFKCompany;
            drLocation.strLocationName = "(None)";
            // This path skips validation, so this call is the only step that fills in the record's
            // GUID before it is written.
            this.InsertLocationGuid(ref drLocation);
            // The data-access layer decides success and writes the new key into
            // rintPKRowJustInserted; this method passes both back unchanged.
            blnReturn = objDAL.InsertRow(drLocation, ref rintPKRowJustInserted);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Transactional form of InsertNoneRow: it works the same way, but the insert runs on the
    /// caller's connection and transaction, so it commits or rolls back with the caller's other
    /// work.
    /// </summary>
    public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool blnReturn = true;
        dstLocation.tblLocationDataTable dtLocation = new dstLocation.tblLocationDataTable();
        dstLocation.tblLocationRow drLocation;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            drLocation = (dstLocation.tblLocationRow)dtLocation.NewRow();
            drLocation.lngFKCompany = vintFKCompany;
            drLocation.strLocationName = "(None)";
            this.InsertLocationGuid(ref drLocation);
            // The connection and transaction go through by ref and are never closed, committed or
            // rolled back here; the caller owns their lifetime.
            blnReturn = objDAL.InsertRow(drLocation, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Fills the caller's table through SelectLocationsByFKCompany; the table is passed by ref, so
    /// the data-access layer may fill it or swap it for a new instance.
    /// </summary>
    public bool GetLocationsByFKCompany(int vintFK, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectLocationsByFKCompany(vintFK, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Works like GetLocationsByFKCompany but calls SelectNoneByFKCompany; the result lands in
    /// rdtLocation and the boolean comes straight from the data-access layer.
    /// </summary>
    public bool GetNoneByFKCompany(int vintFK, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectNoneByFKCompany(vintFK, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Maps a WPK value to the location's primary key. It returns 0 when the lookup returns false;
    /// for example, if the lookup for 42 succeeds and the first row has lngPKLocation 7, it returns
    /// 7.
    /// </summary>
    public static int GetLocationPKFromWPK(int lngWPKLocation)
    {
        int lngReturn = 0;
        dstLocation.tblLocationDataTable dtLocation = new dstLocation.tblLocationDataTable();
        // The method is static, so it makes its own instance to reach the instance lookup.
        VALRAVAN.clsLocation objLocation = new VALRAVAN.clsLocation();

        try {
            if (objLocation.GetRowsByWPKLocation(lngWPKLocation, ref dtLocation)) {
                // Only the first row is read; any further rows with the same WPK are ignored.
                lngReturn = dtLocation[0].lngPKLocation;
            }
        }
        catch (SqlException ex) {

            // Nothing is reset before the rethrow, because lngReturn is discarded once the
            // exception leaves the method.
            throw ex;
        }
        catch (Exception ex) {

            throw ex;
        }
        return lngReturn;
    }

    /// <summary>
    /// Looks a location up by its global id string; the string goes to the data-access layer
    /// unchanged, with no check for null or empty.
    /// </summary>
    public bool GetLocationRowByGlobalId(string strGlobalId, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectLocationByGlobalId(strGlobalId, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Gives the row a new GUID string in strID only when it has none; an existing non-empty strID
    /// is kept, so calling this twice does not change the key.
    /// </summary>
    public void InsertLocationGuid(ref dstLocation.tblLocationRow vdrLocation)
    {
        try {
            try {
                // On a typed dataset row, reading a column that holds DBNull throws
                // StrongTypingException instead of returning null, so the catch blocks below
                // handle the unset case by assigning a GUID there too.
                if (string.IsNullOrEmpty(vdrLocation.strID)) {
                    vdrLocation.strID = Guid.NewGuid().ToString();
                }
            }
            catch (System.Data.StrongTypingException) {
                vdrLocation.strID = Guid.NewGuid().ToString();
            }
            catch (InvalidCastException) {
                vdrLocation.strID = Guid.NewGuid().ToString();
            }
        }
        catch (Exception) {
            throw;
        }
    }

    /// <summary>
    /// List-object version of the GUID step, with the same rule: fill strID only when it is null or
    /// empty, and treat the same two exceptions as unset.
    /// </summary>
    public void InsertLocationGuid(ref IXVENOR.Lists.Table.Location vobjLocation)
    {
        try {
            try {
                if (string.IsNullOrEmpty(vobjLocation.strID)) {
                    vobjLocation.strID = Guid.NewGuid().ToString();
                }
            }
            catch (System.Data.StrongTypingException) {
                vobjLocation.strID = Guid.NewGuid().ToString();
            }
            catch (InvalidCastException) {
                vobjLocation.strID = Guid.NewGuid().ToString();
            }
        }
        catch (Exception) {
            throw;
        }
    }

    /// <summary>
    /// Puts neutral values on every listed column (zeros, false and empty strings) so a new row has
    /// no DBNull in these fields. It does not touch lngPKLocation, so what SaveRow later decides
    /// depends on how the caller sets the key.
    /// </summary>
    public bool SetRowDefaults(ref dstLocation.tblLocationRow rdrLocation)
    {
        bool blnReturn = true;
        try {
            rdrLocation.lngFKCompany = 0;
            rdrLocation.blnModifiable = false;
            rdrLocation.strLocationName = "";
            rdrLocation.strShortCode = "";
            rdrLocation.strLocationGLCode = "";
            rdrLocation.lngenmPortalRowStatus = 0;
            rdrLocation.lngWPKLocation = 0;
            rdrLocation.lngFKLocationPreviousYear = 0;
            rdrLocation.lngenmPortalStatus = 0;
            // strID is set to empty, not to a GUID; IsNullOrEmpty treats empty as unset, so the
            // insert path later replaces it with a real GUID.
            rdrLocation.strID = "";
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }

        return blnReturn;
    }

    /// <summary>
    /// Loads the row with primary key vintPK into the caller's typed table through the data-access
    /// SelectRow.
    /// </summary>
    public bool GetLocationRow(int vintPK, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectRow(vintPK, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Same lookup as above, but the result goes into a list of Location objects.
    /// </summary>
    public bool GetLocationRow(int vintPK, ref List<IXVENOR.Lists.Table.Location> rlsLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectRow(vintPK, ref rlsLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Loads rows through the unfiltered SelectRows call into the caller's typed table.
    /// </summary>
    public bool GetLocationRows(ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectRows(ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// List-object form of GetLocationRows, using the list overload of SelectRows.
    /// </summary>
    public bool GetLocationRows(ref List<IXVENOR.Lists.Table.Location> rlsLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectRows(ref rlsLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Deletes by primary key; the boolean says what the data-access layer reports, and no
    /// validation or existence check happens first.
    /// </summary>
    public bool DeleteLocationRow(int vintPK)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.DeleteRow(vintPK);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Takes no key or filter, so which rows go depends only on the data-access DeleteRows.
    /// </summary>
    public bool DeleteLocationRows()
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.DeleteRows();
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Validated insert: messages go into rlsBLLMessage through the validator. On success the row
    /// gets a GUID and is inserted, and the new key comes back in rintPKRowJustInserted.
    /// </summary>
    public bool InsertRow(dstLocation.tblLocationRow vdrLocation, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();
        VALRAVAN.clsLocationValidate objValidate = new VALRAVAN.clsLocationValidate();
        try {
            // Validation runs before the GUID step, so a row that fails validation leaves with
            // strID as the caller gave it.
            if (objValidate.ValidateLocation(vdrLocation, ref rlsBLLMessage)) {
                this.InsertLocationGuid(ref vdrLocation);
                blnReturn = objDAL.InsertRow(vdrLocation, ref rintPKRowJustInserted);
            }
            else {
                // Failed validation returns false without touching the database;
                // rintPKRowJustInserted is left as the caller passed it.
                blnReturn = false;
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// List-object form of the validated insert, with the same order: validate, then assign a GUID,
    /// then insert.
    /// </summary>
    public bool InsertRow(IXVENOR.Lists.Table.Location vobjLocation, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();
        VALRAVAN.clsLocationValidate objValidate = new VALRAVAN.clsLocationValidate();
        try {
            if (objValidate.ValidateLocation(vobjLocation, ref rlsBLLMessage)) {
                this.InsertLocationGuid(ref vobjLocation);
                blnReturn = objDAL.InsertRow(vobjLocation, ref rintPKRowJustInserted);
            }
            else {
                blnReturn = false;
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Validated insert on the caller's connection and transaction; a false return does not roll
    /// back the transaction, so the caller must decide whether to.
    /// </summary>
    public bool InsertRow(dstLocation.tblLocationRow vdrLocation, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();
        VALRAVAN.clsLocationValidate objValidate = new VALRAVAN.clsLocationValidate();
        try {
            if (objValidate.ValidateLocation(vdrLocation, ref rlsBLLMessage)) {
                this.InsertLocationGuid(ref vdrLocation);
                blnReturn = objDAL.InsertRow(vdrLocation, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
            }
            else {
                blnReturn = false;
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// List-object form of the transactional insert; the connection and transaction are passed
    /// through by ref untouched.
    /// </summary>
    public bool InsertRow(IXVENOR.Lists.Table.Location vobjLocation, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();
        VALRAVAN.clsLocationValidate objValidate = new VALRAVAN.clsLocationValidate();
        try {
            if (objValidate.ValidateLocation(vobjLocation, ref rlsBLLMessage)) {
                this.InsertLocationGuid(ref vobjLocation);
                blnReturn = objDAL.InsertRow(vobjLocation, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
            }
            else {
                blnReturn = false;
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Validated update. Unlike the insert path it does not assign a GUID, so the row is written
    /// with whatever strID it already has.
    /// </summary>
    public bool UpdateRow(dstLocation.tblLocationRow vdrLocation, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();
        VALRAVAN.clsLocationValidate objValidate = new VALRAVAN.clsLocationValidate();
        try {
            if (objValidate.ValidateLocation(vdrLocation, ref rlsBLLMessage)) {
                blnReturn = objDAL.UpdateRow(vdrLocation);
            }
            else {
                blnReturn = false;
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// List-object update: it validates, then calls the data-access UpdateRow; there is no GUID
    /// step.
    /// </summary>
    public bool UpdateRow(IXVENOR.Lists.Table.Location vobjLocation, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();
        VALRAVAN.clsLocationValidate objValidate = new VALRAVAN.clsLocationValidate();
        try {
            if (objValidate.ValidateLocation(vobjLocation, ref rlsBLLMessage)) {
                blnReturn = objDAL.UpdateRow(vobjLocation);
            }
            else {
                blnReturn = false;
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Transactional update; on validation failure nothing is sent over rcnn, and the transaction
    /// is left for the caller to finish.
    /// </summary>
    public bool UpdateRow(dstLocation.tblLocationRow vdrLocation, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();
        VALRAVAN.clsLocationValidate objValidate = new VALRAVAN.clsLocationValidate();
        try {
            if (objValidate.ValidateLocation(vdrLocation, ref rlsBLLMessage)) {
                blnReturn = objDAL.UpdateRow(vdrLocation, ref rcnn, ref rtrn);
            }
            else {
                blnReturn = false;
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// List-object update on the caller's connection and transaction.
    /// </summary>
    public bool UpdateRow(IXVENOR.Lists.Table.Location vobjLocation, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();
        VALRAVAN.clsLocationValidate objValidate = new VALRAVAN.clsLocationValidate();
        try {
            if (objValidate.ValidateLocation(vobjLocation, ref rlsBLLMessage)) {
                blnReturn = objDAL.UpdateRow(vobjLocation, ref rcnn, ref rtrn);
            }
            else {
                blnReturn = false;
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Picks insert or update from the primary key and passes the message list through to whichever
    /// runs.
    /// </summary>
    public bool SaveRow(dstLocation.tblLocationRow vdrLocation, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool blnReturn = true;
        try {
            // A key above zero means an existing record. For example, lngPKLocation 17 goes to
            // UpdateRow and leaves rintPKRowJustInserted alone, while 0 or any negative key goes
            // to InsertRow, which sets it.
            if (vdrLocation.lngPKLocation > 0) {
                blnReturn = this.UpdateRow(vdrLocation, ref rlsBLLMessage);
            }
            else {
                blnReturn = this.InsertRow(vdrLocation, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// List-object form of SaveRow, with the same key rule: lngPKLocation above zero updates,
    /// anything else inserts.
    /// </summary>
    public bool SaveRow(IXVENOR.Lists.Table.Location vobjLocation, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
    {
        bool blnReturn = true;
        try {
            if (vobjLocation.lngPKLocation > 0) {
                blnReturn = this.UpdateRow(vobjLocation, ref rlsBLLMessage);
            }
            else {
                blnReturn = this.InsertRow(vobjLocation, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Transactional SaveRow; both branches run on the same connection and transaction the caller
    /// supplied.
    /// </summary>
    public bool SaveRow(dstLocation.tblLocationRow vdrLocation, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool blnReturn = true;
        try {
            if (vdrLocation.lngPKLocation > 0) {
                blnReturn = this.UpdateRow(vdrLocation, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            else {
                blnReturn = this.InsertRow(vdrLocation, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// List-object transactional SaveRow, with the same positive-key rule as the other three
    /// SaveRow forms.
    /// </summary>
    public bool SaveRow(IXVENOR.Lists.Table.Location vobjLocation, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
    {
        bool blnReturn = true;
        try {
            if (vobjLocation.lngPKLocation > 0) {
                blnReturn = this.UpdateRow(vobjLocation, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            else {
                blnReturn = this.InsertRow(vobjLocation, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Fills rdtLocation through SelectByFKCompany, not the SelectLocationsByFKCompany call that
    /// GetLocationsByFKCompany uses; they are separate data-access queries.
    /// </summary>
    public bool GetRowsByFKCompany(int vintFK, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectByFKCompany(vintFK, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Loads the rows whose lngFKLocationPreviousYear matches vintFK, as selected by the
    /// data-access layer.
    /// </summary>
    public bool GetRowsByFKLocationPreviousYear(int vintFK, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectByFKLocationPreviousYear(vintFK, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// venm is a plain int, so no value check happens here; any number goes to the data-access
    /// query as is.
    /// </summary>
    public bool GetRowsByEnumPortalRowStatus(int venm, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectByEnumPortalRowStatus(venm, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Filters on the portal status value instead of the portal row status used by the method
    /// above; venm again goes through unchecked.
    /// </summary>
    public bool GetRowsByEnumPortalStatus(int venm, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectByEnumPortalStatus(venm, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// This is the lookup GetLocationPKFromWPK relies on; whatever this returns decides whether it
    /// reads dtLocation[0] or returns 0.
    /// </summary>
    public bool GetRowsByWPKLocation(int vlngWPK, ref dstLocation.tblLocationDataTable rdtLocation)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.SelectByWPKLocation(vlngWPK, ref rdtLocation);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Bulk delete by company key; the count of rows removed is not returned, only the boolean from
    /// the data-access layer.
    /// </summary>
    public bool DeleteRowsByFKCompany(int vintFK)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.DeleteByFKCompany(vintFK);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }

    /// <summary>
    /// Bulk delete of rows linked to the given previous-year location key, through
    /// DeleteByFKLocationPreviousYear.
    /// </summary>
    public bool DeleteRowsByFKLocationPreviousYear(int vintFK)
    {
        bool blnReturn = true;
        IXVENOR.clsDALLocation objDAL = new IXVENOR.clsDALLocation();

        try {
            blnReturn = objDAL.DeleteByFKLocationPreviousYear(vintFK);
        }
        catch (SqlException ex) {
            blnReturn = false;
            throw ex;
        }
        catch (Exception ex) {
            blnReturn = false;
            throw ex;
        }
        return blnReturn;
    }
}
}
