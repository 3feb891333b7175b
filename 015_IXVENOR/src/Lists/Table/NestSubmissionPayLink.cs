namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Auto generated code.
    /// </summary>
    public class NestSubmissionPayLink
    {
        // Private variable definitions

        private int lngPKNestSubmissionPayLinkField;
        /// <summary>
        /// A link row joins one pension transaction to one pay run; both keys start at zero until
        /// set.
        /// </summary>
        private int lngFKNestTransactionField;
        private int lngFKPayField;
        /// <summary>
        /// Points at the equivalent link from the previous year; zero means none is linked.
        /// </summary>
        private int lngFKNestSubmissionPayLinkPreviousYearField;


        // Public properties definitions

        public int lngPKNestSubmissionPayLink { get { return lngPKNestSubmissionPayLinkField; } set { lngPKNestSubmissionPayLinkField = value; } }
        public int lngFKNestTransaction { get { return lngFKNestTransactionField; } set { lngFKNestTransactionField = value; } }
        public int lngFKPay { get { return lngFKPayField; } set { lngFKPayField = value; } }
        public int lngFKNestSubmissionPayLinkPreviousYear { get { return lngFKNestSubmissionPayLinkPreviousYearField; } set { lngFKNestSubmissionPayLinkPreviousYearField = value; } }


        /// <summary>
        /// Auto generated constructor
        /// </summary>
        public NestSubmissionPayLink()
        {
            //Clear or initialise all inputs
            lngPKNestSubmissionPayLink = 0;
            lngFKNestTransaction = 0;
            lngFKPay = 0;
            lngFKNestSubmissionPayLinkPreviousYear = 0;

        }


    }//end of class NestSubmissionPayLink

}//end of Namespace
