/*
 * Makes filter parsing fail fast: the first syntax error reported to this listener aborts parsing
 * with an HttpException.
 */
namespace Eltelix.WebServices.Adapter.EE.Antlr {
using Antlr4.Runtime;
using Antlr4.Runtime.Misc;
using System;

public class RequestFilterErrorListener : BaseErrorListener
{
    public override void SyntaxError(IRecognizer recognizer, IToken offendingSymbol, int line, int charPositionInLine, string msg, RecognitionException e)
    {
        base.SyntaxError(recognizer, offendingSymbol, line, charPositionInLine, msg, e);

        // Throwing here escapes the parser's own error recovery, so no partial filter list is
        // returned.
        throw new System.Web.HttpException(String.Format("Invalid filter in querystring: {0}", msg));
    }
}
}
