namespace Eltelix.Mobile.Common.Logging {

	// Lower values are more severe: Log.AddEntry writes a message when its level <= Log.LogLevel.
	// Callers spell the informational level two ways; both names share one value.
	public enum LogLevel {
		Error = 0,
		Warning = 1,
		Info = 2,
		Information = Info,
		Debug = 3
	}
}
