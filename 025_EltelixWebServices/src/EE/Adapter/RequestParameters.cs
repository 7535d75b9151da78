/*
 * Turns querystring options into a list of RequestFilter objects and reads typed values back from
 * that list. SetFilter parses the filter expression with an ANTLR lexer, parser and visitor,
 * resolves each filter's type from its object name, then appends synthetic filters for the bio,
 * on-campus, page and page size options. RequestFilterHelper maps between filter types and object
 * names in both directions and finds a request's filter through its credentials. It also parses
 * date values on lookup and supplies a default for every value a request leaves out.
 */
using Eltelix.WebServices.Adapter.EE.Antlr;
using System;
using System.Collections.Generic;
using System.Data.SqlTypes;
using System.Linq;
using System.Web;
using Antlr4.Runtime;
using Antlr4.Runtime.Tree;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.Adapter
{
    public sealed class RequestParameters
    {
        /// <summary>
        /// Stays null until SetFilter parses a filter or adds a synthetic entry. Readers treat null
        /// as meaning no filters.
        /// </summary>
        internal List<RequestFilter> Filter { get; set; }
        public bool NonCom { get; set; }

        /// <summary>
        /// A non-blank filter replaces any existing list, while the other options only append.
        /// Calling this twice therefore repeats the appended entries.
        /// </summary>
        public void SetFilter(string filter, string showBio, string onCampusOnly, int page, int pageSize)
        {
            if (!String.IsNullOrWhiteSpace(filter))
            {
                Filter = ParseFilter(filter);
                SetFilterTypes();
            }

            if (!String.IsNullOrWhiteSpace(showBio))
            {
                bool showBioParsed = showBio.BoolParse();
                // Only a false showBio adds a filter, because GetIncludeBio already defaults to
                // true when no IncludeBio filter exists.
                if (!showBioParsed)
                {
                    var bioFilter = new RequestFilter
                    {
                        FilterType = FilterTypes.IncludeBio,
                        ObjectName = RequestFilterHelper.ObjectNameFromFilterType(FilterTypes.IncludeBio),
                        FilterValueBool = false
                    };

                    if (Filter == null)
                        Filter = new List<RequestFilter>();

                    Filter.Add(bioFilter);
                }
            }

            if (!String.IsNullOrWhiteSpace(onCampusOnly))
            {
                bool showOnCampusOnlyParsed = onCampusOnly.BoolParse();
                // Mirrors the bio case: only true is recorded, since GetOnCampusOnly defaults to
                // false.
                if (showOnCampusOnlyParsed == true)
                {
                    var onCampusOnlyFilter = new RequestFilter
                    {
                        FilterType = FilterTypes.OnCampusOnly,
                        ObjectName = RequestFilterHelper.ObjectNameFromFilterType(FilterTypes.OnCampusOnly),
                        FilterValueBool = true
                    };

                    if (Filter == null)
                        Filter = new List<RequestFilter>();

                    Filter.Add(onCampusOnlyFilter);
                }
            }
            // A zero or negative page or page size is not recorded, and the matching getters then
            // return 0.
            if (page > 0)
            {
                var pageFilter = new RequestFilter
                {
                    FilterType = FilterTypes.Page,
                    ObjectName = RequestFilterHelper.ObjectNameFromFilterType(FilterTypes.Page),
                    FilterValuesInt = new List<int>() { page }
                };

                if (Filter == null)
                    Filter = new List<RequestFilter>();

                Filter.Add(pageFilter);
            }
            if (pageSize > 0)
            {
                var pageFilter = new RequestFilter
                {
                    FilterType = FilterTypes.PageSize,
                    ObjectName = RequestFilterHelper.ObjectNameFromFilterType(FilterTypes.PageSize),
                    FilterValuesInt = new List<int>() { pageSize }
                };

                if (Filter == null)
                    Filter = new List<RequestFilter>();

                Filter.Add(pageFilter);
            }
        }


        /// <summary>
        /// Null entries are skipped. Every other entry's FilterType is overwritten with the type
        /// resolved from its ObjectName, and an unknown name throws HttpException, so one bad
        /// filter rejects the whole request.
        /// </summary>
        private void SetFilterTypes()
        {
            for (int filterIndex = 0; filterIndex < this.Filter.Count; filterIndex++)
            {
                if (this.Filter[filterIndex] != null)
                {
                    this.Filter[filterIndex].FilterType =
                        RequestFilterHelper.FilterTypeFromObjectName(this.Filter[filterIndex].ObjectName);
                }
            }
        }

        private List<RequestFilter> ParseFilter(string filter)
        {
            var input = new AntlrInputStream(filter);
            var lexer = new RequestFilterLexer(input);
            var tokens = new CommonTokenStream(lexer);
            var parser = new RequestFilterParser(tokens);

            // Added so that syntax errors also reach RequestFilterErrorListener, alongside the
            // parser's default listeners.
            parser.AddErrorListener(new RequestFilterErrorListener());

            // filters is the grammar's start rule. The visitor turns the resulting tree into the
            // list of filters.
            IParseTree tree = parser.filters();
            var visitor = new RequestFilterVisitor();

            List<RequestFilter> output = visitor.Visit(tree);
            return output;
        }
    }

    internal static class RequestFilterHelper
    {
        /// <summary>
        /// Inverse of FilterTypeFromObjectName, so a new FilterTypes value needs a case in both
        /// switches. A type without a case here throws ArgumentOutOfRangeException.
        /// </summary>
        internal static string ObjectNameFromFilterType(FilterTypes filterType)
        {
            switch (filterType)
            {
                case FilterTypes.AddressDate:
                    return "address.view_date";
                case FilterTypes.AddressType:
                    return "address.address_type_id";
                case FilterTypes.ContactType:
                    return "contact.type_id";
                case FilterTypes.CourseChanged:
                    return "course.date_changed";
                case FilterTypes.IncludeBio:
                    return "person.bio";
                case FilterTypes.RecordChanged:
                    return "person.date_changed";
                case FilterTypes.RelationType:
                    return "relation.relationship_code_id";
                case FilterTypes.RosterChanged:
                    return "student.roster_date_changed";
                case FilterTypes.OnCampusOnly:
                    return "course.onCampus";
                case FilterTypes.Page:
                    return "page";
                case FilterTypes.PageSize:
                    return "pageSize";
            }
            throw new ArgumentOutOfRangeException("filterType");
        }

        /// <summary>
        /// Matching is exact and case-sensitive, so "Page" or "person.Bio" is rejected with an
        /// HttpException naming the object.
        /// </summary>
        internal static FilterTypes FilterTypeFromObjectName(string objectName)
        {
            switch (objectName)
            {               
                case "address.view_date":
                    return FilterTypes.AddressDate;
                case "address.address_type_id":
                    return FilterTypes.AddressType;
                case "contact.type_id":
                    return FilterTypes.ContactType;
                case "course.date_changed":
                    return FilterTypes.CourseChanged;
                case "person.bio":
                    return FilterTypes.IncludeBio;
                case "person.date_changed":
                    return FilterTypes.RecordChanged;
                case "relation.relationship_code_id":
                    return FilterTypes.RelationType;
                case "student.roster_date_changed":
                    return FilterTypes.RosterChanged;
                case "course.onCampus":
                    return FilterTypes.OnCampusOnly;
                case "page":
                    return FilterTypes.Page;
                case "pageSize":
                    return FilterTypes.PageSize;
            }
            throw new HttpException(string.Format("Invalid filter in querystring: {0}", objectName));
        }

        // Utility
        internal static RequestFilter GetFilter(ContextCredentials credentials, FilterTypes filterType)
        {
            // Returns the first filter of the requested type after validating it. Returns null
            // when the request has no parameters, no filter list or no matching entry; later
            // filters of the same type are ignored.
            if (credentials.RequestParameters != null)
            {
                if (credentials.RequestParameters.Filter != null)
                {
                    var found = credentials.RequestParameters.Filter.Find(
                        f => f.FilterType == filterType);

                    return ValidateFilter(found);
                }
            }
            return null;
        }

        /// <summary>
        /// Changes and returns the same object. It runs on every lookup, so the date is parsed
        /// again each time.
        /// </summary>
        internal static RequestFilter ValidateFilter(RequestFilter filter)
        {
            if (filter == null)
                return null;

            // Any greater-than filter, and every AddressDate filter, must carry its date as the
            // first string value. That list must therefore hold at least one item.
            if (filter.FilterOperator == "gt" || filter.FilterType == FilterTypes.AddressDate)
            {
                string filterValue = filter.FilterValuesString[0];
                if (String.IsNullOrWhiteSpace(filterValue))
                {
                    return null;
                }

                // The value is read as JSON, so it must be a quoted JSON date string; malformed
                // text makes Json.NET throw. A blank value instead makes the whole filter count as
                // absent.
                var parsedDate = JsonConvert.DeserializeObject<DateTime>(filterValue);
                filter.FilterValueDate = parsedDate;
            }

            return filter;
        }

        // Methods that retrieve values for query requests
        internal static DateTime GetAddressDateFilter(ContextCredentials credentials)
        {
            // Without a usable AddressDate filter, the current UTC time is returned.
            var filterValue = DateTime.UtcNow;

            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.AddressDate);
            if (filter != null && filter.FilterValueDate != null)
            {
                filterValue = (DateTime)filter.FilterValueDate;
            }

            return filterValue;
        }

        internal static string GetAddressTypeFilter(ContextCredentials credentials)
        {
            string filterArray = String.Empty;

            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.AddressType);
            if (filter != null)
            {
                // Values are joined into a comma list, so [3, 7] becomes "3,7". With no filter the
                // result is an empty string.
                filterArray = String.Join(",", filter.FilterValuesInt.ToArray());
            }

            return filterArray;
        }

        internal static string GetContactFilter(ContextCredentials credentials)
        {
            string filterArray = String.Empty;

            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.ContactType);
            if (filter != null)
            {
                // Uses the same comma-joined form and empty default as GetAddressTypeFilter.
                filterArray = String.Join(",", filter.FilterValuesInt.ToArray());
            }

            return filterArray;
        }

        internal static DateTime GetCourseChangedFilter(ContextCredentials credentials)
        {
            // SqlDateTime.MinValue is the earliest value the SQL datetime type accepts. Using it
            // as the default keeps the value valid for a SQL datetime parameter.
            var filterValue = (DateTime)SqlDateTime.MinValue;

            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.CourseChanged);
            if (filter != null && filter.FilterValueDate != null)
            {
                filterValue = (DateTime)filter.FilterValueDate;
            }

            return filterValue;
        }

        internal static bool GetIncludeBio(ContextCredentials credentials)
        {
            // Bio is included unless a filter explicitly sets it to false, which is the only case
            // SetFilter records.
            var filterValue = true;

            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.IncludeBio);
            if (filter != null && filter.FilterValueBool != null)
            {
                filterValue = (bool)filter.FilterValueBool;
            }

            return filterValue;
        }

        internal static DateTime GetRecordChangedFilter(ContextCredentials credentials)
        {
            // Uses the same earliest-SQL-date default as GetCourseChangedFilter.
            var filterValue = (DateTime)SqlDateTime.MinValue;

            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.RecordChanged);
            if (filter != null && filter.FilterValueDate != null)
            {
                filterValue = (DateTime)filter.FilterValueDate;
            }

            return filterValue;
        }

        internal static string GetRelationFilter(ContextCredentials credentials)
        {
            string filterArray = String.Empty;

            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.RelationType);
            if (filter != null)
            {
                // Uses the same comma-joined form and empty default as GetAddressTypeFilter.
                filterArray = String.Join(",", filter.FilterValuesInt.ToArray());
            }

            return filterArray;
        }
        internal static bool GetOnCampusOnly(ContextCredentials credentials)
        {
            var filterValue = false;
            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.OnCampusOnly);
            if (filter != null && filter.FilterValueBool!=null)
                filterValue =(bool) filter.FilterValueBool;
            return filterValue;
        }
        internal static int GetPage(ContextCredentials credentials)
        {
            // Only the first value is used, and 0 is returned when no page was given.
            int page = 0;
            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.Page);
            if (filter != null && filter.FilterValuesInt.Count>0)
                page = filter.FilterValuesInt[0];
            return page;
        }
        internal static int GetPageSize(ContextCredentials credentials)
        {
            // Only the first value is used, and 0 is returned when no page size was given.
            int pageSize = 0;
            var filter = RequestFilterHelper.GetFilter(credentials, FilterTypes.PageSize);
            if (filter != null && filter.FilterValuesInt.Count>0)
                pageSize= filter.FilterValuesInt[0];
            return pageSize;
        }

    }
}
