namespace Eltelix.WebServices.Adapter.EE.Antlr {
[System.CLSCompliant(false)]
[System.CodeDom.Compiler.GeneratedCode("ANTLR", "4.3")]
public class RequestFilterLexer : Antlr4.Runtime.Lexer {
	public const int
		T__2=1, T__1=2, T__0=3, OPERATOR=4, ID=5, IDENTIFIER=6, STRING=7, WS=8;
	protected const int EOF = Antlr4.Runtime.IntStreamConstants.EOF;
	protected const int HIDDEN = Antlr4.Runtime.TokenConstants.HiddenChannel;
	public static string[] modeNames = {
		"DEFAULT_MODE"
	};

	public readonly static string[] tokenNames = {
		"'\\u0000'", "'\\u0001'", "'\\u0002'", "'\\u0003'", "'\\u0004'", "'\\u0005'", 
		"'\\u0006'", "'\\u0007'", "'\b'"
	};
	public readonly static string[] ruleNames = {
		"T__2", "T__1", "T__0", "OPERATOR", "ID", "IDENTIFIER", "STRING", "DIGIT", 
		"WS"
	};


	public RequestFilterLexer(Antlr4.Runtime.ICharStream input)
		: base(input)
	{
		_interp = new Antlr4.Runtime.Atn.LexerATNSimulator(this, _ATN);
	}

	public override string GrammarFileName { get { return "RequestFilter.g4"; } }

	public override string[] TokenNames { get { return tokenNames; } }

	public override string[] RuleNames { get { return ruleNames; } }

	public override string[] ModeNames { get { return modeNames; } }

	public override string SerializedAtn { get { return _serializedATN; } }

	public readonly static string _serializedATN = "";
	public readonly static Antlr4.Runtime.Atn.ATN _ATN =
		new Antlr4.Runtime.Atn.ATNDeserializer().Deserialize(_serializedATN.ToCharArray());
}
} // namespace Eltelix.WebServices.Adapter.EE.Antlr
