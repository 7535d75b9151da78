// Stands in for the data quality scorecard service (SOAP, namespace scorecard.api) that 030's
// console asks for the organization's scorecards. It answers from the scorecards it holds for each
// serial number: none until one is given to it (POST of a Scorecard element to
// /ScorecardService/scorecards/<serial>), so an organization it holds nothing for gets an empty
// list. GetScorecardData needs the Security header (AuthToken); it gives the scorecards of the
// serial number, of the database named when one is named, of the type asked for when one is.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace RemoteServices
{
    public sealed class ScorecardService : IRemoteService
    {
        private static readonly XNamespace Api = "scorecard.api";
        private static readonly XNamespace Card = "scorecard_generator.service.scorecard";
        private static readonly XNamespace Ver = "scorecard_generator.utils.version_utils";
        private static readonly Dictionary<string, List<XElement>> Held = new Dictionary<string, List<XElement>>(StringComparer.OrdinalIgnoreCase);

        public string Path => "/ScorecardService";

        public void Handle(HttpListenerContext context)
        {
            string body;
            using (var reader = new StreamReader(context.Request.InputStream, context.Request.ContentEncoding ?? Encoding.UTF8))
                body = reader.ReadToEnd();
            var rest = context.Request.Url.AbsolutePath.Substring(Path.Length).Trim('/');
            if (rest.StartsWith("scorecards/", StringComparison.OrdinalIgnoreCase))
            {
                Hold(rest.Substring("scorecards/".Length), XElement.Parse(body));
                context.Response.StatusCode = 204;
                return;
            }
            var envelope = XDocument.Parse(body).Root;
            var call = envelope.Element(Soap.Env + "Body").Elements().First();
            switch (call.Name.LocalName)
            {
                case "GetVersionInfoRequest":
                    Soap.Write(context.Response, new XElement(Api + "GetVersionInfoResponse",
                        new XElement(Api + "VersionInfo", new XElement(Ver + "BuildId", "stand-in"), new XElement(Ver + "JobName", "scorecard"),
                            new XElement(Ver + "BuildNumber", "1"), new XElement(Ver + "ProjectCommit", ""))));
                    break;
                case "GetScorecardDataRequest":
                    var token = envelope.Element(Soap.Env + "Header")?.Element(Api + "Security")?.Element(Api + "AuthToken")?.Value;
                    if (string.IsNullOrEmpty(token)) { Soap.Fault(context.Response, "Not authorized: no security token."); return; }
                    var serial = (string)call.Element(Api + "SerialNumber") ?? "";
                    var database = (string)call.Element(Api + "DatabaseName") ?? "";
                    var type = (string)call.Element(Api + "ScorecardType") ?? "";
                    List<XElement> cards;
                    lock (Held) cards = Held.TryGetValue(serial, out var l) ? l.ToList() : new List<XElement>();
                    var chosen = cards.Where(c => database == "" || string.Equals((string)c.Element(Card + "DatabaseName") ?? "", database, StringComparison.OrdinalIgnoreCase))
                                      .Where(c => type == "" || string.Equals((string)c.Element(Card + "Name"), type, StringComparison.OrdinalIgnoreCase));
                    Soap.Write(context.Response, new XElement(Api + "GetScorecardDataResponse",
                        new XElement(Api + "Scorecards", chosen.Select(c => new XElement(Card + "Scorecard", c.Elements())))));
                    break;
                default:
                    Soap.Fault(context.Response, "Unknown operation " + call.Name.LocalName + ".");
                    break;
            }
        }

        /// <summary>Holds a scorecard for the serial number, in place of one of the same name.</summary>
        public static void Hold(string serial, XElement scorecard)
        {
            var card = new XElement(Card + "Scorecard", scorecard.Elements().Select(e => new XElement(Card + e.Name.LocalName, e.Nodes())));
            lock (Held)
            {
                if (!Held.TryGetValue(serial, out var list)) Held[serial] = list = new List<XElement>();
                list.RemoveAll(c => (string)c.Element(Card + "Name") == (string)card.Element(Card + "Name"));
                list.Add(card);
            }
        }
    }
}
