/*
 * Loads the member elements of several XML documentation files into one dictionary keyed by their
 * name attribute, and answers Web API documentation lookups from it. Each lookup builds the
 * documentation file's member name for a controller, action, parameter, type or property, as "T:",
 * "M:" or "P:" plus GetTypeName, and passes it to GetText with the tag to read. GetText flattens
 * that tag's content into a single line of text, and returns null for unknown members or missing
 * tags.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Web.Http.Controllers;
using System.Web.Http.Description;
using System.Xml.Linq;

namespace Eltelix.WebServices.HelpPage
{
    /// <summary>
    /// Reads the documentation comments of several XML documentation files; where a member is
    /// documented in more than one, the file named first wins. Relative names are looked up in the
    /// application's folder; a missing file is skipped.
    /// </summary>
    public class MultipleXmlDocumentationProvider : IDocumentationProvider
    {
        /// <summary>
        /// Ordinal comparison: member names must match exactly, including case.
        /// </summary>
        private readonly Dictionary<string, XElement> _members = new Dictionary<string, XElement>(StringComparer.Ordinal);

        public MultipleXmlDocumentationProvider(string[] documentPaths)
        {
            foreach (var documentPath in documentPaths)
            {
                // A relative path is resolved against the application's base directory.
                var path = Path.IsPathRooted(documentPath) ? documentPath : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, documentPath);
                if (!File.Exists(path)) continue;
                foreach (var member in XDocument.Load(path).Descendants("member"))
                {
                    var name = (string)member.Attribute("name");
                    // Members without a name are skipped, and a name already loaded from an
                    // earlier file is kept.
                    if (name != null && !_members.ContainsKey(name)) _members.Add(name, member);
                }
            }
        }

        /// <summary>Member names ("T:…", "P:…", "M:…") whose name ends with the given text, ignoring case.</summary>
        public IEnumerable<string> FindMembers(string nameEnd)
        {
            // Matches a ".key" suffix or the whole name after the prefix: "Foo" finds "T:Ns.Foo"
            // and "P:Ns.Bar.Foo" but not "T:Ns.BarFoo".
            return _members.Keys.Where(k => k.EndsWith("." + nameEnd, StringComparison.OrdinalIgnoreCase) || k.Substring(2).Equals(nameEnd, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>The text of a member's tag (summary, remarks, returns, or param with the name), whitespace folded.</summary>
        public string GetText(string memberName, string tag = "summary", string paramName = null)
        {
            XElement member;
            if (memberName == null || !_members.TryGetValue(memberName, out member)) return null;
            // Without paramName the first element with the tag is used; with one, only a param
            // element whose name attribute equals it.
            var element = member.Elements(tag).FirstOrDefault(e => paramName == null || (string)e.Attribute("name") == paramName);
            if (element == null) return null;
            // <see cref="T:X.Y"/> reads as Y.
            var text = string.Concat(element.Nodes().Select(n => n is XElement && ((XElement)n).Attribute("cref") != null
                ? ((string)((XElement)n).Attribute("cref")).Split('.').Last() : n is XElement ? ((XElement)n).Value : n.ToString()));
            // XText.ToString writes entities in escaped form, so decoding restores characters such
            // as "<"; runs of whitespace collapse to single spaces.
            return Regex.Replace(System.Net.WebUtility.HtmlDecode(text), @"\s+", " ").Trim();
        }

        public string GetDocumentation(HttpControllerDescriptor controllerDescriptor)
        {
            return GetText("T:" + GetTypeName(controllerDescriptor.ControllerType));
        }

        public string GetDocumentation(HttpActionDescriptor actionDescriptor)
        {
            return GetText(GetMethodMemberName(actionDescriptor));
        }

        public string GetDocumentation(HttpParameterDescriptor parameterDescriptor)
        {
            return GetText(GetMethodMemberName(parameterDescriptor.ActionDescriptor), "param", parameterDescriptor.ParameterName);
        }

        public string GetResponseDocumentation(HttpActionDescriptor actionDescriptor)
        {
            return GetText(GetMethodMemberName(actionDescriptor), "returns");
        }

        public string GetDocumentation(Type type)
        {
            return GetText("T:" + GetTypeName(type));
        }

        public string GetDocumentation(PropertyInfo property)
        {
            return GetText("P:" + GetTypeName(property.DeclaringType) + "." + property.Name);
        }

        private static string GetMethodMemberName(HttpActionDescriptor actionDescriptor)
        {
            var reflected = actionDescriptor as ReflectedHttpActionDescriptor;
            // Actions not backed by reflection give null, which GetText turns into no
            // documentation.
            if (reflected == null) return null;
            var method = reflected.MethodInfo;
            var name = "M:" + GetTypeName(method.DeclaringType) + "." + method.Name;
            var parameters = method.GetParameters();
            if (parameters.Length > 0)
                name += "(" + string.Join(",", parameters.Select(p => GetTypeName(p.ParameterType))) + ")";
            return name;
        }

        /// <summary>The type's name as documentation files write it: nested types with '.', generic arguments in braces.</summary>
        internal static string GetTypeName(Type type)
        {
            if (type.IsGenericType)
            {
                var definition = type.GetGenericTypeDefinition().FullName;
                // Strips the arity suffix, so List<Int32> becomes
                // "System.Collections.Generic.List{System.Int32}".
                definition = definition.Substring(0, definition.IndexOf('`'));
                return definition.Replace('+', '.') + "{" + string.Join(",", type.GetGenericArguments().Select(GetTypeName)) + "}";
            }
            // Types without a FullName, such as generic parameters, fall back to Name; a nested
            // "Outer+Inner" becomes "Outer.Inner".
            return (type.FullName ?? type.Name).Replace('+', '.');
        }
    }
}
