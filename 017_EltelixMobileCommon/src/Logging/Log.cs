using Eltelix.Mobile.Common.My;
using System;
using System.Diagnostics;

namespace Eltelix.Mobile.Common.Logging {

	//Manages a pseudo-log file that can have multiple listeners e.g. file, console, trace.
	//Is not thread-safe, but good enough for what we need.
	public class Log {

		private static LogLevel _LogLevel;

		public static LogLevel LogLevel {
			get {
				return _LogLevel;
			}
			set {
				_LogLevel = value;
			}
		}

		static Log() {
			LogLevel = LogLevel.Warning;
		}

		private Log() {
		}

		public static void AddEntry(string message) {
			AddEntry(message, LogLevel.Info);
		}

		//Adds an entry to the log. Log should not have an invasive affect.
		public static void AddEntry(string message, LogLevel level) {
			// Lower enum values rank as more severe; the default Warning admits Warning and
			// anything below it.
			if (level <= LogLevel) {
				// Mono always reports UserInteractive as false, so a console start logs to the console there too.
				if (Environment.UserInteractive || Type.GetType("Mono.Runtime") != null) {
					Console.WriteLine(message);
				} else {
					// Every level other than Warning, including errors, is written as Information.
					TraceEventType traceLevel = level == LogLevel.Warning ? TraceEventType.Warning : TraceEventType.Information;
					MyProject.Application.Log.WriteEntry(message, traceLevel);
				}
			}
		}

		//Adds an entry to the Windows Event Log. Is an invasive operation.
		public static void WriteEntry(string message, EventLogEntryType eventtype, int eventid) {
			// Throws if the source is unregistered and the process lacks rights to create it.
			EventLog.WriteEntry("REMOBILE", message, eventtype, eventid);
		}
	}
}
