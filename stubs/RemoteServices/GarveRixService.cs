// Stands in for the GarveRix wealth-screening SOAP service that 003 calls (namespace http://tempuri.org/DES/GarveRix,
// path /des/lookup.asmx; point the registry value WPURL at it). It holds people and their findings per source (DB, LX, VI,
// FEC, GS, MG, WM, WW, LS, FA), put there by a test or a try with POST /des/lookup.asmx/people (a DataSet's XML: table
// PERSON with FN, MN, LN, Line1, City, State, Zip, and one table per source whose rows carry the person's LN and FN),
// and accounts, set with POST /des/lookup.asmx/accounts (form fields user, password, searches, validTo). A search
// matches the record sent against the people held and answers with their findings, the totals computed from them and
// a PDF profile made from them. Without an account set, logins are refused (unpaid); a search with no searches left
// or after validTo answers the faults ExceedsAvailableRecords and AccountExpired.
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

namespace RemoteServices
{
    /// <summary>
    /// Handle sends paths ending in /people or /accounts to the store setters and reads anything
    /// else as a SOAP call, dispatched on its element's local name. Search depends on an earlier
    /// AuthenticateSerialNo: Login keeps the last user who logged in, in one field shared by all
    /// callers, and Search charges that account and counts the search against that user. Each
    /// search keeps its result DataSet under a new request id taken from an increasing counter, and
    /// GetRequestStatus, GetRequest and GetPDF read it back by that id. The FullHash and
    /// PartialHash columns hold the first 16 hex digits of an MD5 over the source, the row index
    /// and, for FullHash, the row's values.
    /// </summary>
    public sealed class GarveRixService : IRemoteService
    {
        private static readonly XNamespace Ns = "http://tempuri.org/DES/GarveRix";
        public static readonly string[] Sources = { "DB", "LX", "VI", "FEC", "GS", "MG", "WM", "WW", "LS", "FA" };

        private sealed class Account { public string Password; public int Searches; public DateTime ValidFrom, ValidTo; }

        private readonly ConcurrentDictionary<string, Account> _accounts = new ConcurrentDictionary<string, Account>(StringComparer.OrdinalIgnoreCase);
        private readonly List<DataSet> _people = new List<DataSet>();
        private readonly ConcurrentDictionary<int, DataSet> _results = new ConcurrentDictionary<int, DataSet>();
        private int _lastRequest;

        public string Path => "/des/lookup.asmx";

        public void Handle(HttpListenerContext context)
        {
            var path = context.Request.Url.AbsolutePath;
            if (path.EndsWith("/people", StringComparison.OrdinalIgnoreCase)) { AddPeople(context); return; }
            if (path.EndsWith("/accounts", StringComparison.OrdinalIgnoreCase)) { SetAccount(context); return; }
            var call = Soap.ReadCall(context.Request);
            string Arg(string name) => (string)call.Element(Ns + name);
            switch (call.Name.LocalName)
            {
                case "Ping": Reply(context, "Ping", "true"); break;
                case "Abandon": Reply(context, "Abandon", null); break;
                case "AuthenticateSerialNo":
                    var account = Login(Arg("userName"), Arg("password"));
                    if (account == null) { Fault(context, "The user name or password is not valid for an active GarveRix account.", "InvalidLogin"); return; }
                    Reply(context, "AuthenticateSerialNo", Table("Site", new[] { "SiteID" }, new object[] { Arg("userName") }));
                    break;
                case "GetSiteInformation":
                    Account a;
                    if (!_accounts.TryGetValue(Arg("siteId") ?? "", out a)) { Fault(context, "Unknown site.", "InvalidLogin"); return; }
                    Reply(context, "GetSiteInformation", Table("SiteInformation", new[] { "ValidFromDate", "ValidToDate", "NumRecs", "NumRecsRemaining" },
                        new object[] { a.ValidFrom.ToShortDateString(), a.ValidTo.ToShortDateString(), Searched(a), a.Searches }));
                    break;
                case "Search": Search(context, call); break;
                case "GetRequestStatus": Reply(context, "GetRequestStatus", _results.ContainsKey(int.Parse(Arg("requestId"))) ? "complete" : "failed"); break;
                case "GetRequest": Reply(context, "GetRequest", _results[int.Parse(Arg("requestId"))]); break;
                case "GetRequestClientDataId": Reply(context, "GetRequestClientDataId", Arg("requestId")); break;
                case "GetPDF":
                    var result = _results[int.Parse(Arg("clientRequestId"))];
                    Reply(context, "GetPDF", Table("ClientDataPDF", new[] { "PDF" }, new object[] { Pdf(result) }, typeof(byte[])));
                    break;
                default: Fault(context, "Unknown operation " + call.Name.LocalName + ".", "Unknown"); break;
            }
        }

