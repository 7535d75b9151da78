/*
 * Provisioning data contract linking a vendor to a data source. Id and DataSourceID are plain
 * Guids, while VendorID is kept as a string.
 */
using System;
using System.Runtime.Serialization;
using Eltelix.WebServices.CommonComponents.Utility;

namespace Eltelix.WebServices.CommonComponents.DTO.Provisioning
{
#pragma warning disable 1591

    [DataContract(Namespace = Consts.NAMESPACE_PROVISION)]
    public sealed class VendorDataSource
    {
        [DataMember]
        public Guid Id { get; set; }

        [DataMember]
        public Guid DataSourceID { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string VendorID { get; set; }
    }
}
