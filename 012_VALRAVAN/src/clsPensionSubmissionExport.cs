/*
 * Fetches pension submission export rows for a company, a start and end period, and a pay
 * frequency. The work is delegated to IXVENOR's same-named class, fully qualified here because
 * this class shares its name, and that class fills the caller's list. Exceptions are rethrown.
 */
using System;
using System.Collections.Generic;
using IXVENOR;
using System.Data.SqlClient;

namespace VALRAVAN
{
class clsPensionSubmissionExport
{
public bool GetRows(string strPKCompany, int intStartPeriod, int intEndPeriod, int lngFKLUPayFrequency, ref List<IXVENOR.Lists.StoredProcedure.PensionSubmissionExport> rlsPensionSubmissionExport)
{
    bool blnRtn = true;
    IXVENOR.clsPensionSubmissionExport objDALPensionSubmissionExport = new IXVENOR.clsPensionSubmissionExport();

    try
    {
        blnRtn = objDALPensionSubmissionExport.SelectRows(strPKCompany, intStartPeriod, intEndPeriod, lngFKLUPayFrequency, ref rlsPensionSubmissionExport);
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
