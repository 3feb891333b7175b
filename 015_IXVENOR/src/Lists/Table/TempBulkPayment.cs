/*
 * Holds one row with an employee number, a name, and an old and a new rate; the constructor sets
 * both rates to zero and both texts to empty.
 */
namespace IXVENOR.Lists.Table
{
    public class TempBulkPayment
    {
        #region Properties
        public int lngPKTempBulkPayment { get; set; }
        public string strEmployeeNumber { get; set; }
        public string strEmployeeName { get; set; }
        public double dblPreviousRate { get; set; }
        public double dblNewRate { get; set; }
        #endregion
        
        #region Constructors
        public TempBulkPayment()
        {
            //set property defaults
            this.lngPKTempBulkPayment = 0;
            this.strEmployeeNumber = "";
            this.strEmployeeName = "";
            // Nothing here compares the two rates or derives one rate from the other.
            this.dblPreviousRate = 0;
            this.dblNewRate = 0;
        }
		#endregion
    }
}
