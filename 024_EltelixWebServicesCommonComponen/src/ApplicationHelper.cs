/*
 * Maps an application and environment to an Azure Service Bus namespace, and from there to its
 * endpoint URL. ServiceBusUrl calls ServiceBusNamespace, which sends only EECustom on to
 * EECustomApplicationHelper. Every other application gets an empty string, and so does every
 * unlisted environment.
 */
using System;
using System.Security.Principal;

namespace Eltelix.WebServices.CommonComponents
{
    public static class ApplicationHelper
    {
        public static string ServiceBusNamespace(Application app, Environment env)
        {
            switch (app)
            {
                // Custom and EducationEdge are aliases of EECustom, so they also take this branch.
                // RELO matches no case and falls to default.
                case Application.EECustom:
                    return EECustomApplicationHelper.ServiceBusNamespace(env);
                case Application.REMobile:
                case Application.REEvents:
                case Application.EEMobile:
                case Application.RERP:
                default:
                    return "";
            }
        }

        public static string ServiceBusUrl(Application app, Environment env)
        {
            var sbn = ServiceBusNamespace(app, env);
            // A blank namespace gives an empty URL rather than a malformed host. For example,
            // EECustom with Test gives "ee-custom-test", which is formatted into that namespace's
            // servicebus.windows.net root.
            if (!string.IsNullOrWhiteSpace(sbn))
            {
                return string.Format("https://{0}.servicebus.windows.net/", sbn);
            }
            return "";
        }
    }

    internal static class EECustomApplicationHelper
    {
        internal static string ServiceBusNamespace(Environment env)
        {
            switch (env)
            {
                // Local shares Unknown's value, so it also yields no namespace.
                case Environment.Unknown:
                    return "";
                case Environment.Dev:
                    return "ee-custom-dev";
                case Environment.Test:
                    return "ee-custom-test";
                case Environment.Prod:
                    return "ee-custom";
                default:
                    return "";
            }
        }
    }
}
