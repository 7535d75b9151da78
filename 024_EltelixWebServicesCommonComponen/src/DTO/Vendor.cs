/*
 * Plain settings record pairing a vendor ID string with its assigned data source Guid.
 */
using System;

namespace Eltelix.WebServices.CommonComponents.DTO
{
#pragma warning disable 1591

    public sealed class Vendor
    {
        public string VendorID { get; set; }

        public Guid DataSourceID { get; set; }
    }
}
