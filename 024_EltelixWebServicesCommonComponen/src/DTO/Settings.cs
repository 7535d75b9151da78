/*
 * XML-serializable settings that hold one AppSettings entry per Application, each with a vendor
 * list. Lookups take the first entry whose App matches. SetVendor creates missing entries and
 * lists as needed, so callers need not set them up first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;

namespace Eltelix.WebServices.CommonComponents.DTO
{
#pragma warning disable 1591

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
        /// A public field, initialized here, so a fresh instance or a deserialized document without
        /// Apps still gives an empty list rather than null.
        /// </summary>
        public List<Settings.AppSettings> Apps = new List<AppSettings>();

        public string Extension { get; set; }

        public int Revision { get; set; }

        public bool AppSettingsExist(Application app)
        {
            return Apps.Any(x => x.App == app);
        }

        public AppSettings GetAppSettings(Application app)
        {
            return Apps.FirstOrDefault(x => x.App == app);
        }

        /// <summary>
        /// The data source the vendor was given for the application, or Guid.Empty.
        /// </summary>
        public Guid GetVendorDataSource(Application app, string vendorId)
        {
            // The null-conditional chain returns Guid.Empty both when the application has no entry
            // and when its Vendors list is null. VendorID is matched without regard to case.
            var vendor = GetAppSettings(app)?.Vendors?.FirstOrDefault(v => string.Equals(v.VendorID, vendorId, StringComparison.OrdinalIgnoreCase));
            return vendor == null ? Guid.Empty : vendor.DataSourceID;
        }

        /// <summary>
        /// Adds (or replaces) the vendor in the application's list when it has access, else removes it.
        /// </summary>
        public void SetVendor(Application app, Vendor vendor, bool hasAccess)
        {
            // A new entry gets an empty Key rather than null.
            var appSettings = GetAppSettings(app);
            if (appSettings == null)
                Apps.Add(appSettings = new AppSettings { App = app, Key = string.Empty });
            if (appSettings.Vendors == null)
                appSettings.Vendors = new List<Vendor>();
            // This removes every case-insensitive match before any add, so after the call each
            // VendorID appears at most once. For example, with "ABC" stored, SetVendor(app,
            // {VendorID = "abc"}, false) removes it, and passing true replaces it with the new
            // object.
            appSettings.Vendors.RemoveAll(v => string.Equals(v.VendorID, vendor.VendorID, StringComparison.OrdinalIgnoreCase));
            if (hasAccess)
                appSettings.Vendors.Add(vendor);
        }
    }
}
