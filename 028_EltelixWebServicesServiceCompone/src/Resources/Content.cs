namespace Eltelix.WebServices.ServiceComponents.Resources
{
    /// <summary>
    /// The part's resource strings (no .resx in the part).
    /// </summary>
    internal static class Content
    {
        /// <summary>
        /// Name of the assembly whose version StatusController reports as the service version.
        /// </summary>
        internal static string EEServiceVersionFileName { get { return "Eltelix.WebServices.EE.ServiceLibrary"; } }
    }
}
