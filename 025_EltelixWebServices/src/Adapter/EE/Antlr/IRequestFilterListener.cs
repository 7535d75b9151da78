using System;
using Antlr4.Runtime.Misc;

namespace Eltelix.WebServices.Adapter.EE.Antlr
{
    [System.CodeDom.Compiler.GeneratedCode("ANTLR", "4.3")]
    [System.CLSCompliant(false)]
    public interface IRequestFilterListener : Antlr4.Runtime.Tree.IParseTreeListener {
        void EnterFilterValueInt([NotNull] RequestFilterParser.FilterValueIntContext context);
        void ExitFilterValueInt([NotNull] RequestFilterParser.FilterValueIntContext context);
        void EnterFilterValue([NotNull] RequestFilterParser.FilterValueContext context);
        void ExitFilterValue([NotNull] RequestFilterParser.FilterValueContext context);
        void EnterFilterValueString([NotNull] RequestFilterParser.FilterValueStringContext context);
        void ExitFilterValueString([NotNull] RequestFilterParser.FilterValueStringContext context);
        void EnterFilter([NotNull] RequestFilterParser.FilterContext context);
        void ExitFilter([NotNull] RequestFilterParser.FilterContext context);
        void EnterFilters([NotNull] RequestFilterParser.FiltersContext context);
        void ExitFilters([NotNull] RequestFilterParser.FiltersContext context);
    }
}
