/*
 * Provisioning data contract describing a vendor. Its Id is an SGuid, so it holds both a Guid and
 * that Guid's 22-character encoded text.
 */
using System.Runtime.Serialization;
using Eltelix.WebServices.CommonComponents.Utility;

namespace Eltelix.WebServices.CommonComponents.DTO.Provisioning
{
#pragma warning disable 1591

    [DataContract(Namespace = Consts.NAMESPACE_PROVISION)]
    public sealed class Vendor
    {
        [DataMember]
        public SGuid Id { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string KeyHash { get; set; }

        [DataMember]
        public string ContactInfo { get; set; }
    }
}
