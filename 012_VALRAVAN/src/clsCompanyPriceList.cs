/*
 * Business-layer wrapper for company price list records. Each public method creates a new
 * clsDALCompanyPriceList, forwards its arguments, and returns the DAL's boolean, so no state is
 * kept between calls. Reads and deletes go straight to the DAL. Inserts and updates first pass the
 * record through clsCompanyPriceListValidate and reach the DAL only if it accepts the record.
 * SaveRow picks insert or update from the primary key. Single-row reads, unfiltered reads and all
 * writes come in two shapes, typed DataTable rows and CompanyPriceList list objects, and the
 * writes also have overloads that carry a caller's connection and transaction.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN
{
public class clsCompanyPriceList
{
/// <summary>
/// Filters on two values at once, the company key and the frequency number. Results are written
/// into the caller's table, which is passed by reference so the DAL can fill or replace it.
/// </summary>
public bool GetCompanyPriceListByCompanyandFrequency(Int32 vlngFKCompany, Int32 vlngenmFrequency, ref IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectCompanyPriceListByFKCompanyAndFrequency(vlngFKCompany, vlngenmFrequency, ref rdtCompanyPriceList);
}
catch (SqlException sex)
{
// Both catch branches rethrow, so a database or other failure reaches the caller as an exception.
// A false return comes only from the DAL's own result or, in the write methods, from validation.
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}



/// <summary>
/// Sets the company, frequency, price list and previous-year references on the given row to zero.
/// It does not assign lngPKCompanyPriceList or any other column. Returns true unless an assignment
/// throws, in which case the exception propagates.
/// </summary>
public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListRow rdrCompanyPriceList)
{
bool blnRtn = true;

try
{
rdrCompanyPriceList.lngFKCompany = 0;
rdrCompanyPriceList.lngenmPriceListFrequency = 0;
rdrCompanyPriceList.lngFKPriceList = 0;
rdrCompanyPriceList.lngFKCompanyPriceListPreviousYear = 0;
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Passes the single key vintPK to the DAL's row select and hands back its success flag. Matching
/// data lands in the caller's typed table.
/// </summary>
public bool GetCompanyPriceListRow(Int32 vintPK, ref IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectRow(vintPK, ref rdtCompanyPriceList);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Same key lookup as the DataTable overload, but the DAL fills a list of CompanyPriceList objects
/// instead.
/// </summary>
public bool GetCompanyPriceListRow(Int32 vintPK, ref List<IXVENOR.Lists.Table.CompanyPriceList> rlsCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectRow(vintPK, ref rlsCompanyPriceList);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Takes no key or filter, so the DAL select receives nothing beyond the table to fill.
/// </summary>
public bool GetCompanyPriceListRows(ref IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectRows(ref rdtCompanyPriceList);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// List-shaped counterpart of the unfiltered read above. It passes no key or filter to the DAL.
/// </summary>
public bool GetCompanyPriceListRows(ref List<IXVENOR.Lists.Table.CompanyPriceList> rlsCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectRows(ref rlsCompanyPriceList);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}





/// <summary>
/// Deletes by the single key vintPK and returns the DAL's result unchanged. A key that matches
/// nothing is reported however the DAL reports it, not checked here.
/// </summary>
public bool DeleteCompanyPriceListRow(Int32 vintPK)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.DeleteRow(vintPK);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}

/// <summary>
/// Takes no arguments, so the DAL delete is called with no key or filter of any kind.
/// </summary>
public bool DeleteCompanyPriceListRows()
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.DeleteRows();
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}





/// <summary>
/// Validation runs before any database work. If the validator rejects the record, the method
/// returns false without calling the DAL. If it accepts, rintPKRowJustInserted is handed to the DAL
/// by reference to receive the new row's key.
/// </summary>
public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();
clsCompanyPriceListValidate objCompanyPriceListValidate = new clsCompanyPriceListValidate();

try
{
// The caller's message list goes to the validator by reference, so whatever it records is visible
// to the caller even when this method returns false.
if (objCompanyPriceListValidate.ValidateCompanyPriceList(vdrCompanyPriceList, ref rlsBLLMessage))
{
blnRtn = objDALCompanyPriceList.InsertRow(vdrCompanyPriceList, ref rintPKRowJustInserted);
}
else
{
// A rejected record yields false rather than an exception, so callers must check the return value
// and read rlsBLLMessage to learn why.
blnRtn = false;
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}

/// <summary>
/// List-object form of the validated insert, with the same rule: the DAL is reached only if
/// validation passes.
/// </summary>
public bool InsertRow(IXVENOR.Lists.Table.CompanyPriceList vobjCompanyPriceList, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();
clsCompanyPriceListValidate objCompanyPriceListValidate = new clsCompanyPriceListValidate();

try
{
if (objCompanyPriceListValidate.ValidateCompanyPriceList(vobjCompanyPriceList, ref rlsBLLMessage))
{
blnRtn = objDALCompanyPriceList.InsertRow(vobjCompanyPriceList, ref rintPKRowJustInserted);
}
else
{
blnRtn = false;
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Transactional form of the insert. The caller's connection and transaction are passed through to
/// the DAL, so this insert can succeed or fail together with other work on the same transaction.
/// This method neither commits nor closes them.
/// </summary>
public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();
clsCompanyPriceListValidate objCompanyPriceListValidate = new clsCompanyPriceListValidate();

try
{
if (objCompanyPriceListValidate.ValidateCompanyPriceList(vdrCompanyPriceList, ref rlsBLLMessage))
{
blnRtn = objDALCompanyPriceList.InsertRow(vdrCompanyPriceList, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
}
else
{
blnRtn = false;
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}

/// <summary>
/// List-object counterpart of the transactional insert. Validation happens first and is not given
/// the connection or transaction.
/// </summary>
public bool InsertRow(IXVENOR.Lists.Table.CompanyPriceList vobjCompanyPriceList, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();
clsCompanyPriceListValidate objCompanyPriceListValidate = new clsCompanyPriceListValidate();

try
{
if (objCompanyPriceListValidate.ValidateCompanyPriceList(vobjCompanyPriceList, ref rlsBLLMessage))
{
blnRtn = objDALCompanyPriceList.InsertRow(vobjCompanyPriceList, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
}
else
{
blnRtn = false;
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Follows the same validate-then-write order as InsertRow. The DAL update receives only the row,
/// which carries its own key, so there is no key output.
/// </summary>
public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList, ref List<clsBLLMessage> rlsBLLMessage)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();
clsCompanyPriceListValidate objCompanyPriceListValidate = new clsCompanyPriceListValidate();

try
{
if (objCompanyPriceListValidate.ValidateCompanyPriceList(vdrCompanyPriceList, ref rlsBLLMessage))
{
blnRtn = objDALCompanyPriceList.UpdateRow(vdrCompanyPriceList);
}
else
{
blnRtn = false;
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}

/// <summary>
/// List-object update, gated by the same validator call.
/// </summary>
public bool UpdateRow(IXVENOR.Lists.Table.CompanyPriceList vobjCompanyPriceList, ref List<clsBLLMessage> rlsBLLMessage)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();
clsCompanyPriceListValidate objCompanyPriceListValidate = new clsCompanyPriceListValidate();

try
{
if (objCompanyPriceListValidate.ValidateCompanyPriceList(vobjCompanyPriceList, ref rlsBLLMessage))
{
blnRtn = objDALCompanyPriceList.UpdateRow(vobjCompanyPriceList);
}
else
{
blnRtn = false;
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Validated update that runs on the caller's connection and transaction. Commit, rollback and
/// closing are left to the caller.
/// </summary>
public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();
clsCompanyPriceListValidate objCompanyPriceListValidate = new clsCompanyPriceListValidate();

try
{
if (objCompanyPriceListValidate.ValidateCompanyPriceList(vdrCompanyPriceList, ref rlsBLLMessage))
{
blnRtn = objDALCompanyPriceList.UpdateRow(vdrCompanyPriceList, ref rcnn, ref rtrn);
}
else
{
blnRtn = false;
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}

/// <summary>
/// List-object form of the transactional update.
/// </summary>
public bool UpdateRow(IXVENOR.Lists.Table.CompanyPriceList vobjCompanyPriceList, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();
clsCompanyPriceListValidate objCompanyPriceListValidate = new clsCompanyPriceListValidate();

try
{
if (objCompanyPriceListValidate.ValidateCompanyPriceList(vobjCompanyPriceList, ref rlsBLLMessage))
{
blnRtn = objDALCompanyPriceList.UpdateRow(vobjCompanyPriceList, ref rcnn, ref rtrn);
}
else
{
blnRtn = false;
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}

/// <summary>
/// Routes on the primary key. A row with lngPKCompanyPriceList 42 goes to UpdateRow, and
/// rintPKRowJustInserted keeps whatever the caller passed. A row with 0 or any negative key goes to
/// InsertRow, which supplies rintPKRowJustInserted for the new key. Either path validates first.
/// </summary>
public bool SaveRow(IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
{
bool blnRtn = true;

try
{
// New rows must carry a key of zero or less, or this test sends them to update instead of insert.
if (vdrCompanyPriceList.lngPKCompanyPriceList > 0)
{
blnRtn = this.UpdateRow(vdrCompanyPriceList, ref rlsBLLMessage);
}
else
{
blnRtn = this.InsertRow(vdrCompanyPriceList, ref rintPKRowJustInserted, ref rlsBLLMessage);
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}

/// <summary>
/// Same key-based routing for the list-object shape, calling the non-transactional overloads.
/// </summary>
public bool SaveRow(IXVENOR.Lists.Table.CompanyPriceList vobjCompanyPriceList, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
{
bool blnRtn = true;

try
{
if (vobjCompanyPriceList.lngPKCompanyPriceList > 0)
{
blnRtn = this.UpdateRow(vobjCompanyPriceList, ref rlsBLLMessage);
}
else
{
blnRtn = this.InsertRow(vobjCompanyPriceList, ref rintPKRowJustInserted, ref rlsBLLMessage);
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Same routing, but calls the transactional insert and update, so the write uses the caller's
/// connection and transaction. Validation itself is not given them.
/// </summary>
public bool SaveRow(IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
{
bool blnRtn = true;

try
{
if (vdrCompanyPriceList.lngPKCompanyPriceList > 0)
{
blnRtn = this.UpdateRow(vdrCompanyPriceList, ref rlsBLLMessage, ref rcnn, ref rtrn);
}
else
{
blnRtn = this.InsertRow(vdrCompanyPriceList, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}

/// <summary>
/// List-object form of the transactional save, routed on the same key-greater-than-zero test.
/// </summary>
public bool SaveRow(IXVENOR.Lists.Table.CompanyPriceList vobjCompanyPriceList, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
{
bool blnRtn = true;

try
{
if (vobjCompanyPriceList.lngPKCompanyPriceList > 0)
{
blnRtn = this.UpdateRow(vobjCompanyPriceList, ref rlsBLLMessage, ref rcnn, ref rtrn);
}
else
{
blnRtn = this.InsertRow(vobjCompanyPriceList, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
}
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Passes vintFK to the DAL's company-key select and fills the caller's table with what it returns.
/// </summary>
public bool GetRowsByFKCompany(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectByFKCompany(vintFK, ref rdtCompanyPriceList);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Same pattern, keyed on the price list reference.
/// </summary>
public bool GetRowsByFKPriceList(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectByFKPriceList(vintFK, ref rdtCompanyPriceList);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Same pattern, keyed on the previous-year company price list reference.
/// </summary>
public bool GetRowsByFKCompanyPriceListPreviousYear(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectByFKCompanyPriceListPreviousYear(vintFK, ref rdtCompanyPriceList);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// venm is passed to the DAL as a plain int, so any frequency value is forwarded without range
/// checking here.
/// </summary>
public bool GetRowsByEnumPriceListFrequency(int venm, ref IXVENOR.Datasets.Standard.dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.SelectByEnumPriceListFrequency(venm, ref rdtCompanyPriceList);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}





/// <summary>
/// Deletes through the DAL's company-key delete. No validation or existence check is done first.
/// </summary>
public bool DeleteRowsByFKCompany(Int32 vintFK)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.DeleteByFKCompany(vintFK);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Deletes through the DAL's price-list-key delete and returns its flag.
/// </summary>
public bool DeleteRowsByFKPriceList(Int32 vintFK)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.DeleteByFKPriceList(vintFK);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}


/// <summary>
/// Deletes through the DAL's previous-year-key delete and returns its flag.
/// </summary>
public bool DeleteRowsByFKCompanyPriceListPreviousYear(Int32 vintFK)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.DeleteByFKCompanyPriceListPreviousYear(vintFK);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}




/// <summary>
/// Calls the same DAL method, DeleteByFKCompany, as DeleteRowsByFKCompany, so the two methods
/// behave identically for the same vintFK.
/// </summary>
public bool DeleteRowsByWFKCompany(Int32 vintFK)
{
bool blnRtn = true;
clsDALCompanyPriceList objDALCompanyPriceList = new clsDALCompanyPriceList();

try
{
blnRtn = objDALCompanyPriceList.DeleteByFKCompany(vintFK);
}
catch (SqlException sex)
{
blnRtn = false;
throw sex;
}
catch (Exception ex)
{
blnRtn = false;
throw ex;
}

return blnRtn;
}




}
}
