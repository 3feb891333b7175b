// Stand-in for the ADO 2.x COM library (ADODB): ADO's errors as the COM exceptions it raises,
// so that VB's Err.Number reads ADO's numbers (3265, 3246, ...) and E_FAIL for provider errors.
using System;
using System.Runtime.InteropServices;

// The VB tests read the commands and parameters that the parts build, and feed recordsets from tables.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("VBTests")]

namespace ADODB
{
    internal static class AdoError
    {
        internal const int E_FAIL = unchecked((int)0x80004005);

        internal static COMException Raise(ErrorValueEnum number, string description)
        {
            return new COMException(description, unchecked((int)0x800A0000) | (int)number);
        }

        // A provider error's description is the message of its first error, as SQL Server's provider gives
        // it (Mono's SqlException.Message repeats it).
        internal static COMException Provider(Exception ex)
        {
            var sqlEx = ex as System.Data.SqlClient.SqlException;
            return new COMException(sqlEx != null && sqlEx.Errors.Count > 0 ? sqlEx.Errors[0].Message : ex.Message, E_FAIL);
        }
    }
}
