namespace GalneRen.AutoEnrolment.Enums
{
    //These are the specific values which determine the navigation to be carried out when the  different navigation buttons on the wizard are clicked.
    public enum UpliftWizardNavigation
    {
        PensionFund,
        UpliftOptions,
        EmployeesRequiringUplift  
           
    }
}
