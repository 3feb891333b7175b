/*
 * Carries a payroll group between the portal dataset and the web API: the empty constructor leaves
 * every property at its default, the other copies each column of one view row into the matching
 * property.
 */
namespace VALRAVAN.Classes.WebAPI.DTOs
{
    public class PayrollGroupDto
    {
        public PayrollGroupDto()
        {
        }

        public PayrollGroupDto(IXVENOR.Datasets.Extended.dstxPortalPayrollGroup.vwPortalPayrollGroupRow drPortalPayrollGroupRow)
        {
            lngWPKPayrollGroup = drPortalPayrollGroupRow.lngWPKPayrollGroup;
            // The row's company key needs an explicit cast to fit the int property.
            lngWFKCompany = (int)drPortalPayrollGroupRow.lngWFKCompany;
            strPayrollGroupName = drPortalPayrollGroupRow.strPayrollGroupName;
            strID = drPortalPayrollGroupRow.strID;
            strCompanyId = drPortalPayrollGroupRow.strCompanyId;
            // An enum cast checks nothing, so a status number that matches no DatabaseOperation
            // member is stored as it is.
            lngenmDatabaseOperation = (GalneRen.Portal.Enums.DatabaseOperation)drPortalPayrollGroupRow.lngenmPortalStatus;

        }

        public int lngWPKPayrollGroup { get; set; }
        public int lngWFKCompany { get; set; }
        public string strPayrollGroupName { get; set; }
        public string strID { get; set; }
        public string strCompanyId { set; get; }

        //Current status of entity
        public GalneRen.Portal.Enums.DatabaseOperation lngenmDatabaseOperation { get; set; }

    }
}
