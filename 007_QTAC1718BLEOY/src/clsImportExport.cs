/*
 * The constructor clears one flag and creates a clsQTACBL object, leaving the ADODB and SqlClient
 * connection fields unset.
 */
using System.Data.SqlClient;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;

namespace QTAC1718BLEOY
{
	public partial class clsImportExport
	{
		private const string mstr_MODULE_NAME = "clsImportExport";

        private bool mblnSTGreaterThanPT;

        private clsQTACBL gobjQTAC1718BL;

        private ADODB.Connection mcnnTorteTec;

        private SqlConnection mcnnSQLQGold;

        public clsImportExport()
            : base()
		{
            mblnSTGreaterThanPT = false;

            // Each instance gets its own clsQTACBL object.
            gobjQTAC1718BL = new clsQTACBL();
		}
	}
}
