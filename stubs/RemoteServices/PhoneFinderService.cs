// Stands in for the phone-finder SOAP service (namespace http://www.eltelix.com/PhoneFinder) that 009 calls: Ping,
// AuthenticateSerialNo, GetSiteInformation and PerformSearch, over the accounts and people it holds (PUT to <path>data,
// the document described in PeopleFinderService.cs). PerformSearch takes and gives the PHONEFINDERINPUTFIELDS and
// PHONEFINDEROUTPUTFIELDS slots: the listed phone of the person's address that best matches the name and address sent.
using System;
using System.Linq;
using System.Xml.Linq;

namespace RemoteServices
{
    public sealed class PhoneFinderService : DataSearchService
    {
        public override string Path => "/phonefinder/";
        protected override XNamespace Ns => "http://www.eltelix.com/PhoneFinder";
        protected override string CookieName => "PhoneFinderSession";

        protected override XElement Call(string operation, XElement call, XElement account)
        {
            switch (operation)
            {
                case "Ping": return new XElement("result", "true");
                case "GetSiteInformation": return SiteInformation(call);
                case "PerformSearch":
                    var refusal = SearchRefusal(account);
                    if (refusal != null) throw new ArgumentException(refusal.Item2.Trim());
                    CountSearch(account);
                    var input = (call.Element(Ns + "sInputFields")?.Elements() ?? Enumerable.Empty<XElement>()).Select(e => (string)e).ToArray();
                    Array.Resize(ref input, 9);
                    return new XElement("result", Search(input).Select(s => new XElement(Ns + "string", s ?? "")));
                default: throw new ArgumentException("Unknown operation " + operation + ".");
            }
        }

        /// <summary>Input: 0 "Last, First, Middle", 3 street, 4 city, 5 state, 6 ZIP, 8 client ID. Output (14): 0 name,
        /// 3-6 the listing's address, 8 client ID, 9 phone, 10 match type, 11 score and "%", 12 status, 13 do-not-call code.</summary>
        private string[] Search(string[] input)
        {
            var output = Enumerable.Repeat("", 14).ToArray();
            output[8] = input[8] ?? "";
            output[11] = "0%";
            var name = (input[0] ?? "").Split(',').Select(s => s.Trim()).ToArray();
            var best = PeopleNamed(name[0])
                .SelectMany(p => p.Elements("address").Where(a => Attr(a, "phone") != "").Select(a => new
                {
                    Person = p, Address = a,
                    Name = NameScore(p, name.Length > 1 ? name[1] : ""),
                    Match = AddressScore(a, input[3], input[4], input[5], input[6])
                }))
                .Where(m => m.Match > 0)
                .OrderByDescending(m => m.Name + m.Match).FirstOrDefault();
            if (best == null) return output;
            output[0] = string.Join(" ", new[] { Attr(best.Person, "first"), Attr(best.Person, "middle"), Attr(best.Person, "last") }.Where(s => s != ""));
            output[3] = Attr(best.Address, "street");
            output[4] = Attr(best.Address, "city");
            output[5] = Attr(best.Address, "state");
            output[6] = Attr(best.Address, "zip");
            output[9] = Attr(best.Address, "phone");
            output[10] = best.Match == 100 ? "A" : best.Match == 70 ? "Z" : "C";
            output[11] = ((best.Name + best.Match) / 2) + "%";
            output[12] = Attr(best.Address, "status") == "" ? "C" : Attr(best.Address, "status");
            output[13] = Attr(best.Address, "dnc") == "" ? "Blank" : Attr(best.Address, "dnc");
            return output;
        }
    }
}
