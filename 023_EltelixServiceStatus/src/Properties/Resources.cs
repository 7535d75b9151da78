namespace Eltelix.ServiceStatus.Properties
{
    /// <summary>
    /// The resource strings StatusController's monitor events format (no .resx in the part).
    /// </summary>
    internal static class Resources
    {
        /// <summary>{0}: test name.</summary>
        internal static string TestResultSuccessMessage { get { return "Monitor test {0} succeeded."; } }

        /// <summary>{0}: test name, {1}: status, {2}: error message, {3}: details.</summary>
        internal static string TestResultWarningMessage { get { return "Monitor test {0} returned {1}: {2} {3}"; } }
    }
}
