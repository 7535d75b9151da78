namespace Eltelix.WebServices.Adapter.EE.Antlr {
[System.CLSCompliant(false)]
[System.CodeDom.Compiler.GeneratedCode("ANTLR", "4.3")]
public class RequestFilterBaseVisitor<Result> : Antlr4.Runtime.Tree.AbstractParseTreeVisitor<Result>, IRequestFilterVisitor<Result> {
	public virtual Result VisitFilterValueInt([Antlr4.Runtime.Misc.NotNull] RequestFilterParser.FilterValueIntContext context) { return VisitChildren(context); }
	public virtual Result VisitFilterValue([Antlr4.Runtime.Misc.NotNull] RequestFilterParser.FilterValueContext context) { return VisitChildren(context); }
	public virtual Result VisitFilterValueString([Antlr4.Runtime.Misc.NotNull] RequestFilterParser.FilterValueStringContext context) { return VisitChildren(context); }
	public virtual Result VisitFilter([Antlr4.Runtime.Misc.NotNull] RequestFilterParser.FilterContext context) { return VisitChildren(context); }
	public virtual Result VisitFilters([Antlr4.Runtime.Misc.NotNull] RequestFilterParser.FiltersContext context) { return VisitChildren(context); }
}
} // namespace Eltelix.WebServices.Adapter.EE.Antlr
