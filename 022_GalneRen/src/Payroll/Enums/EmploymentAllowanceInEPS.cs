namespace GalneRen.Payroll.Enums
{
    public enum EmploymentAllowanceInEPS
    {
        // The first two of these states will appear in the EAP field as those in the subsequent states will appear in the 'EDDR (EA)' field
        NotSet = 0,    
        /// <summary>
        /// Codes 2 to 4 go in the EDDR (EA) field; 0 and 1 go in the EAP field.
        /// </summary>
        Set = 1,    
        SetandSubmittedInEPS = 2,    
        UnsetAfterSetSubmittedInEPS = 3,    
        UnsettingSubmittedInEPS = 4    
    }
}
