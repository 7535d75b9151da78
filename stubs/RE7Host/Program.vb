' Example RE7 host (stand-in for the RE7 desktop host's part in running a web-service-extension
' plug-in): opens a session on a database number, loads the plug-in class named on the command line
' and, where the products it requires are installed, calls it as the host does: Invoke with the open
' record (and, for an HTML plug-in, the page document of its HtmlFileName), InvokeConfiguration,
' InvokeUsageStatistics, then CloseDown.
Imports System.IO
Imports System.Reflection
Imports Eltelix.PIA.RE7.Host
Imports WSECore

    Public Module Program

        Private Const Usage As String =
            "RE7Host.exe --setup DBNUMBER" & vbLf &
            "RE7Host.exe DBNUMBER PLUGIN.dll CLASS [invoke|config|usage] [--record ID] [--menu TAG] [--user NAME] [--click ELEMENTID]..."

        Public Function Main(ByVal args() As String) As Integer
            Try
                If args.Length = 2 AndAlso args(0) = "--setup" Then
                    Dim s = StandIn.OpenSession(CInt(args(1)), "Supervisor", True)
                    Dim gi As New Eltelix.PIA.RE7.RELibB.CGenInfo()
                    gi.Init(s)
                    gi.Load()
                    Console.WriteLine("RE7 database {0}: tables ready, organization {1}", args(1), gi(Eltelix.PIA.RE7.RELibB.EGENINFOFields.GENINFO_fld_ORGANIZATION_NAME))
                    gi.CloseDown()
                    s.CloseDown()
                    Return 0
                End If
                If args.Length < 3 Then
                    Console.Error.WriteLine(Usage)
                    Return 2
                End If
                Dim action As String = "invoke", recordId As Integer = 0, menuTag As String = "", user As String = "Supervisor"
                Dim clicks As New List(Of String)
                Dim i As Integer = 3
                While i < args.Length
                    Select Case args(i)
                        Case "--record" : i += 1 : recordId = CInt(args(i))
                        Case "--menu" : i += 1 : menuTag = args(i)
                        Case "--user" : i += 1 : user = args(i)
                        Case "--click" : i += 1 : clicks.Add(args(i))
                        Case Else : action = args(i)
                    End Select
                    i += 1
                End While
                Return Run(CInt(args(0)), args(1), args(2), action, recordId, menuTag, user, clicks)
            Catch ex As Exception
                Console.Error.WriteLine("RE7Host: " & ex.ToString())
                Return 1
            End Try
        End Function

        Private Function Run(ByVal dbNumber As Integer, ByVal pluginPath As String, ByVal className As String, ByVal action As String,
                             ByVal recordId As Integer, ByVal menuTag As String, ByVal user As String, Optional ByVal clicks As List(Of String) = Nothing) As Integer
            Application.EnableVisualStyles()
            Dim sc = StandIn.OpenSession(dbNumber, user)
            Console.WriteLine("session: {0}, user {1} (id {2})", sc.RegRoot, user, sc.CurrentUserID)
            Using main As New HostForm With {.Text = "RE7", .Width = 800, .Height = 600}
                sc.MainForm = main
                main.Show()
                Dim hwnd As Integer = main.Handle.ToInt32()

                ' The plug-in's own libraries are found in its folder (its resource reader among them).
                Dim pluginFolder As String = Path.GetDirectoryName(Path.GetFullPath(pluginPath))
                AddHandler AppDomain.CurrentDomain.AssemblyResolve, Function(sender, e) PluginLibrary(pluginFolder, e.Name)
                Dim asm As Assembly = Assembly.LoadFrom(Path.GetFullPath(pluginPath))
                Dim ext As IBBWebServiceExtension = CreatePlugin(asm.GetType(className, True), sc)
                Console.WriteLine("plug-in: {0} {1} ({2}), type {3}, menus {4}, configuration {5}, usage {6}",
                                  ext.Name(), ext.Version(), ext.ID(), ext.ExtensionType(), ext.MenuItemCount(), ext.SupportsConfiguration(), ext.SupportsUsageStatistics())

                ' RE7 runs a plug-in only where the products it requires are installed.
                Dim cc As New Eltelix.PIA.RE7.RELibB.CCommonCode()
                cc.Init(sc)
                Dim missing As List(Of Integer) = Enumerable.Range(1, ext.ProductIsRequirementCount()).Select(Function(n) ext.ProductIsRequirement(n)).Where(Function(p) Not cc.ProductIs(p)).ToList()
                cc.CloseDown()
                If missing.Count > 0 Then
                    Console.WriteLine("the plug-in requires product {0}, which is not installed: not called", String.Join(", ", missing))
                    sc.CloseDown()
                    Return 3
                End If

                Dim result As Boolean
                Select Case action
                    Case "config"
                        If ext.SupportsConfiguration() Then result = ext.InvokeConfiguration(hwnd, sc) Else Console.WriteLine("the plug-in has no configuration")
                    Case "usage"
                        If ext.SupportsUsageStatistics() Then result = ext.InvokeUsageStatistics(hwnd, sc) Else Console.WriteLine("the plug-in has no usage statistics")
                    Case Else
                        Dim record As Object = Nothing
                        If recordId <> 0 Then
                            record = sc.CreateObjectInSameApartment("ConstitData7.CRecord")
                            record.Init(sc)
                            record.Load(recordId)
                            Console.WriteLine("record {0} open", recordId)
                        End If
                        If menuTag = "" AndAlso ext.MenuItemCount() > 0 Then menuTag = ext.MenuTag(1)
                        Dim doc As Object = PageDocument(ext)
                        result = ext.Invoke(hwnd, sc, record, menuTag, doc)
                        If doc IsNot Nothing Then ShowPage(doc)
                        For Each id As String In If(clicks, New List(Of String))
                            ' the user's click on an element of the page the host shows
                            If doc Is Nothing Then Console.WriteLine("click {0}: the plug-in has no host page", id) : Continue For
                            Dim el = doc.getElementById(id)
                            If el Is Nothing Then Console.WriteLine("click {0}: no such element", id) : Continue For
                            Console.WriteLine("click {0}", id)
                            el.click()
                            ShowPage(doc)
                        Next
                        If record IsNot Nothing Then record.CloseDown()
                End Select
                Console.WriteLine("{0} returned {1}", action, result)
                ext.CloseDown()
            End Using
            sc.CloseDown()
            Return 0
        End Function

        ''' <summary>The plug-in object: made with the session where the class takes one (030's
        ''' Console), else with no arguments.</summary>
        Private Function CreatePlugin(ByVal t As Type, ByVal sc As Object) As IBBWebServiceExtension
            Dim withSession As ConstructorInfo = t.GetConstructors().FirstOrDefault(Function(c) c.GetParameters().Length = 1 AndAlso c.GetParameters()(0).ParameterType.IsInstanceOfType(sc))
            If withSession IsNot Nothing Then Return DirectCast(withSession.Invoke({sc}), IBBWebServiceExtension)
            Return DirectCast(Activator.CreateInstance(t), IBBWebServiceExtension)
        End Function

        ''' <summary>An assembly of the plug-in's folder by its simple name; Nothing when it has none.</summary>
        Private Function PluginLibrary(ByVal folder As String, ByVal name As String) As Assembly
            Dim file As String = Path.Combine(folder, New AssemblyName(name).Name & ".dll")
            Return If(IO.File.Exists(file), Assembly.LoadFrom(file), Nothing)
        End Function

        ''' <summary>Prints the text the page shows (elements hidden by display:none left out).</summary>
        Private Sub ShowPage(ByVal doc As mshtml.HTMLDocumentClass)
            Console.WriteLine("page text: {0}", System.Text.RegularExpressions.Regex.Replace(VisibleText(doc.body), "\s+", " ").Trim())
        End Sub

        Private Function VisibleText(ByVal el As mshtml.IHTMLElement) As String
            If el Is Nothing OrElse String.Equals(el.style.display, "none", StringComparison.OrdinalIgnoreCase) Then Return ""
            Dim children = CType(el.children, IEnumerable).Cast(Of mshtml.IHTMLElement)().ToList()
            If children.Count = 0 Then Return " " & el.innerText
            Dim own As String = el.innerText
            For Each c In children
                If Not String.IsNullOrEmpty(c.innerText) Then own = own.Replace(c.innerText, " ")
            Next
            Return String.Concat(children.Select(Function(c) VisibleText(c))) & " " & own
        End Function

        ''' <summary>For a plug-in with an HtmlFileName, the host's page document of that file;
        ''' Nothing otherwise.</summary>
        Private Function PageDocument(ByVal ext As Object) As Object
            Dim p As PropertyInfo = ext.GetType().GetProperty("HtmlFileName")
            If p Is Nothing Then Return Nothing
            Dim file As String = CStr(p.GetValue(ext, Nothing))
            Console.WriteLine("page: {0}", file)
            Return mshtml.HTMLDocumentClass.Open(file)
        End Function

    End Module

''' <summary>The host's main window; plug-ins ask it (IBBShellHost) to show a page.</summary>
Public Class HostForm
    Inherits Form
    Implements Eltelix.PIA.RE7.BBInterfaces.IBBShellHost

    Public Sub LoadPage(ByVal sUrl As String) Implements Eltelix.PIA.RE7.BBInterfaces.IBBShellHost.LoadPage
        Console.WriteLine("host page: {0}", sUrl)
    End Sub
End Class
