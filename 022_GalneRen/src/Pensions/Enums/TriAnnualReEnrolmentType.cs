namespace GalneRen.Pensions.Enums
{
    public enum TriAnnualReEnrolmentType
    {
        /// <summary>
        /// Same codes as the AutoEnrolment TriAnnualReEnrolmentType; Fixed is an implicit 1.
        /// </summary>
        UserDefined = 0,
        Fixed //this is a fixed date in the tri annual period i.e. 3rd April 2019, 2022, etc.
    }
}
