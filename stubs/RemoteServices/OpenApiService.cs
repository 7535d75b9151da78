// Stands in for the LO Open API constituent servlet (site/SRConsAPI) that 021's proxy calls: form/query parameters
// method, apiKey, username, password, ...; XML replies in the crm v1.0 namespace. It holds the member links of
// constituents and their dirty flags in memory and answers from them and from what it is sent.
using System;
using System.Collections.Concurrent;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;

namespace RemoteServices
{
    public sealed class OpenApiService : IRemoteService
    {
        private static readonly XNamespace Ns = "http://convio.com/crm/v1.0";
        private readonly ConcurrentDictionary<string, string> _memberOfCons = new ConcurrentDictionary<string, string>();
        private readonly ConcurrentDictionary<string, bool> _dirty = new ConcurrentDictionary<string, bool>();

        public string Path => "/site/SRConsAPI";

        public void Handle(HttpListenerContext context)
        {
            var p = Parameters(context.Request);
            // Only checks that apiKey and username are non-empty, so any values pass and the
            // password is never read; a real API rejects a key or login it does not recognise.
            if (string.IsNullOrEmpty(p["apiKey"]) || string.IsNullOrEmpty(p["username"]))
            {
                Write(context.Response, new XElement(Ns + "errorResponse", new XElement(Ns + "code", 2), new XElement(Ns + "message", "Incorrect API key or login.")), 403);
                return;
            }
            switch (p["method"])
            {
                case "isEmailValid":
                    var valid = Regex.IsMatch(p["email"] ?? "", @"^[^@\s]+@[^@\s]+\.[^@\s]+$");
                    Write(context.Response, new XElement(Ns + "isEmailValidResponse", new XElement(Ns + "valid", valid ? "true" : "false")));
                    break;
                case "linkConstituent":
                    _memberOfCons[p["cons_id"]] = p["member_id"];
                    Write(context.Response, new XElement(Ns + "linkConstituentResponse", new XAttribute("Result", "true"), new XAttribute("ErrorMessage", "")));
                    break;
                case "unlinkConstituent":
                    // member_id 0 unlinks whatever member the constituent has; another member id must be the linked one.
                    string cons = p["cons_id"], member = p["member_id"], linked;
                    var ok = !_memberOfCons.TryGetValue(cons, out linked) || member == "0" || member == linked;
                    if (ok) _memberOfCons.TryRemove(cons, out linked);
                    Write(context.Response, new XElement(Ns + "unlinkConstituentResponse", new XAttribute("Result", ok ? "true" : "false"),
                        new XAttribute("ErrorMessage", ok ? "" : $"Constituent {cons} is linked to an existing member ID of {linked}.")));
                    break;
                case "dirtyConsById":
                    var setDirty = string.Equals(p["set_dirty"], "true", StringComparison.OrdinalIgnoreCase);
                    foreach (var id in (p["cons_ids"] ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)) _dirty[id.Trim()] = setDirty;
                    Write(context.Response, new XElement(Ns + "dirtyConsByIdResponse", new XElement(Ns + "success", "true")));
                    break;
                default:
                    Write(context.Response, new XElement(Ns + "errorResponse", new XElement(Ns + "code", 1), new XElement(Ns + "message", "Unknown method " + p["method"] + ".")), 400);
                    break;
            }
        }

        private static NameValueCollection Parameters(HttpListenerRequest request)
        {
            var text = request.Url.Query.TrimStart('?');
            if (request.HasEntityBody)
            {
                using (var reader = new StreamReader(request.InputStream, request.ContentEncoding ?? Encoding.UTF8))
                {
                    text += "&" + reader.ReadToEnd();
                }
            }
            var all = new NameValueCollection();
            foreach (var pair in text.Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var at = pair.IndexOf('=');
                Func<string, string> decode = x => Uri.UnescapeDataString(x.Replace('+', ' '));
                all[decode(at < 0 ? pair : pair.Substring(0, at))] = at < 0 ? "" : decode(pair.Substring(at + 1));
            }
            return all;
        }

        private static void Write(HttpListenerResponse response, XElement root, int status = 200)
        {
            var bytes = Encoding.UTF8.GetBytes(new XDocument(root).ToString(SaveOptions.DisableFormatting));
            response.StatusCode = status;
            response.ContentType = "text/xml; charset=utf-8";
            response.ContentLength64 = bytes.Length;
            response.OutputStream.Write(bytes, 0, bytes.Length);
        }
    }
}
