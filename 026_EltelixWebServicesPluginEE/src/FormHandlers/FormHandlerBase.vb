' Provides the base for handlers of HTML forms hosted through mshtml, keeping the loaded document
' in _htmlDoc for subclasses. Its main job is to find the element that raised the current event
' and read that element's cmd attribute. GetAttrib overloads turn missing attributes into a
' caller-supplied default.
Option Strict On
Option Explicit On

Namespace FormHandlers
  Public MustInherit Class FormHandlerBase
    Protected _htmlDoc As mshtml.HTMLDocument

    Protected Sub New()

    End Sub

    Public Function GetElementByIdDirect(id As String) As mshtml.IHTMLElement
      Return _htmlDoc.getElementById(id)
    End Function

    Protected Function TryGetEventElementCommand(ByRef element As mshtml.IHTMLElement, ByRef command As String) As Boolean
      Dim cmd As String

      ' The main window's event is checked first, then the event of the first frame only.
      If _htmlDoc.parentWindow.event IsNot Nothing Then
        element = _htmlDoc.parentWindow.event.srcElement
      ElseIf _htmlDoc.frames.length > 0 Then
        Dim hdoc As mshtml.IHTMLDocument2 = CType(_htmlDoc.frames.item(0), mshtml.IHTMLWindow2).document
        If (hdoc.parentWindow.event IsNot Nothing) Then
          element = hdoc.parentWindow.event.srcElement
        End If
      End If
      ' If neither window has an event, element keeps whatever the caller passed in, and command
      ' is left unchanged.
      If element Is Nothing Then
        Return False
      End If

      cmd = GetAttrib(element, "cmd")
      If String.IsNullOrEmpty(cmd) Then
        Return False
      Else
        command = cmd
        Return True
      End If
    End Function

    Public Function GetAttrib(elem As mshtml.IHTMLElement, attr As String, Optional defaultValue As String = "") As String
      Dim ret As Object = elem.getAttribute(attr)
      ' An absent attribute can come back from mshtml as Nothing or DBNull, and both are mapped to
      ' defaultValue.
      If ret Is Nothing OrElse TypeOf ret Is DBNull Then Return defaultValue
      Return CType(ret, String)
    End Function

    Public Function GetAttrib(elem As System.Windows.Forms.HtmlElement, attr As String, Optional defaultValue As String = "") As String
      Dim ret As String = elem.GetAttribute(attr)
      ' Here an attribute that is present but empty also yields defaultValue.
      If String.IsNullOrEmpty(ret) Then Return defaultValue
      Return ret
    End Function
  End Class
End Namespace
