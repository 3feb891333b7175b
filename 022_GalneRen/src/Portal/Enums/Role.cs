namespace GalneRen.Portal.Enums
{
    public enum Role
    {
        /// <summary>
        /// The values equal the stored role IDs; changing them breaks role lookups.
        /// </summary>
        None = 0,
        Registrant = 1,

        PortalAdministrator = 2,    // Role ID = 2
        PortalCreator = 3,       // Role ID = 3
        PortalEditor = 4,       // Role ID = 4

        CompanyAdministrator = 5, // Role ID = 5
        CompanyCreator = 6, // Role ID = 6
        CompanyEditor = 7, // Role ID = 7
        CompanyReader = 8, // Role ID = 8

        Employee = 9, // Role ID = 9

        /// <summary>
        /// Code 10 sits after Employee (9).
        /// </summary>
        TalmevikAdmin = 10
    }
}