        private readonly ConcurrentDictionary<string, int> _searched = new ConcurrentDictionary<string, int>();
        private int Searched(Account a) => _searched.Where(kv => _accounts.TryGetValue(kv.Key, out var x) && x == a).Sum(kv => kv.Value);
        private string _lastLogin;

        private Account Login(string user, string password)
        {
            Account a;
            if (user == null || !_accounts.TryGetValue(user, out a) || a.Password != password) return null;
            _lastLogin = user;
            return a;
        }

        private void Search(HttpListenerContext context, XElement call)
        {
            Account a;
            if (_lastLogin == null || !_accounts.TryGetValue(_lastLogin, out a)) { Fault(context, "Not logged in.", "InvalidLogin"); return; }
            if (DateTime.Today > a.ValidTo) { Fault(context, "The account has expired.", "AccountExpired"); return; }
            if (a.Searches <= 0) { Fault(context, "No searches remain on the account.", "ExceedsAvailableRecords"); return; }
            var sent = ReadDataSet(call.Elements().First());
            var client = sent.Tables["CLIENTDATA"].Rows[0];
            var relaxed = sent.Tables["SearchType"] == null || !string.Equals(Convert.ToString(sent.Tables["SearchType"].Rows[0]["Relaxed"]), "False", StringComparison.OrdinalIgnoreCase);
            a.Searches--;
            _searched.AddOrUpdate(_lastLogin, 1, (k, v) => v + 1);

            var result = new DataSet("GarveRix");
            var cd = result.Tables.Add("ClientData");
            foreach (var c in new[] { "FN", "MN", "LN", "MC" }) cd.Columns.Add(c);
            foreach (var c in new[] { "Hits", "DB", "WW", "LX_Count", "VI_Count" }) cd.Columns.Add(c, typeof(int));
            var row = cd.Rows.Add(client["FN"], client["MN"], client["LN"]);
            string mc;
            var person = Match(client, relaxed, out mc);
            int hits = 0;
            foreach (var s in Sources)
            {
                var held = person?.Tables[s];
                var t = held == null ? new DataTable(s) : held.Copy();
                t.TableName = s;
                foreach (var c in new[] { "MC", "FullHash", "PartialHash" }) if (!t.Columns.Contains(c)) t.Columns.Add(c);
                for (int i = 0; i < t.Rows.Count; i++)
                {
                    t.Rows[i]["MC"] = mc;
                    t.Rows[i]["FullHash"] = Hash(s + "|" + i + "|" + string.Join("|", t.Rows[i].ItemArray));
                    t.Rows[i]["PartialHash"] = Hash(s + "|" + i);
                }
                hits += t.Rows.Count;
                result.Tables.Add(t);
            }
            row["MC"] = mc;
            row["Hits"] = hits;
            row["DB"] = result.Tables["DB"].Rows.Count;
            row["WW"] = result.Tables["WW"].Rows.Count;
            row["LX_Count"] = result.Tables["LX"].Rows.Count;
            row["VI_Count"] = result.Tables["VI"].Rows.Count;

            var agg = result.Tables.Add("AggData");
            foreach (var c in new[] { "RealEstateValue", "TotalSecurity", "TotalComp", "TotalPCV", "TotalIA", "TotalRPAssets", "TotalContribution" }) agg.Columns.Add(c, typeof(decimal));
            decimal re = Sum(result, "LX", "BB_Value"), sec = Sum(result, "VI", "ValueDirect") + Sum(result, "VI", "ValueInDirect"), pcv = Sum(result, "DB", "Valuation");
            agg.Rows.Add(re, sec, Sum(result, "MG", "LatestFiscalYearSalary") + Sum(result, "MG", "LatestFiscalYearBonus"), pcv,
                re + sec + pcv + Sum(result, "FA", "TotalAssets_FMV"), Sum(result, "GS", "RPAssets") + Sum(result, "LS", "RPAssets"), Sum(result, "FEC", "Amount"));

            var id = System.Threading.Interlocked.Increment(ref _lastRequest);
            _results[id] = result;
            Reply(context, "Search", id.ToString(CultureInfo.InvariantCulture));
        }

