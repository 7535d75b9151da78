namespace Eltelix.WebServices.EE.Adapter.Custom
{
    /// <summary>
    /// EE caller context
    /// </summary>
    internal sealed class CallerContext : Adapter.CallerContext
    {
        /// <summary>
        /// The default module description
        /// </summary>
        private const string DefaultModuleDescription = "The Education Edge - Custom";

        /// <summary>
        /// Creates the context.
        /// </summary>
        /// <returns>
        /// An instance of <see cref="Adapter.CallerContext" />.
        /// </returns>
        internal static Adapter.CallerContext CreateContext()
        {
            // Each call returns a new instance; nothing is shared between calls.
            return new CallerContext();
        }

        /// <summary>
        /// Gets the application associated with the caller context.
        /// </summary>
        /// <value>The application.</value>
        internal override CommonComponents.Application Application
        {
            get
            {
                // Marks requests made through this context as coming from the Custom application.
                return CommonComponents.Application.Custom;
            }
        }

        /// <summary>
        /// Gets the module description.
        /// </summary>
        /// <value>The module description.</value>
        internal override string ModuleDescription
        {
            get
            {
                return DefaultModuleDescription;
            }
        }

        /// <summary>
        /// Gets a value indicating whether the required license should be validated
        /// during the course of a web service call.
        /// </summary>
        /// <value>
        ///   <c>True</c> if [validate license]; otherwise, <c>false</c>.
        /// </value>
        internal override bool ValidateLicense
        {
            get
            {
                // Calls made with this context never trigger the license check during a web
                // service call.
                return false;
            }
        }
    }
}
