/*
 * Renders HTML help pages for the Web API from the API explorer's descriptions, the registered
 * documentation provider and the samples stored in the configuration. Index groups every API by
 * controller and links each one to a page keyed by FriendlyId. Api, Dto and General each look up
 * one item by id and return a 404 page through NotFound when nothing matches. Detail pages
 * describe types through TypeLink and show a JSON sample, preferring a registered action sample,
 * then a registered sample object for the type, then one built by reflection in MakeSample.
 * DtoTypes follows parameter and response types through their properties to find the classes the
 * Dto page can show, and every page is wrapped by Page with a link back to HelpRoot.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Reflection;
using System.Runtime.Serialization;
using System.Text;
using System.Text.RegularExpressions;
using System.Web.Http;
using System.Web.Http.Description;
using Eltelix.WebServices.HelpPage.Models;
using Newtonsoft.Json;

namespace Eltelix.WebServices.HelpPage
{
    /// <summary>
    /// Help pages generated from the API description, the XML documentation and the registered samples,
    /// written as plain HTML. A derived controller gives the routes (its RoutePrefix is the help root).
    /// </summary>
    [ApiExplorerSettings(IgnoreApi = true)]
    public abstract class HelpControllerBase : ApiController
    {
        public virtual HttpResponseMessage Index(HelpPageInfoModel apiInfo)
        {
            // A null model falls back to a default title; Description then stays null, and Encode
            // turns it into an empty paragraph.
            apiInfo = apiInfo ?? new HelpPageInfoModel { Title = "Web API Help Page" };
            var html = new StringBuilder();
            html.AppendFormat("<p>{0}</p>", Encode(apiInfo.Description));
            // Groups are sorted by controller name and rows by relative path, so the index order
            // does not depend on the order the API explorer reports them in.
            foreach (var group in ApiDescriptions.GroupBy(d => d.ActionDescriptor.ControllerDescriptor.ControllerName).OrderBy(g => g.Key))
            {
                html.AppendFormat("<h2>{0}</h2>", Encode(group.Key));
                html.Append("<table><tr><th>API</th><th>Description</th></tr>");
                // Each link is HelpRoot plus FriendlyId, the same id Api matches on, so GET
                // api/users/{id} links to ".../GET-api-users-id".
                foreach (var api in group.OrderBy(d => d.RelativePath))
                    html.AppendFormat("<tr><td><a href=\"{0}/{1}\">{2} {3}</a></td><td>{4}</td></tr>", HelpRoot, FriendlyId(api),
                        api.HttpMethod.Method, Encode(api.RelativePath), Encode(api.Documentation));
                html.Append("</table>");
            }
            return Page(apiInfo.Title, html.ToString());
        }

        public virtual HttpResponseMessage Api(string apiId)
        {
            // Ids are compared ignoring case, and the first description whose FriendlyId matches
            // is used.
            var api = ApiDescriptions.FirstOrDefault(d => string.Equals(FriendlyId(d), apiId, StringComparison.OrdinalIgnoreCase));
            if (api == null) return NotFound("API " + apiId);

            var html = new StringBuilder();
            html.AppendFormat("<p>{0}</p>", Encode(api.Documentation));
            html.Append("<h2>Request</h2><h3>URI parameters</h3>");
            // Every parameter not bound from the body is listed here, including ones without a
            // ParameterDescriptor.
            var uriParameters = api.ParameterDescriptions.Where(p => p.Source != ApiParameterSource.FromBody).ToList();
            if (uriParameters.Count == 0) html.Append("<p>None.</p>");
            else
            {
                html.Append("<table><tr><th>Name</th><th>Type</th><th>Description</th><th>Required</th></tr>");
                // A parameter counts as Required only when it has a descriptor that is not
                // optional; without a descriptor it shows an empty type and "Optional".
                foreach (var p in uriParameters)
                    html.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td><td>{3}</td></tr>", Encode(p.Name),
                        Encode(TypeName(p.ParameterDescriptor == null ? null : p.ParameterDescriptor.ParameterType)), Encode(p.Documentation),
                        p.ParameterDescriptor != null && !p.ParameterDescriptor.IsOptional ? "Required" : "Optional");
                html.Append("</table>");
            }

            // Only the first body parameter that has a descriptor is used; when there is none,
            // AppendTypeAndSample can still show a registered request sample.
            var bodyParameter = api.ParameterDescriptions.FirstOrDefault(p => p.Source == ApiParameterSource.FromBody && p.ParameterDescriptor != null);
            html.Append("<h3>Body</h3>");
            AppendTypeAndSample(html, "request", api, bodyParameter == null ? null : bodyParameter.ParameterDescriptor.ParameterType);

            html.AppendFormat("<h2>Response</h2><p>{0}</p>", Encode(api.ResponseDescription.Documentation));
            // ResponseType prefers a type registered with SetActualResponseType over the declared
            // one.
            AppendTypeAndSample(html, "response", api, ResponseType(api));
            return Page(api.HttpMethod.Method + " " + api.RelativePath, html.ToString());
        }

        public virtual HttpResponseMessage Dto(string dtoId)
        {
            // DTOs are matched by simple type name, ignoring case, so the first matching type
            // DtoTypes yields is shown.
            var type = DtoTypes().FirstOrDefault(t => string.Equals(t.Name, dtoId, StringComparison.OrdinalIgnoreCase));
            if (type == null) return NotFound("DTO " + dtoId);

            var html = new StringBuilder();
            // Documentation is null when the registered provider is not a
            // MultipleXmlDocumentationProvider, and descriptions are then left empty.
            html.AppendFormat("<p>{0}</p>", Encode(Documentation == null ? null : Documentation.GetDocumentation(type)));
            html.Append("<table><tr><th>Name</th><th>Type</th><th>Description</th></tr>");
            // Rows use the JSON member names, so the table lines up with the sample printed below
            // it.
            foreach (var property in SerializedProperties(type))
                html.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td></tr>", Encode(JsonName(property)),
                    TypeLink(property.PropertyType), Encode(Documentation == null ? null : Documentation.GetDocumentation(property)));
            html.Append("</table>");
            html.AppendFormat("<h3>Sample</h3><pre>{0}</pre>", Encode(Json(SampleFor(type))));
            return Page(type.Name, html.ToString());
        }

        public virtual HttpResponseMessage General(string key)
        {
            // Topics are documentation member names that end with the key; with no provider, or no
            // match, the result is a 404 page.
            var names = Documentation == null ? new List<string>() : Documentation.FindMembers(key).OrderBy(n => n).ToList();
            if (names.Count == 0) return NotFound("topic " + key);

            var html = new StringBuilder();
            // Substring(2) drops the "T:", "P:" or "M:" prefix, so "T:Ns.Foo" is headed "Ns.Foo".
            foreach (var name in names)
                html.AppendFormat("<h2>{0}</h2><p>{1}</p><p>{2}</p>", Encode(name.Substring(2)),
                    Encode(Documentation.GetText(name)), Encode(Documentation.GetText(name, "remarks")));
            return Page(key, html.ToString());
        }

        #region Building blocks

        protected IEnumerable<ApiDescription> ApiDescriptions
        {
            // Read from the configuration's services on every access; nothing is cached.
            get { return Configuration.Services.GetApiExplorer().ApiDescriptions; }
        }

        protected MultipleXmlDocumentationProvider Documentation
        {
            // The "as" cast yields null for any other provider type.
            get { return Configuration.Services.GetDocumentationProvider() as MultipleXmlDocumentationProvider; }
        }

        /// <summary>The help pages' own root: the host's path root and this controller's route prefix.</summary>
        protected string HelpRoot
        {
            get
            {
                // The attribute is read from the concrete derived controller; without one the root
                // is "help". With VirtualPathRoot "/app/" and prefix "docs/", the result is
                // "/app/docs".
                var prefix = GetType().GetCustomAttribute<RoutePrefixAttribute>();
                var root = (RequestContext.VirtualPathRoot ?? "/").TrimEnd('/');
                return root + "/" + (prefix == null ? "help" : prefix.Prefix.Trim('/'));
            }
        }

        /// <summary>An API's id in help links: method and path without braces and constraints, '/' as '-'.</summary>
        public static string FriendlyId(ApiDescription api)
        {
            // Drops the query string and keeps only the name inside each brace:
            // "api/users/{id:int}?x={x}" becomes "api/users/id", then "api-users-id", and with the
            // method "GET-api-users-id".
            var path = Regex.Replace(api.RelativePath.Split('?')[0], @"\{([^}:=?]+)[^}]*\}", "$1");
            return api.HttpMethod.Method + "-" + Regex.Replace(path.Replace('/', '-'), @"[^A-Za-z0-9_\-]", "");
        }

        private Type ResponseType(ApiDescription api)
        {
            Type actual;
            var samples = Configuration.GetHelpPageSamples();
            // The key uses a null media type, the same as SetActualResponseType writes, giving for
            // example "response||Users|Get".
            if (samples.ActualTypes.TryGetValue(HelpPageSamples.Key("response", null, api.ActionDescriptor.ControllerDescriptor.ControllerName, api.ActionDescriptor.ActionName), out actual))
                return actual;
            var type = api.ResponseDescription.ResponseType ?? api.ResponseDescription.DeclaredType;
            // A raw HttpResponseMessage or void gives null, so the page shows "None." unless an
            // action sample is registered.
            return type == typeof(HttpResponseMessage) || type == typeof(void) ? null : type;
        }

        private void AppendTypeAndSample(StringBuilder html, string direction, ApiDescription api, Type type)
        {
            object sample;
            var samples = Configuration.GetHelpPageSamples();
            // Only samples registered for application/json are looked up.
            var hasActionSample = samples.ActionSamples.TryGetValue(HelpPageSamples.Key(direction, "application/json",
                api.ActionDescriptor.ControllerDescriptor.ControllerName, api.ActionDescriptor.ActionName), out sample);
            if (type == null && !hasActionSample)
            {
                html.Append("<p>None.</p>");
                return;
            }
            if (type != null) html.AppendFormat("<p>{0}</p>", TypeLink(type));
            // A registered action sample wins over the type's sample; when only an action sample
            // exists, no type line is shown, but the sample is.
            html.AppendFormat("<h4>application/json</h4><pre>{0}</pre>", Encode(Json(hasActionSample ? sample : SampleFor(type))));
        }

        /// <summary>All types the APIs take or return, and the types of their members, that are not framework types.</summary>
        protected IEnumerable<Type> DtoTypes()
        {
            var found = new HashSet<Type>();
            // Seeds a stack with every parameter type and each API's non-null response type; the
            // found set stops repeated and self-referencing types from being walked twice.
            var pending = new Stack<Type>(ApiDescriptions.SelectMany(api => api.ParameterDescriptions
                .Where(p => p.ParameterDescriptor != null).Select(p => p.ParameterDescriptor.ParameterType)
                .Concat(new[] { ResponseType(api) })).Where(t => t != null));
            while (pending.Count > 0)
            {
                // Arrays, nullables and IEnumerable<T> types are unwrapped first, so List<Foo>
                // contributes Foo.
                var type = ElementType(pending.Pop());
                if (!IsDto(type) || !found.Add(type)) continue;
                foreach (var property in SerializedProperties(type)) pending.Push(property.PropertyType);
            }
            return found;
        }

        private static bool IsDto(Type type)
        {
            // Value types and enums are never DTOs, and neither is string or any type whose
            // namespace starts with "System".
            return type.IsClass && type != typeof(string) && !type.Namespace.StartsWith("System");
        }

        private static Type ElementType(Type type)
        {
            // int? becomes int, Foo[] becomes Foo, and List<Foo> becomes Foo through
            // IEnumerable<Foo>; string is excluded because it is IEnumerable<char>.
            type = Nullable.GetUnderlyingType(type) ?? type;
            if (type.IsArray) return type.GetElementType();
            // The type itself is included because IEnumerable<T> does not list itself among its
            // own interfaces.
            var enumerable = type == typeof(string) ? null : type.GetInterfaces().Concat(new[] { type })
                .FirstOrDefault(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>));
            return enumerable == null ? type : enumerable.GetGenericArguments()[0];
        }

        private static IEnumerable<PropertyInfo> SerializedProperties(Type type)
        {
            // Keeps public, non-indexed instance properties without JsonIgnore; on a DataContract
            // class a property also needs JsonProperty or DataMember, and otherwise all of them
            // count.
            return type.GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(p => p.GetIndexParameters().Length == 0 && p.GetCustomAttribute<JsonIgnoreAttribute>() == null
                    && (p.GetCustomAttribute<JsonPropertyAttribute>() != null || p.GetCustomAttribute<DataMemberAttribute>() != null
                        || type.GetCustomAttribute<DataContractAttribute>() == null));
        }

        private static string JsonName(PropertyInfo property)
        {
            var json = property.GetCustomAttribute<JsonPropertyAttribute>();
            // A JsonProperty name wins over a DataMember name, and the CLR name is the fallback.
            if (json != null && json.PropertyName != null) return json.PropertyName;
            var member = property.GetCustomAttribute<DataMemberAttribute>();
            return member != null && member.Name != null ? member.Name : property.Name;
        }

        private string TypeLink(Type type)
        {
            var element = ElementType(type);
            var name = IsDto(element) ? string.Format("<a href=\"{0}/dtos/{1}\">{1}</a>", HelpRoot, Encode(element.Name)) : Encode(TypeName(element));
            // The "Collection of" prefix appears only when unwrapping changed the type, so int?
            // shows as just "Int32".
            return element == (Nullable.GetUnderlyingType(type) ?? type) ? name : "Collection of " + name;
        }

        private static string TypeName(Type type)
        {
            if (type == null) return "";
            var underlying = Nullable.GetUnderlyingType(type);
            return underlying != null ? underlying.Name : type.Name;
        }

        /// <summary>The registered sample of the type, else one made from the type.</summary>
        private object SampleFor(Type type)
        {
            object sample;
            // Registered sample objects are matched by exact type.
            return Configuration.GetHelpPageSamples().SampleObjects.TryGetValue(type, out sample) ? sample : MakeSample(type, 0);
        }

        private static object MakeSample(Type type, int depth)
        {
            type = Nullable.GetUnderlyingType(type) ?? type;
            if (type == typeof(string)) return "sample string";
            if (type == typeof(bool)) return true;
            if (type == typeof(DateTime)) return new DateTime(2012, 1, 1);
            if (type == typeof(Guid)) return Guid.Empty;
            if (type.IsEnum) return Enum.GetValues(type).Cast<object>().FirstOrDefault();
            // Leaf values come before the depth check, so even deep properties get a value; every
            // number becomes 1 of the right type.
            if (type.IsPrimitive || type == typeof(decimal)) return Convert.ChangeType(1, type);
            // Past depth 3, complex values become null, which ends recursion on self-referencing
            // types.
            if (depth > 3) return null;
            var element = ElementType(type);
            if (element != type)
            {
                // Builds a one-element List<T>, copies it into an array for array types, and
                // otherwise returns it only if the declared type accepts a List<T> (such as
                // IList<T>), else null.
                var list = (IList)Activator.CreateInstance(typeof(List<>).MakeGenericType(element));
                list.Add(MakeSample(element, depth + 1));
                if (type.IsArray)
                {
                    var array = Array.CreateInstance(element, 1);
                    list.CopyTo(array, 0);
                    return array;
                }
                return type.IsAssignableFrom(list.GetType()) ? list : null;
            }
            // Abstract types and types without a parameterless constructor get no sample.
            if (type.IsAbstract || type.GetConstructor(Type.EmptyTypes) == null) return null;
            var instance = Activator.CreateInstance(type);
            // Only writable serialized properties are filled.
            foreach (var property in SerializedProperties(type).Where(p => p.CanWrite))
                property.SetValue(instance, MakeSample(property.PropertyType, depth + 1));
            return instance;
        }

        private string Json(object sample)
        {
            if (sample == null) return "Sample not available.";
            // Uses the application's JSON formatter settings, so names and converters match real
            // responses.
            var settings = Configuration.Formatters.JsonFormatter.SerializerSettings;
            return JsonConvert.SerializeObject(sample, Formatting.Indented, settings);
        }

        private static string Encode(string text)
        {
            // Null becomes an empty string.
            return WebUtility.HtmlEncode(text ?? "");
        }

        private HttpResponseMessage Page(string title, string body)
        {
            // The body is inserted unencoded, so callers must encode their own pieces; only the
            // title is encoded here.
            var html = string.Format("<!DOCTYPE html><html><head><meta charset=\"utf-8\"/><title>{0}</title></head><body>" +
                "<p><a href=\"{1}\">Help home</a></p><h1>{0}</h1>{2}</body></html>", Encode(title), HelpRoot, body);
            return new HttpResponseMessage(HttpStatusCode.OK) { Content = new StringContent(html, Encoding.UTF8, "text/html") };
        }

        private HttpResponseMessage NotFound(string what)
        {
            var response = Page("Not found", "<p>No help for " + Encode(what) + ".</p>");
            // Reuses the normal page and only changes the status to 404.
            response.StatusCode = HttpStatusCode.NotFound;
            return response;
        }

        #endregion
    }
}
