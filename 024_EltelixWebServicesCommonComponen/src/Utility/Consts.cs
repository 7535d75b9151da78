/*
 * Shared constants, including data contract namespaces and service URL defaults. Each URL property
 * reads its appSettings key on every access and returns the built-in default when the setting is
 * null or empty.
 */
using System.Security.Principal;

namespace Eltelix.WebServices.CommonComponents.Utility
{
    public class Consts
    {
        public const string VENDOR_BuiltInUser = "WebServicesVendorUser";

        public const string NAMESPACE_SERVICE = "http://vendor.example/";
        public const string NAMESPACE_PROVISION = "http://www.vendor.example/webservices/provisioning";

        private const string URL_PLUGIN_UPDATE_SERVICE = "http://update.vendor.example/PluginUpdateService/PluginUpdateService.svc";
        private const string URL_PROVISIONING_SERVICE = "https://provisioning.vendor.example/provisioning/service.svc";

        /// <summary>
        /// A non-empty "WSProvisioningUrl" setting replaces the constant. Without it, the private
        /// default is returned.
        /// </summary>
        public static string UrlProvisioningService
        {
            get
            {
                var url = System.Configuration.ConfigurationManager.AppSettings["WSProvisioningUrl"];
                if (!string.IsNullOrEmpty(url))
                {
                    return url;
                }
                return URL_PROVISIONING_SERVICE;
            }
        }

        /// <summary>
        /// This reports true only when the "WSProvisioningUrl" setting has non-whitespace content.
        /// </summary>
        public static bool UrlProvisioningServiceOverriden
        {
            get
            {
                var url = System.Configuration.ConfigurationManager.AppSettings["WSProvisioningUrl"];
                return !string.IsNullOrWhiteSpace(url);
            }
        }

        /// <summary>
        /// This works like UrlProvisioningService but reads the "WSPluginUpdateUrl" key, with its
        /// own fallback constant.
        /// </summary>
        public static string UrlPluginUpdateService
        {
            get
            {
                var url = System.Configuration.ConfigurationManager.AppSettings["WSPluginUpdateUrl"];
                if (!string.IsNullOrEmpty(url))
                {
                    return url;
                }

                return URL_PLUGIN_UPDATE_SERVICE;
            }
        }

        /// <summary>
        /// This reports true only when the "WSPluginUpdateUrl" setting has non-whitespace content.
        /// </summary>
        public static bool UrlPluginUpdateServiceOverriden
        {
            get
            {
                var url = System.Configuration.ConfigurationManager.AppSettings["WSPluginUpdateUrl"];
                return !string.IsNullOrWhiteSpace(url);
            }
        }

    }
}
