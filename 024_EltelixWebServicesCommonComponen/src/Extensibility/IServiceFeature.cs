using System;

namespace Eltelix.WebServices.CommonComponents.Extensibility
{
    /// <summary>
    /// Provides a uniform interface to use when creating extensions for the Utilities Services
    /// </summary>
    public interface IServiceFeature
    {
        /// <summary>
        /// Get the name of the service feature.
        /// </summary>
        string Name { get; }

        /// <summary>
        /// Get the version of the service feature, reported by Executing Service
        /// </summary>
        Version Version { get; }

        /// <summary>
        /// Get the Application for this service feature.
        /// </summary>
        Application Application { get; }

        /// <summary>
        /// Indicates if the service feature is enabled. 
        /// An application can chose to enable or disable this feature in the app settings.
        /// </summary>
        bool Enabled { get; }

        /// <summary>
        /// Called when the service is being started.
        /// </summary>
        void Start();

        /// <summary>
        /// Called when the service is being shut down.
        /// </summary>
        void Stop();
    }
}
