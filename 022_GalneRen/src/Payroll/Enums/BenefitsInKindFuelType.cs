namespace GalneRen.Payroll.Enums
{
    public enum BenefitsInKindFuelType
    {
        /// <summary>
        /// The values are 0, 1 and 4 with no 2 or 3; they are stored in the database.
        /// </summary>
        None = 0,   
        Diesel = 1,   
        AllOther = 4    
    }   //These values are the number of cylinders in the car and they are the values stored within the database.
}
