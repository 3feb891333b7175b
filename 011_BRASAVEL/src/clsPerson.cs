using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Person table.
    /// </summary>
    public class clsPerson
    {
        public bool GetRowsByFKCompany(int vintFK, ref dstPerson.tblPersonDataTable rdtPerson)
        {
            return new clsDALPerson().SelectByFKCompany(vintFK, ref rdtPerson);
        }
    }
}
