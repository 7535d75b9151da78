Imports System.IO
Imports System.Reflection

''' <summary>
''' Extracts resources (embeded in dll as Namespace.directories.filename.suffix)
''' </summary>
''' <remarks>
''' Embedded resources must follow these rules:
''' 1) must be in under same directory as ExtractResources.vb (if it were a class, package) (can have multiple sub-directories in hierarchy)
''' 2) must have unique file names
''' 3) cannot have . (period) in file name except for the period between the file name and the file extension 
''' 4) if a file extension is called out in the Select Case below, it gets the path specified
''' </remarks>
<CLSCompliant(False)>
Public Class ExtractResources

    Public Const DES_INDEX_HTML_RESOURCE As String = "des_index.html"
    Public Const HELP_FILE_RESOURCE As String = "dhc.chm"

    ''' <summary>
    ''' Default css name which must match the link or include in the des_index.html above.
    ''' </summary>
    ''' <remarks></remarks>
    Private Const CSS_RESOURCE As String = "des.css"

    Public Const PATH_DES_HTML As String = "deshtml\"
    Const PATH_CSS_HTML As String = PATH_DES_HTML & "css\"
    Const PATH_IMG_HTML As String = PATH_DES_HTML & "img\"
    Const PATH_JS_HTML As String = PATH_DES_HTML & "js\"
    Const PATH_SNIPPET_HTML As String = PATH_DES_HTML & "snippets\"

    ''' <summary>
    ''' Builds the folder tree under pathString, then writes each embedded resource into a folder
    ''' chosen by its extension. pathString must end with a path separator, because folder names are
    ''' appended to it directly.
    ''' </summary>
    Public Sub Extract(ByVal pathString As String)

        ' The parent folder is created before its subfolders.
        Me.CreateDirectoryIfNotExist(pathString & PATH_DES_HTML)
        Me.CreateDirectoryIfNotExist(pathString & PATH_CSS_HTML)
        Me.CreateDirectoryIfNotExist(pathString & PATH_JS_HTML)
        Me.CreateDirectoryIfNotExist(pathString & PATH_IMG_HTML)
        Me.CreateDirectoryIfNotExist(pathString & PATH_SNIPPET_HTML)

        Dim asm As Assembly = System.Reflection.Assembly.GetExecutingAssembly
        For Each name As String In asm.GetManifestResourceNames

            'resource is named according to its physical path in this namespace, i.e. namespace.<subfolder1>.<subfolder2>.name.suffix
            Dim typeIndex As Integer = name.LastIndexOf(".")
            ' The extension keeps its leading dot, e.g. ".css". A name with no dot leaves this as
            ' Nothing, which matches no Case, so the resource is skipped.
            Dim extension As String = Nothing   'infer type (ie. folder) from suffix, extracts to same directory
            If typeIndex > -1 Then
                extension = name.Substring(typeIndex)
            End If
            Dim name_NoNamespace As String = Me.GetResourceNameNoNamespace(name)

            Dim destinationPath As String = Nothing
            Select Case extension
                Case ".htm"
                    destinationPath = pathString & PATH_DES_HTML
                Case ".html"
                    ' This match is case-sensitive. Only .html resources whose name contains
                    ' "Snippet.html" go to the snippets folder.
                    If name.IndexOf("Snippet.html") > -1 Then
                        destinationPath = pathString & PATH_SNIPPET_HTML
                    Else
                        destinationPath = pathString & PATH_DES_HTML
                    End If
                Case ".css"
                    destinationPath = pathString & PATH_CSS_HTML
                Case ".js"
                    destinationPath = pathString & PATH_JS_HTML
                Case ".jpg", ".gif", ".png"
                    destinationPath = pathString & PATH_IMG_HTML
                ' The help file lands directly in pathString, outside deshtml.
                Case ".chm"
                    destinationPath = pathString
            End Select

            ' Resources with any other extension are not written.
            If destinationPath IsNot Nothing Then
                Try
                    ' The old file is deleted first. A failed delete, such as when the file
                    ' doesn't exist yet, is ignored and extraction still runs.
                    Kill(destinationPath & name_NoNamespace)
                Catch ex As Exception
                End Try


                Try
                    ' A failed extraction skips only this resource, and the loop carries on with
                    ' the rest.
                    Common.ExtractBinaryResource(Me, name_NoNamespace, name_NoNamespace, destinationPath)
                Catch ex As Exception
                End Try
            End If
        Next

    End Sub

    Private Sub CreateDirectoryIfNotExist(ByVal path As String)
        If Not Directory.Exists(path) Then
            Directory.CreateDirectory(path)
        End If
    End Sub

    ''' <summary>
    ''' Drops everything up to and including the first occurrence of this class's namespace and the
    ''' dot after it. With namespace N, resource N.des.css becomes des.css. A name without the
    ''' namespace is returned whole.
    ''' </summary>
    Private Function GetResourceNameNoNamespace(ByVal resource As String) As String
        Dim ns As String = Me.GetType().Namespace
        Dim index As Integer = resource.IndexOf(ns)
        If index > -1 Then
            resource = resource.Substring(index + ns.Length + 1)
        End If
        Return resource
    End Function

End Class
