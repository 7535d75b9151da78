/*
 * Walks the parse tree of a querystring filter and builds one RequestFilter for each parenthesised
 * filter. Each filter holds its identifier, its operator, and either integer or string values.
 */
namespace Eltelix.WebServices.Adapter.EE.Antlr {
using Antlr4.Runtime.Tree;
using Antlr4.Runtime;
using Eltelix.WebServices.EE.Adapter;
using System.Collections.Generic;

internal class RequestFilterVisitor : RequestFilterBaseVisitor<List<RequestFilter>>
{
    public override List<RequestFilter> VisitFilters(RequestFilterParser.FiltersContext context)
    {
        var filters = new List<RequestFilter>();

        foreach (var filterContext in context.filter())
        {
            var filter = new RequestFilter();
            var valContext = filterContext.filterValue();

            // The parser takes the integer branch when the value starts with an ID token;
            // otherwise the string branch is taken.
            if (valContext.filterValueInt() != null)
            {
                filter.FilterValuesInt = new List<int>();

                foreach (var int32 in valContext.filterValueInt().ID())
                {
                    int value;

                    // ID text that int.TryParse rejects, such as a number beyond int range, is
                    // skipped, so the list can be shorter than the input or empty.
                    if (int.TryParse(int32.GetText(), out value))
                    {
                        filter.FilterValuesInt.Add(value);
                    }
                }
            }
            else
            {
                filter.FilterValuesString = new List<string>();
                
                foreach (var str in valContext.filterValueString().STRING())
                {
                    filter.FilterValuesString.Add(str.GetText());
                }
            }

            filter.ObjectName = filterContext.IDENTIFIER().GetText();
            filter.FilterOperator = filterContext.OPERATOR().GetText();

            filters.Add(filter);
        }

        return filters;
    }
}
}
