// Stands in for the AppFx web service (NonprofitCentral, shown as "Charity Eligibility") that 002's proxy calls at
// /appfx/AppFxWebService.asmx: SOAP 1.1 document/literal, namespace Eltelix.AppFx.WebService.API.1, the two operations
// 002 uses: Ping and SearchListLoad (the organisation search list, filtered by EIN; each row is the organisation's id
// and its profile page). It holds organisation profiles and accounts in memory, put there by a test or a try:
//   POST /appfx/standin/organization  ein=..&name=..[&other field=value..]   (a profile; the fields in the order sent)
//   POST /appfx/standin/account       user=..&password=..[&paid=true]      (user as DOMAIN\name when the login has one)
// Every SOAP call needs the HTTP Basic login of an account it holds (else 401); an account that is not paid is
// answered with a fault.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace RemoteServices
{
    /// <summary>
    /// Handle routes on the request path, with any trailing slash trimmed and compared without
    /// regard to case: the two form endpoints fill the in-memory account and organisation stores,
    /// the service endpoint goes to Call, and any other path gets 404. Call checks the Basic login
    /// against the account store before it reads the SOAP body, then checks the paid flag, then
    /// dispatches on the request element's local name. SearchListLoad compares EINs by their digits
    /// only, so "12-3456789" finds an organisation added as "123456789". Ping's DBSPID comes from a
    /// counter shared by all calls, starting at 51, or is 0 when no database connection was asked
    /// for.
    /// </summary>
    public sealed class AppFxService : IRemoteService
    {
        private static readonly XNamespace Ns = "Eltelix.AppFx.WebService.API.1";
        private static readonly Guid OrganizationSearchList = new Guid("d22a972a-9485-405b-92ed-c7d732888a0a");

        private sealed class Account
        {
            public string Password;
            public bool Paid;
        }

        private sealed class Organization
        {
            public Guid Id;
            public string Ein;
            public List<KeyValuePair<string, string>> Fields;
        }

        private readonly ConcurrentDictionary<string, Account> _accounts = new ConcurrentDictionary<string, Account>(StringComparer.OrdinalIgnoreCase);
        private readonly ConcurrentQueue<Organization> _organizations = new ConcurrentQueue<Organization>();
        private int _connections;

        public string Path => "/appfx/";

        public void Handle(HttpListenerContext context)
        {
            var path = context.Request.Url.AbsolutePath.TrimEnd('/');
            if (path.Equals("/appfx/standin/organization", StringComparison.OrdinalIgnoreCase)) AddOrganization(context);
            else if (path.Equals("/appfx/standin/account", StringComparison.OrdinalIgnoreCase)) AddAccount(context);
            else if (path.Equals("/appfx/AppFxWebService.asmx", StringComparison.OrdinalIgnoreCase)) Call(context);
            else context.Response.StatusCode = 404;
        }

        private void Call(HttpListenerContext context)
        {
            var user = Login(context.Request, out var password);
            if (user == null || !_accounts.TryGetValue(user, out var account) || account.Password != password)
            {
                context.Response.AddHeader("WWW-Authenticate", "Basic realm=\"AppFx\"");
                context.Response.StatusCode = 401;
                return;
            }
            var call = Soap.ReadCall(context.Request);
            if (!account.Paid)
            {
                Soap.Fault(context.Response, $"The account {user} has no paid subscription to this service.");
                return;
            }
            switch (call.Name.LocalName)
            {
                case "PingRequest":
                    var connect = string.Equals(Child(call, "ConnectToDatabase"), "true", StringComparison.OrdinalIgnoreCase);
                    Soap.Write(context.Response, new XElement(Ns + "PingReply",
                        new XElement(Ns + "EchoedMessage", Child(call, "MessageToEcho")),
                        new XElement(Ns + "DBSPID", connect ? 50 + Interlocked.Increment(ref _connections) : 0)));
                    break;
                case "SearchListLoadRequest":
                    SearchListLoad(context.Response, call);
                    break;
                default:
                    Soap.Fault(context.Response, "Operation " + call.Name.LocalName + " is not served.");
                    break;
            }
        }

        private void SearchListLoad(HttpListenerResponse response, XElement call)
        {
            if (!Guid.TryParse(Child(call, "SearchListID"), out var id) || id != OrganizationSearchList)
            {
                Soap.Fault(response, $"Search list {Child(call, "SearchListID")} was not found.");
                return;
            }
            var ein = call.Elements().Where(e => e.Name.LocalName == "Filter").Descendants()
                .Where(e => e.Name.LocalName == "fv" && (string)e.Attribute("ID") == "EIN")
                .Select(e => Child(e, "Value")).FirstOrDefault();
            if (string.IsNullOrEmpty(ein))
            {
                Soap.Fault(response, "The search list needs the filter EIN.");
                return;
            }
            var rows = _organizations.Where(o => Digits(o.Ein) == Digits(ein)).ToList();
            Soap.Write(response, new XElement(Ns + "SearchListLoadReply",
                new XElement(Ns + "Output", new XAttribute("RowCount", rows.Count),
                    new XElement(Ns + "Rows", rows.Select(o => new XElement(Ns + "r",
                        new XElement(Ns + "Values", new XElement(Ns + "v", o.Id), new XElement(Ns + "v", Profile(o)))))))));
        }

        /// <summary>The organisation's profile page: its name as heading, then each field it holds.</summary>
        private static string Profile(Organization o)
        {
            var name = o.Fields.Where(f => f.Key == "name").Select(f => f.Value).FirstOrDefault() ?? o.Ein;
            var html = new StringBuilder();
            html.Append("<div style='font-family:tahoma;color:rgb(33,60,81)'><h2>").Append(WebUtility.HtmlEncode(name)).Append("</h2><table>");
            html.Append("<tr><td><b>EIN</b></td><td>").Append(WebUtility.HtmlEncode(o.Ein)).Append("</td></tr>");
            foreach (var f in o.Fields.Where(f => f.Key != "name" && f.Key != "ein"))
            {
                html.Append("<tr><td><b>").Append(WebUtility.HtmlEncode(f.Key)).Append("</b></td><td>").Append(WebUtility.HtmlEncode(f.Value)).Append("</td></tr>");
            }
            return html.Append("</table></div>").ToString();
        }

        private void AddOrganization(HttpListenerContext context)
        {
            var fields = Form(context.Request);
            var ein = fields.Where(f => f.Key == "ein").Select(f => f.Value).FirstOrDefault();
            if (string.IsNullOrEmpty(ein))
            {
                context.Response.StatusCode = 400;
                return;
            }
            var o = new Organization { Id = Guid.NewGuid(), Ein = ein, Fields = fields };
            _organizations.Enqueue(o);
            Text(context.Response, o.Id.ToString());
        }

        private void AddAccount(HttpListenerContext context)
        {
            var fields = Form(context.Request).ToDictionary(f => f.Key, f => f.Value);
            if (!fields.TryGetValue("user", out var user) || string.IsNullOrEmpty(user))
            {
                context.Response.StatusCode = 400;
                return;
            }
            fields.TryGetValue("paid", out var paid);
            _accounts[user] = new Account { Password = fields.TryGetValue("password", out var p) ? p : "", Paid = string.Equals(paid, "true", StringComparison.OrdinalIgnoreCase) };
            Text(context.Response, user);
        }

        /// <summary>The Basic login's user (DOMAIN\name as sent) and password; Nothing without one.</summary>
        private static string Login(HttpListenerRequest request, out string password)
        {
            password = null;
            var header = request.Headers["Authorization"];
            if (header == null || !header.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase)) return null;
            var pair = Encoding.UTF8.GetString(Convert.FromBase64String(header.Substring(6).Trim()));
            var at = pair.IndexOf(':');
            if (at < 0) return null;
            password = pair.Substring(at + 1);
            return pair.Substring(0, at);
        }

        private static string Child(XElement parent, string localName) =>
            parent.Elements().FirstOrDefault(e => e.Name.LocalName == localName)?.Value;

        private static string Digits(string s) => new string((s ?? "").Where(char.IsDigit).ToArray());

        private static List<KeyValuePair<string, string>> Form(HttpListenerRequest request)
        {
            string text;
            using (var reader = new StreamReader(request.InputStream, request.ContentEncoding ?? Encoding.UTF8))
            {
                text = reader.ReadToEnd();
            }
            Func<string, string> decode = x => Uri.UnescapeDataString(x.Replace('+', ' '));
            return text.Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries).Select(pair =>
            {
                var at = pair.IndexOf('=');
                return new KeyValuePair<string, string>(decode(at < 0 ? pair : pair.Substring(0, at)), at < 0 ? "" : decode(pair.Substring(at + 1)));
            }).ToList();
        }

        private static void Text(HttpListenerResponse response, string text)
        {
            var bytes = Encoding.UTF8.GetBytes(text);
            response.ContentType = "text/plain; charset=utf-8";
            response.ContentLength64 = bytes.Length;
            response.OutputStream.Write(bytes, 0, bytes.Length);
        }
    }
}
