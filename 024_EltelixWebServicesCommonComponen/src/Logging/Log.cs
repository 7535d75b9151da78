/*
 * Static console logger gated by a process-wide threshold. A message is written only if its level
 * is at or below LogLevel, and only when the process is interactive or running on Mono.
 */
using System;

namespace Eltelix.WebServices.CommonComponents.Logging
{
    public class Log
    {
        #region Static Data Members

        /// <summary>
        /// The default threshold is Warning (1). Core/Error messages (0) and Warning messages pass,
        /// while Verbose and Debug messages are dropped.
        /// </summary>
        private static LogLevel _logLevel = Eltelix.WebServices.CommonComponents.Logging.LogLevel.Warning;

        public static LogLevel LogLevel
        {
            get
            {
                return _logLevel;
            }
            set
            {
                _logLevel = value;
            }
        }

        #endregion // Static Data Members


        #region Procedures

        #region Methods

        public static void AddEntry(string message)
        {
            // Info is an alias of Verbose (2), so under the default Warning threshold these
            // messages are suppressed until LogLevel is raised to Verbose or Debug.
            AddEntry(message, LogLevel.Info);
        }

        public static void AddEntry(string message, LogLevel level)
        {
            if (level <= LogLevel)
            {
                if (System.Environment.UserInteractive || Type.GetType("Mono.Runtime") != null)
                    Console.WriteLine(message); //for Interactive Windows Services
            }
        }

        #endregion // Methods

        #endregion // Procedures
    }
}
