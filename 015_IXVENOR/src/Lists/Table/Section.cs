/*
 * Holds one section's values as a mutable object whose constructor sets all six properties to
 * zero, false or an empty string.
 */
namespace IXVENOR.Lists.Table
{
    public class Section
    {
		#region Properties
		public int lngPKSection { get; set; } 
		public bool blnModifiable { get; set; } 
		public string strDescription { get; set; } 
		public string strSection { get; set; } 
		public int lngFKSectionPreviousYear { get; set; }
		public int lngenmSectionMigrationStatus { get; set; } 
		#endregion
		
		#region Constructors
		public Section()
        {
            //set property defaults
            this.lngPKSection = 0;
            this.blnModifiable = false;
            this.strDescription = "";
            this.strSection = "";
            this.lngFKSectionPreviousYear = 0;
            // lngenmSectionMigrationStatus is an int, not an enum type, so any int is accepted;
            // zero is the starting value.
            this.lngenmSectionMigrationStatus = 0;
		}
		#endregion
    }
}
