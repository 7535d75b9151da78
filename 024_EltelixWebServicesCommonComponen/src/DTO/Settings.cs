using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Eltelix.WebServices.CommonComponents.DTO
{
#pragma warning disable 1591

    /// <summary>
    /// XML-serialized settings; the type names fix the element names, so renaming the classes does
    /// not change the serialized form.
    /// </summary>
    [Serializable]
    [XmlType(TypeName = "Eltelix.WebServices.Settings")]
    public sealed class Settings
    {
        [XmlType(TypeName="AppSettings")]
        public class AppSettings
        {
            public Application App { get; set; }
            public string Key { get; set; }
            public List<Vendor> Vendors { get; set; }
        }

        public string ServerName { get; set; }

        /// <summary>
        /// A public field initialised to an empty list, so Apps is never null after construction.
        /// </summary>
        public List<Settings.AppSettings> Apps = new List<AppSettings>();

        public string Extension { get; set; }

        public int Revision { get; set; }
    }
}
