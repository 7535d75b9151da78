namespace Eltelix.WebServices.Adapter.EE.Antlr
{
    using Antlr4.Runtime.Misc;

    /// <summary>
    /// This class provides an empty implementation of <see cref="IRequestFilterListener"/>,
    /// which can be extended to create a listener which only needs to handle a subset
    /// of the available methods.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("ANTLR", "4.3")]
    [System.CLSCompliant(false)]
    public class RequestFilterBaseListener : IRequestFilterListener
    {
        /// <summary>
        /// Enter a parse tree produced by <see cref="RequestFilterParser.filterValueInt"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void EnterFilterValueInt([NotNull] RequestFilterParser.FilterValueIntContext context) { }
        /// <summary>
        /// Exit a parse tree produced by <see cref="RequestFilterParser.filterValueInt"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void ExitFilterValueInt([NotNull] RequestFilterParser.FilterValueIntContext context) { }

        /// <summary>
        /// Enter a parse tree produced by <see cref="RequestFilterParser.filterValue"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void EnterFilterValue([NotNull] RequestFilterParser.FilterValueContext context) { }
        /// <summary>
        /// Exit a parse tree produced by <see cref="RequestFilterParser.filterValue"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void ExitFilterValue([NotNull] RequestFilterParser.FilterValueContext context) { }

        /// <summary>
        /// Enter a parse tree produced by <see cref="RequestFilterParser.filterValueString"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void EnterFilterValueString([NotNull] RequestFilterParser.FilterValueStringContext context) { }
        /// <summary>
        /// Exit a parse tree produced by <see cref="RequestFilterParser.filterValueString"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void ExitFilterValueString([NotNull] RequestFilterParser.FilterValueStringContext context) { }

        /// <summary>
        /// Enter a parse tree produced by <see cref="RequestFilterParser.filter"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void EnterFilter([NotNull] RequestFilterParser.FilterContext context) { }
        /// <summary>
        /// Exit a parse tree produced by <see cref="RequestFilterParser.filter"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void ExitFilter([NotNull] RequestFilterParser.FilterContext context) { }

        /// <summary>
        /// Enter a parse tree produced by <see cref="RequestFilterParser.filters"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void EnterFilters([NotNull] RequestFilterParser.FiltersContext context) { }
        /// <summary>
        /// Exit a parse tree produced by <see cref="RequestFilterParser.filters"/>.
        /// <para>The default implementation does nothing.</para>
        /// </summary>
        /// <param name="context">The parse tree.</param>
        public virtual void ExitFilters([NotNull] RequestFilterParser.FiltersContext context) { }

        /// <inheritdoc/>
        /// <para>The default implementation does nothing.</para>
        public virtual void EnterEveryRule([NotNull] Antlr4.Runtime.ParserRuleContext context) { }
        /// <inheritdoc/>
        /// <para>The default implementation does nothing.</para>
        public virtual void ExitEveryRule([NotNull] Antlr4.Runtime.ParserRuleContext context) { }
        /// <inheritdoc/>
        /// <para>The default implementation does nothing.</para>
        public virtual void VisitTerminal([NotNull] Antlr4.Runtime.Tree.ITerminalNode node) { }
        /// <inheritdoc/>
        /// <para>The default implementation does nothing.</para>
        public virtual void VisitErrorNode([NotNull] Antlr4.Runtime.Tree.IErrorNode node) { }
    }
}
