namespace GalneRen.Payroll.Enums
{
    public enum ApprenticeLevyClaimStatus
    {
        // The first two of these states will appear in the DMG field as those in the third state will appear in the 'Claim' field
        NotSet = 0,   
        /// <summary>
        /// Set is 1; SetandSubmittedInEPS (2) is stored in the Claim field, not the DMG field.
        /// </summary>
        Set = 1,   
        SetandSubmittedInEPS = 2                          // EMPLOYER PAYMENT SUMMARIES (EPS)
    }
}
