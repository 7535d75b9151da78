namespace Eltelix.WebServices.Adapter.EE.Antlr {
[System.CodeDom.Compiler.GeneratedCode("ANTLR", "4.3")]
[System.CLSCompliant(false)]
public class RequestFilterParser : Antlr4.Runtime.Parser {
	public class FiltersContext : Antlr4.Runtime.ParserRuleContext {
		public System.Collections.Generic.IReadOnlyList<FilterContext> filter() {
			return GetRuleContexts<FilterContext>();
		}
		public FilterContext filter(int i) {
			return GetRuleContext<FilterContext>(i);
		}
		public FiltersContext(Antlr4.Runtime.ParserRuleContext parent, int invokingState)
			: base(parent, invokingState)
		{
		}
		public override int RuleIndex { get { return RULE_filters; } }
		public override void EnterRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.EnterFilters(this);
		}
		public override void ExitRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.ExitFilters(this);
		}
		public override TResult Accept<TResult>(Antlr4.Runtime.Tree.IParseTreeVisitor<TResult> visitor) {
			var typedVisitor = visitor as IRequestFilterVisitor<TResult>;
			if (typedVisitor != null) return typedVisitor.VisitFilters(this);
			else return visitor.VisitChildren(this);
		}
	}

	public class FilterContext : Antlr4.Runtime.ParserRuleContext {
		public Antlr4.Runtime.Tree.ITerminalNode IDENTIFIER() { return GetToken(RequestFilterParser.IDENTIFIER, 0); }
		public FilterValueContext filterValue() {
			return GetRuleContext<FilterValueContext>(0);
		}
		public Antlr4.Runtime.Tree.ITerminalNode OPERATOR() { return GetToken(RequestFilterParser.OPERATOR, 0); }
		public FilterContext(Antlr4.Runtime.ParserRuleContext parent, int invokingState)
			: base(parent, invokingState)
		{
		}
		public override int RuleIndex { get { return RULE_filter; } }
		public override void EnterRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.EnterFilter(this);
		}
		public override void ExitRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.ExitFilter(this);
		}
		public override TResult Accept<TResult>(Antlr4.Runtime.Tree.IParseTreeVisitor<TResult> visitor) {
			var typedVisitor = visitor as IRequestFilterVisitor<TResult>;
			if (typedVisitor != null) return typedVisitor.VisitFilter(this);
			else return visitor.VisitChildren(this);
		}
	}

	public class FilterValueContext : Antlr4.Runtime.ParserRuleContext {
		public FilterValueStringContext filterValueString() {
			return GetRuleContext<FilterValueStringContext>(0);
		}
		public FilterValueIntContext filterValueInt() {
			return GetRuleContext<FilterValueIntContext>(0);
		}
		public FilterValueContext(Antlr4.Runtime.ParserRuleContext parent, int invokingState)
			: base(parent, invokingState)
		{
		}
		public override int RuleIndex { get { return RULE_filterValue; } }
		public override void EnterRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.EnterFilterValue(this);
		}
		public override void ExitRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.ExitFilterValue(this);
		}
		public override TResult Accept<TResult>(Antlr4.Runtime.Tree.IParseTreeVisitor<TResult> visitor) {
			var typedVisitor = visitor as IRequestFilterVisitor<TResult>;
			if (typedVisitor != null) return typedVisitor.VisitFilterValue(this);
			else return visitor.VisitChildren(this);
		}
	}

	public class FilterValueIntContext : Antlr4.Runtime.ParserRuleContext {
		public System.Collections.Generic.IReadOnlyList<Antlr4.Runtime.Tree.ITerminalNode> ID() { return GetTokens(RequestFilterParser.ID); }
		public Antlr4.Runtime.Tree.ITerminalNode ID(int i) {
			return GetToken(RequestFilterParser.ID, i);
		}
		public FilterValueIntContext(Antlr4.Runtime.ParserRuleContext parent, int invokingState)
			: base(parent, invokingState)
		{
		}
		public override int RuleIndex { get { return RULE_filterValueInt; } }
		public override void EnterRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.EnterFilterValueInt(this);
		}
		public override void ExitRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.ExitFilterValueInt(this);
		}
		public override TResult Accept<TResult>(Antlr4.Runtime.Tree.IParseTreeVisitor<TResult> visitor) {
			var typedVisitor = visitor as IRequestFilterVisitor<TResult>;
			if (typedVisitor != null) return typedVisitor.VisitFilterValueInt(this);
			else return visitor.VisitChildren(this);
		}
	}

	public class FilterValueStringContext : Antlr4.Runtime.ParserRuleContext {
		public Antlr4.Runtime.Tree.ITerminalNode STRING(int i) {
			return GetToken(RequestFilterParser.STRING, i);
		}
		public System.Collections.Generic.IReadOnlyList<Antlr4.Runtime.Tree.ITerminalNode> STRING() { return GetTokens(RequestFilterParser.STRING); }
		public FilterValueStringContext(Antlr4.Runtime.ParserRuleContext parent, int invokingState)
			: base(parent, invokingState)
		{
		}
		public override int RuleIndex { get { return RULE_filterValueString; } }
		public override void EnterRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.EnterFilterValueString(this);
		}
		public override void ExitRule(Antlr4.Runtime.Tree.IParseTreeListener listener) {
			var typedListener = listener as IRequestFilterListener;
			if (typedListener != null) typedListener.ExitFilterValueString(this);
		}
		public override TResult Accept<TResult>(Antlr4.Runtime.Tree.IParseTreeVisitor<TResult> visitor) {
			var typedVisitor = visitor as IRequestFilterVisitor<TResult>;
			if (typedVisitor != null) return typedVisitor.VisitFilterValueString(this);
			else return visitor.VisitChildren(this);
		}
	}

	public const int
		T__2=1, T__1=2, T__0=3, OPERATOR=4, ID=5, IDENTIFIER=6, STRING=7, WS=8;
	public const int
		RULE_filters = 0, RULE_filter = 1, RULE_filterValue = 2, RULE_filterValueInt = 3, 
		RULE_filterValueString = 4;
	public static readonly string[] tokenNames = {
		"<INVALID>", "')'", "','", "'('", "OPERATOR", "ID", "IDENTIFIER", "STRING", 
		"' '"
	};
	public static readonly string[] ruleNames = {
		"filters", "filter", "filterValue", "filterValueInt", "filterValueString"
	};

	protected const int EOF = Antlr4.Runtime.IntStreamConstants.Eof;
	public override string GrammarFileName { get { return "RequestFilter.g4"; } }

	public override string[] TokenNames { get { return tokenNames; } }

	public override string[] RuleNames { get { return ruleNames; } }

	public override string SerializedAtn { get { return _serializedATN; } }

	public RequestFilterParser(Antlr4.Runtime.ITokenStream input)
		: base(input)
	{
		_interp = new Antlr4.Runtime.Atn.ParserATNSimulator(this,_ATN);
	}
	[Antlr4.Runtime.RuleVersionAttribute(0)]
	public FiltersContext filters() {
		FiltersContext _localctx = new FiltersContext(Context, State);
		EnterRule(_localctx, 0, RULE_filters);
		int _la;
		try {
			EnterOuterAlt(_localctx, 1);
			{
			State = 14;
			ErrorHandler.Sync(this);
			_la = this.InputStream.La(1);
			do {
				{
				{
				State = 10; Match(T__0);
				State = 11; filter();
				State = 12; Match(T__2);
				}
				}
				State = 16;
				ErrorHandler.Sync(this);
				_la = this.InputStream.La(1);
			} while ( _la==T__0 );
			}
		}
		catch (Antlr4.Runtime.RecognitionException re) {
			_localctx.exception = re;
			ErrorHandler.ReportError(this, re);
			ErrorHandler.Recover(this, re);
		}
		finally {
			ExitRule();
		}
		return _localctx;
	}

	[Antlr4.Runtime.RuleVersionAttribute(0)]
	public FilterContext filter() {
		FilterContext _localctx = new FilterContext(Context, State);
		EnterRule(_localctx, 2, RULE_filter);
		try {
			EnterOuterAlt(_localctx, 1);
			{
			State = 18; Match(IDENTIFIER);
			State = 19; Match(OPERATOR);
			State = 20; filterValue();
			}
		}
		catch (Antlr4.Runtime.RecognitionException re) {
			_localctx.exception = re;
			ErrorHandler.ReportError(this, re);
			ErrorHandler.Recover(this, re);
		}
		finally {
			ExitRule();
		}
		return _localctx;
	}

	[Antlr4.Runtime.RuleVersionAttribute(0)]
	public FilterValueContext filterValue() {
		FilterValueContext _localctx = new FilterValueContext(Context, State);
		EnterRule(_localctx, 4, RULE_filterValue);
		try {
			State = 24;
			switch (InputStream.La(1)) {
			case ID:
				EnterOuterAlt(_localctx, 1);
				{
				State = 22; filterValueInt();
				}
				break;
			case STRING:
				EnterOuterAlt(_localctx, 2);
				{
				State = 23; filterValueString();
				}
				break;
			default:
				throw new Antlr4.Runtime.NoViableAltException(this);
			}
		}
		catch (Antlr4.Runtime.RecognitionException re) {
			_localctx.exception = re;
			ErrorHandler.ReportError(this, re);
			ErrorHandler.Recover(this, re);
		}
		finally {
			ExitRule();
		}
		return _localctx;
	}

	[Antlr4.Runtime.RuleVersionAttribute(0)]
	public FilterValueIntContext filterValueInt() {
		FilterValueIntContext _localctx = new FilterValueIntContext(Context, State);
		EnterRule(_localctx, 6, RULE_filterValueInt);
		int _la;
		try {
			EnterOuterAlt(_localctx, 1);
			{
			State = 26; Match(ID);
			State = 31;
			ErrorHandler.Sync(this);
			_la = this.InputStream.La(1);
			while (_la==T__1) {
				{
				{
				State = 27; Match(T__1);
				State = 28; Match(ID);
				}
				}
				State = 33;
				ErrorHandler.Sync(this);
				_la = this.InputStream.La(1);
			}
			}
		}
		catch (Antlr4.Runtime.RecognitionException re) {
			_localctx.exception = re;
			ErrorHandler.ReportError(this, re);
			ErrorHandler.Recover(this, re);
		}
		finally {
			ExitRule();
		}
		return _localctx;
	}

	[Antlr4.Runtime.RuleVersionAttribute(0)]
	public FilterValueStringContext filterValueString() {
		FilterValueStringContext _localctx = new FilterValueStringContext(Context, State);
		EnterRule(_localctx, 8, RULE_filterValueString);
		int _la;
		try {
			EnterOuterAlt(_localctx, 1);
			{
			State = 34; Match(STRING);
			State = 39;
			ErrorHandler.Sync(this);
			_la = this.InputStream.La(1);
			while (_la==T__1) {
				{
				{
				State = 35; Match(T__1);
				State = 36; Match(STRING);
				}
				}
				State = 41;
				ErrorHandler.Sync(this);
				_la = this.InputStream.La(1);
			}
			}
		}
		catch (Antlr4.Runtime.RecognitionException re) {
			_localctx.exception = re;
			ErrorHandler.ReportError(this, re);
			ErrorHandler.Recover(this, re);
		}
		finally {
			ExitRule();
		}
		return _localctx;
	}

	public readonly static string _serializedATN =
		"\x3\xAF6F\x8320\x479D\xB75C\x4880\x1605\x191C\xAB37\x3\n-\x4\x2\t\x2\x4"+
		"\x3\t\x3\x4\x4\t\x4\x4\x5\t\x5\x4\x6\t\x6\x3\x2\x3\x2\x3\x2\x3\x2\x6\x2"+
		"\x11\n\x2\r\x2\xE\x2\x12\x3\x3\x3\x3\x3\x3\x3\x3\x3\x4\x3\x4\x5\x4\x1B"+
		"\n\x4\x3\x5\x3\x5\x3\x5\a\x5 \n\x5\f\x5\xE\x5#\v\x5\x3\x6\x3\x6\x3\x6"+
		"\a\x6(\n\x6\f\x6\xE\x6+\v\x6\x3\x6\x2\x2\x2\a\x2\x2\x4\x2\x6\x2\b\x2\n"+
		"\x2\x2\x2+\x2\x10\x3\x2\x2\x2\x4\x14\x3\x2\x2\x2\x6\x1A\x3\x2\x2\x2\b"+
		"\x1C\x3\x2\x2\x2\n$\x3\x2\x2\x2\f\r\a\x5\x2\x2\r\xE\x5\x4\x3\x2\xE\xF"+
		"\a\x3\x2\x2\xF\x11\x3\x2\x2\x2\x10\f\x3\x2\x2\x2\x11\x12\x3\x2\x2\x2\x12"+
		"\x10\x3\x2\x2\x2\x12\x13\x3\x2\x2\x2\x13\x3\x3\x2\x2\x2\x14\x15\a\b\x2"+
		"\x2\x15\x16\a\x6\x2\x2\x16\x17\x5\x6\x4\x2\x17\x5\x3\x2\x2\x2\x18\x1B"+
		"\x5\b\x5\x2\x19\x1B\x5\n\x6\x2\x1A\x18\x3\x2\x2\x2\x1A\x19\x3\x2\x2\x2"+
		"\x1B\a\x3\x2\x2\x2\x1C!\a\a\x2\x2\x1D\x1E\a\x4\x2\x2\x1E \a\a\x2\x2\x1F"+
		"\x1D\x3\x2\x2\x2 #\x3\x2\x2\x2!\x1F\x3\x2\x2\x2!\"\x3\x2\x2\x2\"\t\x3"+
		"\x2\x2\x2#!\x3\x2\x2\x2$)\a\t\x2\x2%&\a\x4\x2\x2&(\a\t\x2\x2\'%\x3\x2"+
		"\x2\x2(+\x3\x2\x2\x2)\'\x3\x2\x2\x2)*\x3\x2\x2\x2*\v\x3\x2\x2\x2+)\x3"+
		"\x2\x2\x2\x6\x12\x1A!)";
	public readonly static Antlr4.Runtime.Atn.ATN _ATN =
		new Antlr4.Runtime.Atn.ATNDeserializer().Deserialize(_serializedATN.ToCharArray());
}
} // namespace Eltelix.WebServices.Adapter.EE.Antlr
