using System;
using System.Collections.Generic;
using System.Linq;
using Eltelix.WebServices.CommonComponents.DTO;

namespace Eltelix.WebServices.CommonComponents
{
    public static class WebServicesSettings
    {
        /// <summary>
        /// The settings a database gets when none are stored yet: one entry per application,
        /// without a key (not activated) and without vendors.
        /// </summary>
        public static Settings DefaultNewSettings()
        {
            var settings = new Settings { ServerName = string.Empty, Extension = string.Empty };
            foreach (var app in Enum.GetValues(typeof(Application)).Cast<Application>().Distinct())
                settings.Apps.Add(new Settings.AppSettings { App = app, Key = string.Empty, Vendors = new List<Vendor>() });
            return settings;
        }
    }
}
