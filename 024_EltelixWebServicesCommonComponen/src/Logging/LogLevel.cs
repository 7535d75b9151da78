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
        Debug,
        // Spellings other parts use, each an alias of one level above.
        Error = Core,
        Warn = Warning,
        Info = Verbose,
        Information = Verbose
    }
}
