using System;
using Eltelix.WebServices.CommonComponents.Utility;

namespace Eltelix.WebServices.ServiceComponents.Provisioning
{
    /// <summary>
    /// This class provides provisioning-related helper methods.
    /// </summary>
    public class ProvisioningHelper
    {
        /// <summary>
        /// Created on first use and reused for every later call; the lazy check is not locked.
        /// </summary>
        private static Service _provisioningService;
        private static Service ProvisioningService
        {
            get
            {
                if (_provisioningService == null)
                {
                    // Read before the SOAP client is made: under Mono its constructor switches the
                    // domain to System.Web's configuration, which does not hold this exe's appSettings.
                    string url = Consts.UrlProvisioningService;
                    _provisioningService = new Service();

                    // The endpoint comes from configuration constants and is set once, when the
                    // instance is created.
                    _provisioningService.Url = url;
                }

                return _provisioningService;
            }
        }

        private static string ProvisioningSdlk
        {
            get
            {
                return "<provisioning-key>";
            }
        }

        /// <summary>
        /// Validates the provided vendor credentials against the given data source.
        /// </summary>
        /// <param name="vendorID">The ID of the vendor, as specified in vendor support's CRM.</param>
        /// <param name="vendorKey">The authentication key for the vendor, as specified in vendor support's CRM.</param>
        /// <param name="dataSourceID">The unique identifier for the data that the vendor is trying to access.</param>
        /// <returns>Returns whether the validation was successful.</returns>
        public static bool ValidateVendorAccess(string vendorID, string vendorKey, Guid dataSourceID)
        {
            //Quickly check for empty inputs
            if (string.IsNullOrWhiteSpace(vendorID) ||
                string.IsNullOrWhiteSpace(vendorKey) ||
                dataSourceID.Equals(Guid.Empty))
            {
                return false;
            }

            bool result, isNonEmptySolution;

            // Only the access result is returned; the isNonEmptySolution output is ignored.
            ProvisioningService.ValidateVendorAccess(vendorID, vendorKey, dataSourceID.ToString(), ProvisioningSdlk, out result, out isNonEmptySolution);

            return result;
        }
    }
}
