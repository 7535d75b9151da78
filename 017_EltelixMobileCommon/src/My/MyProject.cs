using Microsoft.VisualBasic.ApplicationServices;

namespace Eltelix.Mobile.Common.My {

	// The VB "My" application object the log writes through (My.Application.Log).
	internal static class MyProject {
		private static readonly ApplicationBase _application = new ApplicationBase();

		internal static ApplicationBase Application {
			get { return _application; }
		}
	}
}
