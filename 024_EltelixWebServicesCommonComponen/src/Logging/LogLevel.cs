namespace Eltelix.WebServices.CommonComponents.Logging
{
    /// <summary>
    /// Order matters: Log admits an entry when its level is at or below the configured threshold.
    /// </summary>
    public enum LogLevel
    {
        Core = 0,
        Warning,
        Verbose,
        Debug
    }
}
