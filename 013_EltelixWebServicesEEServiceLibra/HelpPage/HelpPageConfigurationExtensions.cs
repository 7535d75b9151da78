/*
 * Keeps help-page registrations in one HelpPageSamples object stored in
 * HttpConfiguration.Properties, with extension methods that write to it. GetHelpPageSamples
 * creates that object on first use and returns it afterwards, so registrations made at startup are
 * seen by the help controller reading the same configuration. Per-action entries are keyed by Key,
 * and a later call with the same key overwrites the earlier value.
 */
using System;
using System.Collections.Generic;
using System.Net.Http.Headers;
using System.Web.Http;
using System.Web.Http.Description;

namespace Eltelix.WebServices.HelpPage
{
    /// <summary>
    /// What HelpPageConfig registers: documentation, sample objects by type, samples per action, and the
    /// types actions really return behind an HttpResponseMessage. Later registrations replace earlier ones.
    /// </summary>
    public class HelpPageSamples
    {
        /// <summary>
        /// Keyed by exact type, so a sample for a base class does not serve derived types.
        /// </summary>
        internal readonly Dictionary<Type, object> SampleObjects = new Dictionary<Type, object>();
        /// <summary>
        /// Keys compare ignoring case, so controller and action names match in any case.
        /// </summary>
        internal readonly Dictionary<string, object> ActionSamples = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        internal readonly Dictionary<string, Type> ActualTypes = new Dictionary<string, Type>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// Key("request", "application/json", "Users", "Post") gives
        /// "request|application/json|Users|Post"; a null media type leaves that segment empty.
        /// </summary>
        internal static string Key(string direction, string mediaType, string controller, string action)
        {
            return direction + "|" + mediaType + "|" + controller + "|" + action;
        }
    }

    public static class HelpPageConfigurationExtensions
    {
        public static void SetDocumentationProvider(this HttpConfiguration config, IDocumentationProvider documentationProvider)
        {
            // Replaces the documentation provider service in the configuration's service list.
            config.Services.Replace(typeof(IDocumentationProvider), documentationProvider);
        }

        public static void SetSampleObjects(this HttpConfiguration config, IDictionary<Type, object> sampleObjects)
        {
            var samples = config.GetHelpPageSamples();
            // Merges into the existing samples: keys already present are overwritten and the rest
            // are kept.
            foreach (var pair in sampleObjects) samples.SampleObjects[pair.Key] = pair.Value;
        }

        public static void SetSampleRequest(this HttpConfiguration config, object sample, MediaTypeHeaderValue mediaType, string controllerName, string actionName)
        {
            config.GetHelpPageSamples().ActionSamples[HelpPageSamples.Key("request", mediaType.MediaType, controllerName, actionName)] = sample;
        }

        public static void SetSampleResponse(this HttpConfiguration config, object sample, MediaTypeHeaderValue mediaType, string controllerName, string actionName)
        {
            config.GetHelpPageSamples().ActionSamples[HelpPageSamples.Key("response", mediaType.MediaType, controllerName, actionName)] = sample;
        }

        public static void SetActualResponseType(this HttpConfiguration config, Type type, string controllerName, string actionName)
        {
            config.GetHelpPageSamples().ActualTypes[HelpPageSamples.Key("response", null, controllerName, actionName)] = type;
        }

        public static HelpPageSamples GetHelpPageSamples(this HttpConfiguration config)
        {
            // GetOrAdd stores the object under its own type, so every caller gets the same
            // instance for a given configuration.
            return (HelpPageSamples)config.Properties.GetOrAdd(typeof(HelpPageSamples), k => new HelpPageSamples());
        }
    }
}