        /// <summary>The held person whose names (and, for a strict search, ZIP) fit the record sent; the match code says what fitted.</summary>
        private DataSet Match(DataRow client, bool relaxed, out string mc)
        {
            string V(DataRow r, string c) => r.Table.Columns.Contains(c) && !r.IsNull(c) ? Convert.ToString(r[c]).Trim() : "";
            lock (_people)
            {
                foreach (var p in _people)
                {
                    var held = p.Tables["PERSON"].Rows[0];
                    if (!V(held, "LN").Equals(V(client, "LN"), StringComparison.OrdinalIgnoreCase) || !V(held, "FN").Equals(V(client, "FN"), StringComparison.OrdinalIgnoreCase)) continue;
                    var zip = V(held, "Zip") != "" && V(held, "Zip") == V(client, "Zip");
                    var line1 = zip && V(held, "Line1").Equals(V(client, "Line1"), StringComparison.OrdinalIgnoreCase);
                    mc = line1 ? "A1" : zip ? "B1" : "N1";
                    if (!relaxed && !zip) continue;
                    return p;
                }
            }
            mc = "";
            return null;
        }

        private static decimal Sum(DataSet ds, string table, string column)
        {
            var t = ds.Tables[table];
            if (!t.Columns.Contains(column)) return 0;
            return t.Rows.Cast<DataRow>().Where(r => !r.IsNull(column)).Sum(r => decimal.Parse(Convert.ToString(r[column], CultureInfo.InvariantCulture), CultureInfo.InvariantCulture));
        }

