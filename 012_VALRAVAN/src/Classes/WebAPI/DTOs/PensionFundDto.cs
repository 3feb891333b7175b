/*
 * Carries one pension fund record with its company, beneficiary, AE group and payment source
 * links, each held both as an integer key and as a string id. Callers build it empty and set
 * properties, or pass a dataset view row to the second constructor, which copies every column,
 * including the default AE pension flag.
 */
namespace VALRAVAN.Classes.WebAPI.DTOs
{
    public class PensionFundDto
    { 
        public int lngWPKPensionFund { get; set; }

        public int lngWFKCompany { get; set; }

        public string strPensionFundName { get; set; }
        
        public int lngWFKBeneficiary { get; set; }
        
        public int lngWFKAEGroup { get; set; }
        
        public int lngWFKPaymentSource { get; set; }

        public bool blnDefaultAEPension { get; set; }
        
        public string strId { get; set; }
        
        public string strCompanyId { get; set; }
        
        public string strBeneficiaryId { get; set; }
        
        public string strAEGroupId { get; set; }
        
        public string strPaymentSourceId { get; set; }

        public GalneRen.Portal.Enums.DatabaseOperation lngenmDatabaseOperation { get; set; }
	

	    public PensionFundDto()
	    {

	    }

        /// <summary>
        /// Unlike the pay addition DTO, this copies the primary key and strId from the row, so a
        /// record built here carries its own identity.
        /// </summary>
        public PensionFundDto(IXVENOR.Datasets.Extended.dstxPortalPensionFund.vwPortalPensionFundRow drPortalPensionFundRow)
        {
            this.lngWPKPensionFund = drPortalPensionFundRow.lngWPKPensionFund;
            this.lngWFKCompany = (int)drPortalPensionFundRow.lngWFKCompany;
            this.strPensionFundName = drPortalPensionFundRow.strPensionFundName;
            this.lngWFKBeneficiary = drPortalPensionFundRow.lngWFKBeneficiary;
            this.lngWFKAEGroup = drPortalPensionFundRow.lngWFKAEGroup;
            this.lngWFKPaymentSource = drPortalPensionFundRow.lngWFKPaymentSource;
            this.strId = drPortalPensionFundRow.strID;
            this.strCompanyId = drPortalPensionFundRow.strCompanyId;
            this.strBeneficiaryId = drPortalPensionFundRow.strBeneficiaryId;
            this.strAEGroupId = drPortalPensionFundRow.strAEGroupId;
            this.strPaymentSourceId = drPortalPensionFundRow.strPaymentSourceId;
            // The row status number is cast to DatabaseOperation by value. A number with no named
            // member is kept as it is rather than rejected.
            this.lngenmDatabaseOperation =
                (GalneRen.Portal.Enums.DatabaseOperation)drPortalPensionFundRow.lngenmPortalRowStatus;
            this.blnDefaultAEPension = drPortalPensionFundRow.blnDefaultAEPension;
        }
    }
}
