using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 UserCompetency table.
    /// </summary>
    public class clsUserCompetency
    {
        public bool GetRowsByFKUser(int vintFK, ref dstUserCompetency.tblUserCompetencyDataTable rdtUserCompetency)
        {
            return new clsDALUserCompetency().SelectByFKUser(vintFK, ref rdtUserCompetency);
        }
    }
}
