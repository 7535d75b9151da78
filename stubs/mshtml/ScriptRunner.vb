' Stands in for the browser's script engine, for the one kind of statement whose result the parts
' read back: jQuery calls on $('#id') that change or read the document (append(html), val(),
' val(x), serialize(), length). Any other statement (var, if, page functions, other jQuery methods)
' runs nothing.
Option Strict On
Imports System.Text

Namespace mshtml

    ''' <summary>
    ''' Splits the script into top-level statements and parses each one that starts with $( as a
    ''' chain, applying each method to the list of matched elements. A statement that fails to
    ''' parse, or that uses anything this runner does not handle, is skipped whole and silently,
    ''' whereas a browser would run it.
    ''' </summary>
    Friend NotInheritable Class ScriptRunner
        Private ReadOnly _doc As HTMLDocumentClass
        Private ReadOnly _s As String
        Private _p As Integer

        ''' <summary>Raised for anything outside the statements this runner carries out.</summary>
        Private Class UnsupportedException
            Inherits Exception
        End Class

        Private Sub New(doc As HTMLDocumentClass, s As String)
            _doc = doc
            _s = s
        End Sub

        Friend Shared Sub Run(doc As HTMLDocumentClass, code As String)
            For Each statement In SplitStatements(If(code, ""))
                If Not statement.StartsWith("$(") Then Continue For
                Try
                    Dim r As New ScriptRunner(doc, statement)
                    r.Chain()
                Catch ex As UnsupportedException
                End Try
            Next
        End Sub

        ''' <summary>Top-level statements: split at ";" outside strings and brackets.</summary>
        Private Shared Function SplitStatements(code As String) As List(Of String)
            Dim result As New List(Of String)
            Dim depth = 0, start = 0, quote As Char = Nothing
            For i = 0 To code.Length - 1
                Dim c = code(i)
                If quote <> Nothing Then
                    If c = "\"c Then
                        i += 1
                    ElseIf c = quote Then
                        quote = Nothing
                    End If
                ElseIf c = "'"c OrElse c = """"c Then
                    quote = c
                ElseIf "({[".IndexOf(c) >= 0 Then
                    depth += 1
                ElseIf ")}]".IndexOf(c) >= 0 Then
                    depth -= 1
                ElseIf c = ";"c AndAlso depth = 0 Then
                    result.Add(code.Substring(start, i - start).Trim())
                    start = i + 1
                End If
            Next
            result.Add(code.Substring(start).Trim())
            Return result.Where(Function(x) x <> "").ToList()
        End Function

        Private Sub SkipSpace()
            While _p < _s.Length AndAlso Char.IsWhiteSpace(_s(_p))
                _p += 1
            End While
        End Sub

        Private Function Peek() As Char
            SkipSpace()
            Return If(_p < _s.Length, _s(_p), ChrW(0))
        End Function

        Private Sub Expect(c As Char)
            If Peek() <> c Then Throw New UnsupportedException()
            _p += 1
        End Sub

        Private Function StringLiteral() As String
            Dim quote = Peek()
            If quote <> "'"c AndAlso quote <> """"c Then Throw New UnsupportedException()
            _p += 1
            Dim sb As New StringBuilder()
            While _p < _s.Length AndAlso _s(_p) <> quote
                If _s(_p) = "\"c AndAlso _p + 1 < _s.Length Then _p += 1
                sb.Append(_s(_p))
                _p += 1
            End While
            Expect(quote)
            Return sb.ToString()
        End Function

        Private Function Identifier() As String
            SkipSpace()
            Dim start = _p
            While _p < _s.Length AndAlso (Char.IsLetterOrDigit(_s(_p)) OrElse _s(_p) = "_"c)
                _p += 1
            End While
            If _p = start Then Throw New UnsupportedException()
            Return _s.Substring(start, _p - start)
        End Function

        ''' <summary>An argument: a string, or another $('#id') chain.</summary>
        Private Function Argument() As Object
            If Peek() = "$"c Then Return Chain()
            Return StringLiteral()
        End Function

        ''' <summary>$('#id') followed by .method(args) / .length; returns the last value.</summary>
        Private Function Chain() As Object
            Expect("$"c)
            Expect("("c)
            Dim selector = StringLiteral()
            Expect(")"c)
            ' Only an id selector is accepted. jQuery takes any CSS selector, so a statement with
            ' a class, tag or compound selector is skipped here.
            If Not selector.StartsWith("#") Then Throw New UnsupportedException()
            Dim found = _doc.getElementById(selector.Substring(1))
            Dim current As Object = If(found Is Nothing, New List(Of HTMLElementClass), New List(Of HTMLElementClass) From {DirectCast(found, HTMLElementClass)})
            While Peek() = "."c
                _p += 1
                Dim name = Identifier()
                Dim args As New List(Of Object)
                If Peek() = "("c Then
                    _p += 1
                    While Peek() <> ")"c
                        args.Add(Argument())
                        If Peek() = ","c Then _p += 1
                    End While
                    _p += 1
                ElseIf name <> "length" Then
                    Throw New UnsupportedException()
                End If
                current = Apply(current, name, args)
            End While
            Return current
        End Function

        Private Shared Function Apply(target As Object, name As String, args As List(Of Object)) As Object
            Dim els = TryCast(target, List(Of HTMLElementClass))
            If els Is Nothing Then Throw New UnsupportedException()
            Select Case name
                Case "length"
                    Return els.Count
                Case "append"
                    For Each e In els : e.insertAdjacentHTML("beforeend", CStr(args(0))) : Next
                    Return els
                Case "val"
                    If args.Count = 0 Then Return If(els.Count = 0, Nothing, els(0).value)
                    For Each e In els : e.value = CStr(args(0)) : Next
                    Return els
                Case "serialize"
                    Return String.Join("&", els.SelectMany(Function(e) Serialize(e)))
            End Select
            Throw New UnsupportedException()
        End Function

        ''' <summary>A form's fields as name=value pairs, URL-encoded with spaces as "+": named,
        ''' enabled controls; check boxes and radio buttons only when checked; no buttons or files.</summary>
        Private Shared Function Serialize(form As HTMLElementClass) As IEnumerable(Of String)
            Dim pairs As New List(Of String)
            ' Only descendants are scanned, so calling serialize on a single input yields nothing
            ' here, whereas jQuery serializes that element itself. Values are also sent without
            ' jQuery's conversion of line breaks to CR LF.
            For Each n In form.Node.Descendants().Where(Function(x) x.Name = "input" OrElse x.Name = "select" OrElse x.Name = "textarea")
                Dim e = form.Doc.Wrap(n)
                Dim name = n.GetAttributeValue("name", "")
                Dim type = n.GetAttributeValue("type", "text").ToLowerInvariant()
                If name = "" OrElse e.disabled Then Continue For
                If n.Name = "input" AndAlso {"submit", "button", "image", "reset", "file"}.Contains(type) Then Continue For
                If n.Name = "input" AndAlso (type = "checkbox" OrElse type = "radio") AndAlso Not e.checked Then Continue For
                pairs.Add(Encode(HtmlAgilityPack.HtmlEntity.DeEntitize(name)) & "=" & Encode(e.value))
            Next
            Return pairs
        End Function

        Private Shared Function Encode(s As String) As String
            Return Uri.EscapeDataString(s).Replace("%20", "+")
        End Function
    End Class

End Namespace
