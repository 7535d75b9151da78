/*
 * Drives RequestParameters.SetFilter through the Credentials helper and reads the parsed result
 * back with RequestFilterHelper's getters. The tests cover typed parsing of id lists and dates,
 * page and page size added as filters, and HttpException for malformed or unknown filter text.
 * They also cover the defaults when nothing is given and the round trip between filter types and
 * their object names.
 */
using System;
using System.Data.SqlTypes;
using System.Linq;
using System.Web;
using Xunit;

namespace Eltelix.WebServices.EE.Adapter.Tests
{
    /// <summary>The ?filter= parser (RequestFilter.g4) and RequestFilterHelper, as RequestParameters.SetFilter runs them.</summary>
    public class RequestFilterTests
    {
        /// <summary>
        /// Only the RequestParameters argument of ContextCredentials is supplied; the first two are
        /// null.
        /// </summary>
        private static ContextCredentials Credentials(string filter, string showBio = null, string onCampusOnly = null, int page = 0, int pageSize = 0)
        {
            var p = new RequestParameters();
            p.SetFilter(filter, showBio, onCampusOnly, page, pageSize);
            return new ContextCredentials(null, null, p);
        }

        [Fact]
        public void ParsesIdListsAndDatesIntoTypedFilters()
        {
            // The space after the second comma in "3,7, 9" is dropped, so the address-type filter
            // reads back as "3,7,9".
            var creds = Credentials("(address.address_type_id eq 3,7, 9)(person.date_changed gt \"2014-02-03T04:05:06\")", null, null, 2, 50);

            var filters = creds.RequestParameters.Filter;
            // Page 2 and page size 50 are added as filters of their own, after the two parsed ones
            // and in that order.
            Assert.Equal(new[] { FilterTypes.AddressType, FilterTypes.RecordChanged, FilterTypes.Page, FilterTypes.PageSize },
                         filters.Select(f => f.FilterType).ToArray());
            Assert.Equal("3,7,9", RequestFilterHelper.GetAddressTypeFilter(creds));
            Assert.Equal(new DateTime(2014, 2, 3, 4, 5, 6), RequestFilterHelper.GetRecordChangedFilter(creds));
            Assert.Equal(2, RequestFilterHelper.GetPage(creds));
            Assert.Equal(50, RequestFilterHelper.GetPageSize(creds));
            // A filter type that was never given reads back as an empty string, not null.
            Assert.Equal(string.Empty, RequestFilterHelper.GetContactFilter(creds));
        }

        [Theory]
        [InlineData("address.address_type_id eq 3")]          // no parentheses
        [InlineData("(address.address_type_id eq )")]         // no value
        [InlineData("(address.address_type_id 3)")]           // no operator
        [InlineData("(address.address_type_id eq 3,\"x\")")]  // ids and strings mixed
        [InlineData("(address.address_type_id eq 3")]         // unclosed
        public void MalformedFilterTextIsRejected(string filter)
        {
            var ex = Assert.Throws<HttpException>(() => Credentials(filter));
            Assert.StartsWith("Invalid filter in querystring:", ex.Message);
        }

        [Fact]
        public void UnknownFilterNameIsRejected()
        {
            var ex = Assert.Throws<HttpException>(() => Credentials("(person.shoe_size eq 9)"));
            Assert.Equal("Invalid filter in querystring: person.shoe_size", ex.Message);
        }

        [Fact]
        public void DefaultsApplyWithoutFiltersAndFlagsOverrideThem()
        {
            var none = Credentials(null);
            Assert.Null(none.RequestParameters.Filter);
            Assert.True(RequestFilterHelper.GetIncludeBio(none));
            Assert.False(RequestFilterHelper.GetOnCampusOnly(none));
            // With no filter, the course-changed date falls back to SqlDateTime.MinValue, the
            // earliest value SQL Server's datetime accepts.
            Assert.Equal((DateTime)SqlDateTime.MinValue, RequestFilterHelper.GetCourseChangedFilter(none));

            // "no" for the bio flag and "-1" for on-campus record the non-default settings, and
            // the getters then report them.
            var flags = Credentials(null, "no", "-1");
            Assert.False(RequestFilterHelper.GetIncludeBio(flags));
            Assert.True(RequestFilterHelper.GetOnCampusOnly(flags));

            // Only an explicit "false" bio and a "true" on-campus flag are recorded.
            Assert.Null(Credentials(null, "yes", "0").RequestParameters.Filter);
        }

        [Fact]
        public void FilterNamesAndTypesAreInverses()
        {
            // Every FilterTypes value must map to a name and back to itself, so each new enum
            // member needs a name that FilterTypeFromObjectName accepts.
            foreach (FilterTypes type in Enum.GetValues(typeof(FilterTypes)))
            {
                Assert.Equal(type, RequestFilterHelper.FilterTypeFromObjectName(RequestFilterHelper.ObjectNameFromFilterType(type)));
            }
        }
    }
}
