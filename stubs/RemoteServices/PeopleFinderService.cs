// Stands in for the people-finder SOAP service (namespace http://www.eltelix.com/PeopleFinder) that 018 calls:
// Ping, AuthenticateSerialNo, GetSiteInformation and Search. It answers from the accounts and the people (with their
// addresses and phones) it holds, which the test or the try puts there with a PUT of an XML document to <path>data:
//   <data><account name= password= serial= validFrom= validTo= searches=/>
//         <person first= middle= last= ssn= dob="MM/DD/YYYY"><address street= city= state= zip= dated= phone= status= dnc=/></person></data>
// A login is refused unless an account with that name, password and serial number is held (no paid account: refused);
// a search is refused once the account has expired or has no searches left. The login's session is a cookie.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace RemoteServices
{
    /// <summary>What the data services (people finder, phone finder) share: the data document, the accounts with
    /// their searches used, the login sessions and the DataSet replies.</summary>
    public abstract class DataSearchService : IRemoteService
    {
        protected static readonly XNamespace Xsi = "http://www.w3.org/2001/XMLSchema-instance";
        private readonly ConcurrentDictionary<string, string> _sessions = new ConcurrentDictionary<string, string>();
        private readonly ConcurrentDictionary<string, int> _used = new ConcurrentDictionary<string, int>();
        protected XElement Data = new XElement("data");

        public abstract string Path { get; }
        protected abstract XNamespace Ns { get; }
        protected abstract string CookieName { get; }
        protected abstract XElement Call(string operation, XElement call, XElement account);

        public void Handle(HttpListenerContext context)
        {
            var request = context.Request;
            if (request.Url.AbsolutePath.EndsWith("/data", StringComparison.OrdinalIgnoreCase))
            {
                if (request.HttpMethod == "PUT" || request.HttpMethod == "POST")
                {
                    using (var reader = new StreamReader(request.InputStream, Encoding.UTF8)) Data = XElement.Parse(reader.ReadToEnd());
                    _used.Clear();
                }
                var bytes = Encoding.UTF8.GetBytes(Data.ToString());
                context.Response.ContentType = "text/xml";
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                return;
            }
            var call = Soap.ReadCall(request);
            var cookie = request.Cookies[CookieName];
            string name;
            var account = cookie != null && _sessions.TryGetValue(cookie.Value, out name) ? AccountNamed(name) : null;
            try
            {
                if (call.Name.LocalName == "AuthenticateSerialNo")
                {
                    account = Login(call);
                    var session = Guid.NewGuid().ToString("N");
                    _sessions[session] = (string)account.Attribute("name");
                    context.Response.AppendCookie(new Cookie(CookieName, session, "/"));
                    Reply(context, call, DataSetElement("Site", new[] { "SiteID", "AccountName" }, SiteId(account), (string)account.Attribute("name")));
                    return;
                }
                Reply(context, call, Call(call.Name.LocalName, call, account));
            }
            catch (ArgumentException ex)
            {
                Soap.Fault(context.Response, ex.Message);
            }
        }

        private void Reply(HttpListenerContext context, XElement call, XElement result)
        {
            var op = call.Name.LocalName;
            var response = new XElement(Ns + (op + "Response"), new XAttribute(XNamespace.Xmlns + "xsi", Xsi), new XAttribute(XNamespace.Xmlns + "pf", Ns.NamespaceName));
            if (result != null) response.Add(new XElement(Ns + (op + "Result"), result.Name.LocalName == "result" ? (object)result.Nodes() : result));
            Soap.Write(context.Response, response);
        }

        protected string Arg(XElement call, string name) => (string)call.Element(Ns + name) ?? "";

        private XElement AccountNamed(string name) =>
            Data.Elements("account").FirstOrDefault(a => string.Equals((string)a.Attribute("name"), name, StringComparison.OrdinalIgnoreCase));

        private string SiteId(XElement account) => (1000 + Data.Elements("account").ToList().IndexOf(account)).ToString(CultureInfo.InvariantCulture);

        /// <summary>The held account of this name, password and serial number; refused otherwise.</summary>
        private XElement Login(XElement call)
        {
            var account = AccountNamed(Arg(call, "sAccountName"));
            if (account == null || (string)account.Attribute("password") != Arg(call, "sPassword"))
                throw new ArgumentException("The account name or password is not valid, or the account has no paid subscription.");
            if (!string.Equals((string)account.Attribute("serial"), Arg(call, "sSerialNo"), StringComparison.OrdinalIgnoreCase))
                throw new ArgumentException("This account is not licensed for serial number " + Arg(call, "sSerialNo") + ".");
            return account;
        }

        /// <summary>GetSiteInformation: the account's validity and searches for its site ID.</summary>
        protected XElement SiteInformation(XElement call)
        {
            var account = Data.Elements("account").FirstOrDefault(a => SiteId(a) == Arg(call, "sSiteId"));
            if (account == null) throw new ArgumentException("Unknown site " + Arg(call, "sSiteId") + ".");
            return DataSetElement("SiteInformation", new[] { "ValidFromDate", "ValidToDate", "NumRecs", "NumRecsRemaining" },
                Date(account, "validFrom").ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), Date(account, "validTo").ToString("yyyy-MM-dd", CultureInfo.InvariantCulture),
                Searches(account), Remaining(account));
        }

        private static DateTime Date(XElement account, string attribute) =>
            DateTime.Parse((string)account.Attribute(attribute) ?? "2000-01-01", CultureInfo.InvariantCulture);

        private static int Searches(XElement account) => (int?)account.Attribute("searches") ?? 0;

        private int Remaining(XElement account) => Searches(account) - _used.GetOrAdd((string)account.Attribute("name"), 0);

        /// <summary>Null when the account may search now, else why not (expired: 204, none left: 205).</summary>
        protected Tuple<int, string> SearchRefusal(XElement account)
        {
            if (account == null) return Tuple.Create(203, "You are not logged in. ");
            if (Date(account, "validTo") < DateTime.Today) return Tuple.Create(204, "Your account has expired. ");
            if (Remaining(account) <= 0) return Tuple.Create(205, "You do not have any available searches remaining. ");
            return null;
        }

        protected void CountSearch(XElement account) => _used.AddOrUpdate((string)account.Attribute("name"), 1, (k, n) => n + 1);

        /// <summary>A one-table DataSet as a SOAP result (schema and diffgram), as the clients read it.</summary>
        protected static XElement DataSetElement(string table, string[] columns, params object[] values)
        {
            var ds = new DataSet("NewDataSet");
            var t = ds.Tables.Add(table);
            for (var i = 0; i < columns.Length; i++) t.Columns.Add(columns[i], values[i].GetType());
            t.Rows.Add(values);
            var sb = new StringBuilder();
            using (var w = XmlWriter.Create(sb, new XmlWriterSettings { OmitXmlDeclaration = true })) new XmlSerializer(typeof(DataSet)).Serialize(w, ds);
            return new XElement("result", XElement.Parse(sb.ToString()).Elements());
        }

        protected static string Norm(string s) => new string((s ?? "").Where(char.IsLetterOrDigit).ToArray()).ToUpperInvariant();

        protected static string Attr(XElement e, string name) => (string)e.Attribute(name) ?? "";

        protected IEnumerable<XElement> PeopleNamed(string last) =>
            Data.Elements("person").Where(p => Norm(Attr(p, "last")) == Norm(last) && Norm(last) != "");

        /// <summary>100 when the first names are equal, 70 when one is the other's initial or start, else 40 (last name only).</summary>
        protected static int NameScore(XElement person, string first)
        {
            string a = Norm(Attr(person, "first")), b = Norm(first);
            if (a == b) return 100;
            if (a.Length > 0 && b.Length > 0 && (a.StartsWith(b) || b.StartsWith(a))) return 70;
            return 40;
        }

        /// <summary>100 for the same street and ZIP, 70 for the same ZIP, 60 for the same city and state, else 0.</summary>
        protected static int AddressScore(XElement address, string street, string city, string state, string zip)
        {
            var sameZip = Norm(zip) != "" && Norm(Attr(address, "zip")).StartsWith(Norm(zip).Substring(0, Math.Min(5, Norm(zip).Length)));
            if (sameZip && Norm(street) != "" && Norm(Attr(address, "street")) == Norm(street)) return 100;
            if (sameZip) return 70;
            if (Norm(city) != "" && Norm(Attr(address, "city")) == Norm(city) && Norm(Attr(address, "state")) == Norm(state)) return 60;
            return 0;
        }
    }

    public sealed class PeopleFinderService : DataSearchService
    {
        public override string Path => "/peoplefinder/";
        protected override XNamespace Ns => "http://www.eltelix.com/PeopleFinder";
        protected override string CookieName => "PeopleFinderSession";

        protected override XElement Call(string operation, XElement call, XElement account)
        {
            switch (operation)
            {
                case "Ping": return new XElement("result", "true");
                case "GetSiteInformation": return SiteInformation(call);
                case "Search": return Search(call.Element(Ns + "data") ?? new XElement("data"), account);
                default: throw new ArgumentException("Unknown operation " + operation + ".");
            }
        }

        private XElement Search(XElement data, XElement account)
        {
            Func<string, string> arg = n => (string)data.Element(Ns + n) ?? "";
            var refusal = SearchRefusal(account);
            var reply = new XElement("result");
            if (refusal != null)
            {
                reply.Add(new XElement(Ns + "Status", refusal.Item1), new XElement(Ns + "Message", refusal.Item2));
                return reply;
            }
            CountSearch(account);
            reply.Add(new XElement(Ns + "Status", 0), new XElement(Ns + "Message", "Success"), new XElement(Ns + "TID", Guid.NewGuid().ToString("N")), new XElement(Ns + "UserData", arg("UserData")));
            var candidates = PeopleNamed(arg("Last")).Select(p => Candidate(p, arg)).OrderByDescending(c => c.Item1).Select(c => c.Item2).ToList();
            if (candidates.Count > 0) reply.Add(new XElement(Ns + "Candidates", candidates));
            return reply;
        }

        /// <summary>A candidate with its scores "SSN, Name, Address, DOB, Composite" and category A (best) to D.</summary>
        private Tuple<int, XElement> Candidate(XElement person, Func<string, string> arg)
        {
            var ssn = Norm(arg("SSN")) != "" && Norm(arg("SSN")) == Norm(Attr(person, "ssn")) ? 100 : 0;
            var name = NameScore(person, arg("First"));
            var address = person.Elements("address").Select(a => AddressScore(a, arg("Street"), arg("City"), arg("State"), arg("Zip"))).DefaultIfEmpty(0).Max();
            var dob = Norm(arg("DOB")) != "" && Norm(arg("DOB")) == Norm(Attr(person, "dob")) ? 100 : 0;
            var composite = (ssn + name + address + dob) / 4;
            var category = composite >= 85 ? "A" : composite >= 65 ? "B" : composite >= 40 ? "C" : "D";
            var dobText = Attr(person, "dob");
            var e = new XElement(Ns + "anyType", new XAttribute(Xsi + "type", "pf:CandidateStructure"),
                new XElement(Ns + "First", Attr(person, "first")), new XElement(Ns + "Middle", Attr(person, "middle")), new XElement(Ns + "Last", Attr(person, "last")),
                new XElement(Ns + "YOB", dobText.Length >= 4 ? dobText.Substring(dobText.Length - 4) : ""), new XElement(Ns + "SSNState", Attr(person, "ssnState")),
                new XElement(Ns + "Addresses", person.Elements("address").Select(a => new XElement(Ns + "anyType", new XAttribute(Xsi + "type", "pf:AddressStructure"),
                    new XElement(Ns + "Street", Attr(a, "street")), new XElement(Ns + "City", Attr(a, "city")), new XElement(Ns + "State", Attr(a, "state")),
                    new XElement(Ns + "Zip", Attr(a, "zip")), new XElement(Ns + "Dated", Attr(a, "dated")), new XElement(Ns + "Phone", Attr(a, "phone")),
                    new XElement(Ns + "Verified", Attr(a, "verified"))))),
                new XElement(Ns + "Scores", string.Join(", ", ssn, name, address, dob, composite)), new XElement(Ns + "Category", category));
            return Tuple.Create(composite, e);
        }
    }
}
