/*
 * Carries one portal beneficiary to the web API, copying the key, name and ID from a beneficiary
 * view row and turning the row's status integer into a DatabaseOperation.
 */
using IXVENOR.Datasets.Extended;
using GalneRen.Portal.Enums;

namespace VALRAVAN.Classes.WebAPI.DTOs
{
    public class BeneficiaryDto
    {
        public BeneficiaryDto(dstxPortalBeneficiary.vwPortalBeneficiaryRow drPortalBeneficiaryRow)
        {
            lngWPKBeneficiary = drPortalBeneficiaryRow.lngWPKBeneficiary;
            strBeneficiary = drPortalBeneficiaryRow.strBeneficiary;
            strId = drPortalBeneficiaryRow.strID;
            // The enum cast does not check the integer, so a status with no matching
            // DatabaseOperation member is kept as that raw number.
            lngenmDatabaseOperation = (DatabaseOperation)drPortalBeneficiaryRow.lngenmPortalRowStatus;
        }


        public int lngWPKBeneficiary { get; set; }
        public string strBeneficiary { get; set; }
        public string strId { get; set; }
        public DatabaseOperation lngenmDatabaseOperation { get; set; }
    }
}
