using System;
using Antlr4.Runtime.Misc;

namespace Eltelix.WebServices.Adapter.EE.Antlr
{
    [System.CodeDom.Compiler.GeneratedCode("ANTLR", "4.3")]
    [System.CLSCompliant(false)]
    public interface IRequestFilterVisitor<Result> : Antlr4.Runtime.Tree.IParseTreeVisitor<Result> {
        Result VisitFilterValueInt([NotNull] RequestFilterParser.FilterValueIntContext context);
        Result VisitFilterValue([NotNull] RequestFilterParser.FilterValueContext context);
        Result VisitFilterValueString([NotNull] RequestFilterParser.FilterValueStringContext context);
        Result VisitFilter([NotNull] RequestFilterParser.FilterContext context);
        Result VisitFilters([NotNull] RequestFilterParser.FiltersContext context);
    }
}
