using System.Runtime.Serialization;
using Eltelix.WebServices.CommonComponents.Utility;

namespace Eltelix.WebServices.CommonComponents.DTO.Provisioning
{
#pragma warning disable 1591

    /// <summary>
    /// Provisioning data contract; the namespace constant is part of the wire contract, so changing
    /// it breaks existing clients.
    /// </summary>
    [DataContract(Namespace = Consts.NAMESPACE_PROVISION)]
    public sealed class DataSource
    {
        /// <summary>
        /// Members have no explicit Order, so they serialize in alphabetical order by name.
        /// </summary>
        [DataMember]
        public string Key { get; set; }

        [DataMember]
        public int DatabaseNumber { get; set; }

        [DataMember]
        public int MaxUsers { get; set; }

        [DataMember]
        public bool MobileEnterprise { get; set; }

        [DataMember]
        public string OrganizationName { get; set; }
    }
}
