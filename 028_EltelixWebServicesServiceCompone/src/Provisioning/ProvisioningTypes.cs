/*
 * Holds the XML data types and the asynchronous completion arguments of the provisioning service
 * client. The five data classes are serialized by XmlSerializer in the provisioning XML namespace;
 * each value-type member has a companion Specified flag, so that zero or false can be told apart
 * from a value that is absent. The event-argument classes wrap the object array of a completed
 * asynchronous call. Every typed result getter reads through ResultAt, so reading the result of a
 * failed or cancelled call throws rather than returning its slot.
 */
using System;
using System.ComponentModel;
using System.Xml.Serialization;

// The provisioning proxy's companion types that Service.cs uses, ported from 007's
// src/Provisioning/StaticProxy.vb (the same wsdl output in Visual Basic).
namespace Eltelix.WebServices.ServiceComponents.Provisioning
{
    /// <summary>
    /// The nullable string members are written as empty elements marked xsi:nil when they are null,
    /// instead of being left out of the XML.
    /// </summary>
    [Serializable]
    [XmlType(Namespace = "http://www.eltelix.com/webservices/provisioning")]
    public class DataSource
    {
        public int DatabaseNumber { get; set; }
        /// <summary>
        /// XmlSerializer writes DatabaseNumber only when this flag is true. On reading, it sets the
        /// flag only when the element was present, so a missing number reads as 0 with the flag
        /// false.
        /// </summary>
        [XmlIgnore] public bool DatabaseNumberSpecified { get; set; }
        [XmlElement(IsNullable = true)] public string Key { get; set; }
        public int MaxUsers { get; set; }
        [XmlIgnore] public bool MaxUsersSpecified { get; set; }
        public bool MobileEnterprise { get; set; }
        [XmlIgnore] public bool MobileEnterpriseSpecified { get; set; }
        [XmlElement(IsNullable = true)] public string OrganizationName { get; set; }
    }

    [Serializable]
    [XmlType(Namespace = "http://www.eltelix.com/webservices/provisioning")]
    public class VendorDataSource
    {
        /// <summary>
        /// These two strings lack IsNullable, so a null value drops the element entirely, unlike
        /// Name and VendorID, which are sent as nil.
        /// </summary>
        public string DataSourceID { get; set; }
        public string Id { get; set; }
        [XmlElement(IsNullable = true)] public string Name { get; set; }
        [XmlElement(IsNullable = true)] public string VendorID { get; set; }
    }

    [Serializable]
    [XmlType(Namespace = "http://www.eltelix.com/webservices/provisioning")]
    public class GetAdminSettingsReply
    {
        public int MaxUsers { get; set; }
        [XmlIgnore] public bool MaxUsersSpecified { get; set; }
        public bool MobileEnterprise { get; set; }
        [XmlIgnore] public bool MobileEnterpriseSpecified { get; set; }
        public bool ValidSiteIDAndSerial { get; set; }
        [XmlIgnore] public bool ValidSiteIDAndSerialSpecified { get; set; }
    }

    [Serializable]
    [XmlType(Namespace = "http://www.eltelix.com/webservices/provisioning")]
    public class GetEndpointReply
    {
        public int DatabaseNumber { get; set; }
        [XmlIgnore] public bool DatabaseNumberSpecified { get; set; }
        [XmlElement(IsNullable = true)] public string Endpoint { get; set; }
        [XmlElement(IsNullable = true)] public string SerialNumber { get; set; }
    }

    [Serializable]
    [XmlType(Namespace = "http://www.eltelix.com/webservices/provisioning")]
    public class SetDataSourceReply
    {
        [XmlElement(IsNullable = true)] public string Endpoint { get; set; }
        [XmlElement(IsNullable = true)] public string Key { get; set; }
    }

    /// <summary>results[0] holds the call's return value (and results[1] a Boolean's Specified flag).</summary>
    public abstract class ProvisioningCompletedEventArgs : AsyncCompletedEventArgs
    {
        /// <summary>
        /// Stored as given and indexed without a length or null check. A shorter array fails only
        /// when a result is read, not when the arguments are built.
        /// </summary>
        private readonly object[] results;

        /// <summary>
        /// Internal, so only this assembly can build completion arguments; callers only read them.
        /// </summary>
        internal ProvisioningCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }

        protected object ResultAt(int index)
        {
            // Throws TargetInvocationException wrapping Error when the call failed, and
            // InvalidOperationException when it was cancelled, so a slot is read only after a
            // normal completion.
            RaiseExceptionIfNecessary();
            return results[index];
        }
    }

    public class GetDataSourcesCompletedEventArgs : ProvisioningCompletedEventArgs
    {
        internal GetDataSourcesCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(results, exception, cancelled, userState) { }
        /// <summary>
        /// A null slot gives null; a slot holding another type throws InvalidCastException.
        /// </summary>
        public DataSource[] Result { get { return (DataSource[])ResultAt(0); } }
    }

    public class SetDataSourceCompletedEventArgs : ProvisioningCompletedEventArgs
    {
        internal SetDataSourceCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(results, exception, cancelled, userState) { }
        public SetDataSourceReply Result { get { return (SetDataSourceReply)ResultAt(0); } }
    }

    public class GetEndpointCompletedEventArgs : ProvisioningCompletedEventArgs
    {
        internal GetEndpointCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(results, exception, cancelled, userState) { }
        public GetEndpointReply Result { get { return (GetEndpointReply)ResultAt(0); } }
    }

    public class GetAdminSettingsCompletedEventArgs : ProvisioningCompletedEventArgs
    {
        internal GetAdminSettingsCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(results, exception, cancelled, userState) { }
        public GetAdminSettingsReply Result { get { return (GetAdminSettingsReply)ResultAt(0); } }
    }

    public class GetVendorDataSourcesCompletedEventArgs : ProvisioningCompletedEventArgs
    {
        internal GetVendorDataSourcesCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(results, exception, cancelled, userState) { }
        public VendorDataSource[] Result { get { return (VendorDataSource[])ResultAt(0); } }
    }

    public class ValidateCustomerInformationCompletedEventArgs : ProvisioningCompletedEventArgs
    {
        internal ValidateCustomerInformationCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(results, exception, cancelled, userState) { }
        /// <summary>
        /// An unboxing cast: a null or non-Boolean slot throws instead of giving false.
        /// </summary>
        public bool ValidateCustomerInformationResult { get { return (bool)ResultAt(0); } }
        /// <summary>
        /// Reads index 1, so the array for these Boolean calls must hold at least two items.
        /// </summary>
        public bool ValidateCustomerInformationResultSpecified { get { return (bool)ResultAt(1); } }
    }

    public class ValidateVendorAccessCompletedEventArgs : ProvisioningCompletedEventArgs
    {
        internal ValidateVendorAccessCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState) : base(results, exception, cancelled, userState) { }
        public bool ValidateVendorAccessResult { get { return (bool)ResultAt(0); } }
        public bool ValidateVendorAccessResultSpecified { get { return (bool)ResultAt(1); } }
    }
}
