/*
 * Carries one pay addition or deduction line between the web API and the portal datasets. Callers
 * either build an empty instance and set its properties, or pass a dataset view row to the second
 * constructor, which copies the row's columns across. The operation to apply to the record travels
 * as a DatabaseOperation value.
 */
namespace VALRAVAN.Classes.WebAPI.DTOs
{
    public class PayAdditionDeductionDto
    {
        public long lngWPKPayAdditionDeduction { get; set; }

        public long lngWFKPay { get; set; }

        public int lngWFKAdditionDeduction { get; set; }

        public bool blnHours { get; set; }

        public decimal decNumberOfHours { get; set; }

        public decimal decRate { get; set; }

        public decimal decAmount { get; set; }

        public decimal decGrossedUpAmount { get; set; }

        public string strVarName { get; set; }

        public int lngWFKDepartment { get; set; }

        public string strId { get; set; }
        
        public string strPayId { get; set; }
        
        public string strAdditionDeductionId { get; set; }
        
        public string strDepartmentId { get; set; }

        public GalneRen.Portal.Enums.DatabaseOperation lngenmDatabaseOperation { get; set; }
	

        /// <summary>
        /// Leaves every property at its default, for callers that set the fields one by one.
        /// </summary>
        public PayAdditionDeductionDto()
	    {

	    }

        /// <summary>
        /// Copies the view row's columns one to one. lngWPKPayAdditionDeduction and strId are not
        /// read from the row, so they stay at 0 and null.
        /// </summary>
        public PayAdditionDeductionDto(IXVENOR.Datasets.Extended.dstxPortalPayAdditionDeduction.vwPortalPayAdditionDeductionRow drPortalPayAdditionDeductionRow)
        {
            this.lngWFKPay = (int)drPortalPayAdditionDeductionRow.lngWFKPay;
            this.lngWFKAdditionDeduction = drPortalPayAdditionDeductionRow.lngWFKAdditionDeduction;
            this.blnHours = drPortalPayAdditionDeductionRow.blnHours;
            this.decNumberOfHours = drPortalPayAdditionDeductionRow.decNumberOfHours;
            this.decRate = drPortalPayAdditionDeductionRow.decRate;
            this.decAmount = drPortalPayAdditionDeductionRow.decAmount;
            this.decGrossedUpAmount = drPortalPayAdditionDeductionRow.decGrossedUpAmount;
            this.strVarName = drPortalPayAdditionDeductionRow.strVarName;
            this.lngWFKDepartment = drPortalPayAdditionDeductionRow.lngWFKDepartment;
            this.strPayId = drPortalPayAdditionDeductionRow.strPayId;
            this.strAdditionDeductionId = drPortalPayAdditionDeductionRow.strAdditionDeductionId;
            this.strDepartmentId = drPortalPayAdditionDeductionRow.strDepartmentId;
            // The row status integer becomes a DatabaseOperation purely by numeric value, so the
            // two enumerations must keep matching numbers.
            this.lngenmDatabaseOperation = (GalneRen.Portal.Enums.DatabaseOperation)drPortalPayAdditionDeductionRow.lngenmPortalRowStatus;
        }

    }
}
