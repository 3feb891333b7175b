namespace GalneRen.Portal.Enums
{
    public enum PortalEnvironment   //the code in a number of places, including  PortalSyncSettings.cs and WorkerRoleClient.cs, uses these values in a way which requires 0 - 3 in this exact order.
    {                                 //if new values are added or the order changes, review those and make sure they still bahave as expected.   
        /// <summary>
        /// Development is zero, so an unset environment reads as Development.
        /// </summary>
        Development = 0,
        Testing = 1,
        Staging = 2,
        Production = 3
    }
}
