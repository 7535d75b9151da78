' Injects HTML forms, snippets and scripts into an mshtml document from files under an html\forms
' folder next to the executing assembly, and reads embedded resources as text. The Add methods
' find their target element by id and read the file through ReadSnippetFile. They then either
' replace the element's content or append to its end. LocalFormPath and DocPath build the file
' paths they use.
Imports mshtml
Imports System.IO

Public Class PageBuilder
    ''' <summary>
    ''' Always replaces the whole content of the element with id Form1, whatever FormName is; a
    ''' missing file throws from File.ReadAllText.
    ''' </summary>
    Public Shared Sub AddForm(ByVal doc As mshtml.HTMLDocument, ByVal FormName As String)
        Dim Form1 As mshtml.HTMLFormElement = doc.getElementById("Form1")
        Form1.innerHTML = ReadSnippetFile(LocalFormPath(FormName))
    End Sub
    Public Shared Sub AddSnippet(ByVal doc As mshtml.HTMLDocument, ByVal SnippetName As String, ByVal containerID As String, ByVal MergeData As Generic.Dictionary(Of String, String))
        Dim objectForAppend As mshtml.HTMLGenericElement = doc.getElementById(containerID)
        Dim content As String = ReadSnippetFile(LocalFormPath(SnippetName))

        ' Each key is replaced literally everywhere in the text, in the dictionary's enumeration
        ' order, so a value inserted for one key can be rewritten by a later key.
        For Each i As String In MergeData.Keys
            content = content.Replace(i, MergeData(i))
        Next
        ' beforeEnd appends after the container's existing children, so repeated calls stack
        ' snippets in call order.
        objectForAppend.insertAdjacentHTML("beforeEnd", content)
    End Sub
    ''' <summary>
    ''' Takes a full path instead of a form name and does no merging.
    ''' </summary>
    Public Shared Sub AddSnippet(ByVal doc As mshtml.HTMLDocument, ByVal FilePath As String, ByVal containerID As String)
        Dim objectForAppend As mshtml.HTMLGenericElement = doc.getElementById(containerID)
        Dim content As String = ReadSnippetFile(FilePath)
        objectForAppend.insertAdjacentHTML("beforeEnd", content)
    End Sub
    Public Shared Sub AddScript(ByVal doc As mshtml.HTMLDocument, ByVal scriptName As String, ByVal containerID As String)
        Dim objectForAppend As mshtml.HTMLGenericElement = doc.getElementById(containerID)
        Dim scriptPath As String = LocalFormPath(scriptName)
        ' A missing script file is skipped silently, while the snippet methods throw on a missing
        ' file.
        If Not File.Exists(scriptPath) Then Return

        Dim script As mshtml.IHTMLScriptElement = doc.createElement("script")
        script.type = "text/javascript"
        script.src = scriptPath
        objectForAppend.appendChild(script)
    End Sub
    Public Shared Function ReadSnippetFile(ByVal path As String) As String
        Return File.ReadAllText(path)
    End Function
    Public Shared Function LocalFormPath(ByVal formName As String) As String
        Return DocPath("html\forms\" & formName)
    End Function
    ''' <summary>
    ''' Resolves against the folder of the executing assembly, not the working directory. For
    ''' example, formName Login.html gives &lt;assembly folder&gt;\html\forms\Login.html.
    ''' </summary>
    Public Shared Function DocPath(ByVal sDocName As String) As String
        Dim installFolder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        Return IO.Path.Combine(installFolder, sDocName)
    End Function
    Public Shared Function GetResourceContent(ByVal assembly As System.Reflection.Assembly, ByVal filename As String) As String
        ' The lookup name is the assembly's simple name, a dot, then filename; for example,
        ' assembly Plugin and filename page.html give Plugin.page.html.
        Dim resourceName = assembly.GetName().Name & "." & filename
        Dim resourceBytes = assembly.GetManifestResourceStream(resourceName)
        If resourceBytes Is Nothing Then
            Throw New Exception(String.Format("Resource '{0}' not found in assembly '{1}'.", resourceName, assembly))
        End If

        Dim resourceReader = New IO.StreamReader(resourceBytes)
        Dim resourceContent = resourceReader.ReadToEnd()
        resourceReader.Close()

        Return resourceContent
    End Function
End Class
