using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PensionExport table.
    /// </summary>
    public class clsPensionExport
    {
        /// <summary>
        /// The file definition name and export folder of the pension export whose key is vintPK; false, leaving them as they were, when there is none.
        /// </summary>
        public bool GetPensionExportFileDefinitionNameAndExportFolder(int vintPK, ref string rstrFileDefinitionName, ref string rstrExportFolder)
        {
            dstPensionExport.tblPensionExportDataTable dtPensionExport = new dstPensionExport.tblPensionExportDataTable();

            if (new clsDALPensionExport().SelectRow(vintPK, ref dtPensionExport) && dtPensionExport.Count > 0)
            {
                rstrFileDefinitionName = dtPensionExport[0].strFileDefinitionName;
                rstrExportFolder = dtPensionExport[0].strExportFolder;
                return true;
            }
            return false;
        }
    }
}