        private static string Hash(string s)
        {
            using (var md5 = System.Security.Cryptography.MD5.Create())
                return BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(s))).Replace("-", "").Substring(0, 16);
        }

        /// <summary>A one-page PDF profile: the person searched, the totals and each finding.</summary>
        public static byte[] Pdf(DataSet result)
        {
            var lines = new List<string>();
            var cd = result.Tables["ClientData"].Rows[0];
            lines.Add("GarveRix Profile: " + string.Join(" ", new[] { cd["FN"], cd["MN"], cd["LN"] }.Where(x => !(x is DBNull)).Select(Convert.ToString)));
            var agg = result.Tables["AggData"].Rows[0];
            foreach (DataColumn c in agg.Table.Columns) lines.Add(c.ColumnName + ": " + Convert.ToString(agg[c], CultureInfo.InvariantCulture));
            foreach (var s in Sources)
                foreach (DataRow r in result.Tables[s].Rows)
                    lines.Add(s + ": " + string.Join(", ", r.Table.Columns.Cast<DataColumn>().Where(c => c.ColumnName != "FullHash" && c.ColumnName != "PartialHash" && !r.IsNull(c)).Select(c => c.ColumnName + "=" + r[c])));
            var text = new StringBuilder("BT /F1 10 Tf 40 800 Td 12 TL\n");
            foreach (var l in lines) text.Append("(" + l.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)") + ") '\n");
            text.Append("ET");
            var objects = new[]
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>",
                "<< /Length " + text.Length + " >>\nstream\n" + text + "\nendstream",
            };
            var pdf = new StringBuilder("%PDF-1.4\n");
            var offsets = new List<int>();
            for (int i = 0; i < objects.Length; i++)
            {
                offsets.Add(pdf.Length);
                pdf.Append(i + 1).Append(" 0 obj\n").Append(objects[i]).Append("\nendobj\n");
            }
            var xref = pdf.Length;
            pdf.Append("xref\n0 ").Append(objects.Length + 1).Append("\n0000000000 65535 f \n");
            foreach (var o in offsets) pdf.Append(o.ToString("D10")).Append(" 00000 n \n");
            pdf.Append("trailer\n<< /Size ").Append(objects.Length + 1).Append(" /Root 1 0 R >>\nstartxref\n").Append(xref).Append("\n%%EOF\n");
            return Encoding.GetEncoding("ISO-8859-1").GetBytes(pdf.ToString());
        }

        private void AddPeople(HttpListenerContext context)
        {
            var ds = new DataSet();
            using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8)) ds.ReadXml(new StringReader(reader.ReadToEnd()), XmlReadMode.Auto);
            var people = ds.Tables["PERSON"];
            lock (_people)
            {
                foreach (DataRow p in people.Rows)
                {
                    var one = new DataSet();
                    var person = people.Clone();
                    person.ImportRow(p);
                    one.Tables.Add(person);
                    foreach (var s in Sources.Where(x => ds.Tables[x] != null))
                    {
                        var t = ds.Tables[s].Clone();
                        foreach (DataRow r in ds.Tables[s].Rows)
                            if (Convert.ToString(r["LN"]) == Convert.ToString(p["LN"]) && Convert.ToString(r["FN"]) == Convert.ToString(p["FN"])) t.ImportRow(r);
                        one.Tables.Add(t);
                    }
                    _people.Add(one);
                }
            }
            context.Response.StatusCode = 204;
        }

        private void SetAccount(HttpListenerContext context)
        {
            string body;
            using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8)) body = reader.ReadToEnd();
            var f = body.Split('&').Select(x => x.Split(new[] { '=' }, 2)).ToDictionary(x => Uri.UnescapeDataString(x[0]), x => x.Length > 1 ? Uri.UnescapeDataString(x[1].Replace('+', ' ')) : "");
            string validTo;
            _accounts[f["user"]] = new Account
            {
                Password = f["password"],
                Searches = int.Parse(f["searches"]),
                ValidFrom = DateTime.Today,
                ValidTo = f.TryGetValue("validTo", out validTo) && validTo != "" ? DateTime.Parse(validTo, CultureInfo.InvariantCulture) : DateTime.Today.AddYears(1),
            };
            context.Response.StatusCode = 204;
        }

        private static DataSet Table(string name, string[] columns, object[] values, Type type = null)
        {
            var ds = new DataSet("GarveRix");
            var t = ds.Tables.Add(name);
            foreach (var c in columns) t.Columns.Add(c, type ?? values[Array.IndexOf(columns, c)].GetType());
            t.Rows.Add(values);
            return ds;
        }

        /// <summary>A DataSet parameter as XmlSerializer writes it: its schema, then its diffgram.</summary>
        private static DataSet ReadDataSet(XElement e)
        {
            var ds = new DataSet();
            var schema = e.Elements().First(x => x.Name.LocalName == "schema");
            ds.ReadXmlSchema(schema.CreateReader());
            var diffgram = e.Elements().FirstOrDefault(x => x.Name.LocalName == "diffgram");
            if (diffgram != null) ds.ReadXml(diffgram.CreateReader(), XmlReadMode.DiffGram);
            return ds;
        }

        private static void Reply(HttpListenerContext context, string operation, object result)
        {
            var response = new XElement(Ns + (operation + "Response"));
            if (result is DataSet ds)
            {
                var sw = new StringWriter();
                using (var w = XmlWriter.Create(sw, new XmlWriterSettings { OmitXmlDeclaration = true })) ds.WriteXml(w, XmlWriteMode.DiffGram);
                response.Add(new XElement(Ns + (operation + "Result"), XElement.Parse(ds.GetXmlSchema()), XElement.Parse(sw.ToString())));
            }
            else if (result != null)
            {
                response.Add(new XElement(Ns + (operation + "Result"), result));
            }
            Soap.Write(context.Response, response);
        }

        private static void Fault(HttpListenerContext context, string message, string error)
        {
            Soap.Write(context.Response, new XElement(Soap.Env + "Fault", new XElement("faultcode", "s:Client"), new XElement("faultstring", message),
                new XElement("detail", new XElement("Error", error))), 500);
        }
    }
}
