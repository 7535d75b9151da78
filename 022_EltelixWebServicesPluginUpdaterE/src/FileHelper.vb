' Zips a whole folder tree into an archive and extracts single archive entries to disk with
' SharpZipLib, logging each step through an optional logger. ZipEntireFolder creates the output
' file and computes how much of each path to strip, then CompressFolder walks the tree
' recursively, skipping some folder names. UnzipFile writes one entry per call and refuses entries
' that resolve outside the target root. A separate shared method registers a .NET assembly for
' COM.
Imports System.IO
Imports System.CodeDom.Compiler
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Public Class FileHelper

    ''' <summary>
    ''' May be Nothing, so Log checks it before writing and the helper works without a logger.
    ''' </summary>
    Private _log As UpdateLogger

    Sub New(ByVal log As UpdateLogger)
        _log = log
    End Sub

    Private Sub Log(ByVal msg As String)
        If _log IsNot Nothing Then _log.WriteLine(msg)
    End Sub

    'Adapted from http://wiki.sharpdevelop.net/SharpZipLib_Samples.ashx
    Public Sub ZipEntireFolder(ByVal outPathname As String, ByVal folderName As String)

        Log($"Creating zip {outPathname} from {folderName}")

        Dim fsOut As FileStream = File.Create(outPathname)
        Dim zipStream As New ZipOutputStream(fsOut)

        Try
            zipStream.SetLevel(3)   'Compression level 0-9

            'Transform string into fully qualified path name
            'If Not folder name ends with a "\", add it
            Dim folderOffset As Integer = folderName.Length + (If(folderName.EndsWith("\"), 0, 1))

            ' folderOffset is the root length plus one separator, so Substring strips the root
            ' from each file path, e.g. "C:\App" gives 7 and "C:\App\bin\a.dll" becomes
            ' "bin\a.dll".
            CompressFolder(folderName, zipStream, folderOffset)
        Catch ex As Exception
            Throw
        Finally
            Log("Done creating zip")
            If zipStream IsNot Nothing Then
                Log("Closing zipStream")
                ' Making the zip stream the owner means Close also closes fsOut; this runs in
                ' Finally so the file is released even when compression throws.
                zipStream.IsStreamOwner = True
                zipStream.Close()
            Else
                Log("ZipStream was closed already.")
            End If
        End Try
    End Sub

    Private Sub CompressFolder(ByVal path As String, ByVal zipStream As ZipOutputStream, ByVal folderOffset As Integer)
        'Recursively compresses a folder structure

        For Each filename As String In Directory.GetFiles(path)
            Log($"Zipping file {filename}")

            Dim fi As New FileInfo(filename)
            Dim entryName As String = filename.Substring(folderOffset)      'Make the name in zip based on the folder
            entryName = ZipEntry.CleanName(entryName)       'Removes drive from name and fixes slash direction
            Dim newEntry As New ZipEntry(entryName)
            newEntry.DateTime = fi.LastWriteTime        'Note the zip format stores 2 second granularity
            newEntry.Size = fi.Length

            zipStream.PutNextEntry(newEntry)

            'Zip the file in buffered chunks
            '   The "using" will close the stream even if an exception occurs
            Dim buffer(4095) As Byte
            Using streamReader As FileStream = File.OpenRead(filename)
                StreamUtils.Copy(streamReader, zipStream, buffer)
            End Using
            ' The entry must be closed before the next PutNextEntry starts another one.
            zipStream.CloseEntry()
        Next

        For Each folder As String In Directory.GetDirectories(path)
            ' Files directly in each folder are always zipped; only subfolders can be skipped, and
            ' a skipped folder's whole subtree is left out.
            If Not SkipFolderForBackup(folder) Then
                Log($"Zipping folder {folder}")
                CompressFolder(folder, zipStream, folderOffset)
            End If
        Next
    End Sub

    Private Shared Function SkipFolderForBackup(ByVal folderPath As String) As Boolean
        Dim folderNames() As String = New String() {"updates", "billpayupdates", "versions"}

        ' Only the last path segment is compared, case-insensitively, after dropping any
        ' extension, so "Versions.old" also reduces to "versions" and is skipped.
        Return folderNames.Contains(Path.GetFileNameWithoutExtension(folderPath).ToLower())
    End Function

    Public Sub UnzipFile(ByVal rootFolder As String, ByVal ZipEntry As ZipEntry, ByVal ZipFile As ZipFile)

        ' Directory entries write nothing; folders are created below from each file's own path.
        If ZipEntry.IsDirectory Then
            Return
        End If

        Dim targetFilename As String = ZipEntry.Name.Replace("/", Path.DirectorySeparatorChar)
        targetFilename = Path.Combine(rootFolder, targetFilename)

        ' Entry names containing ".." can combine into a path above rootFolder; such entries are
        ' logged and skipped rather than written.
        If Not IsInsideFolder(rootFolder, targetFilename) Then
            Log($"Skipping {ZipEntry.Name}: it resolves outside {rootFolder}")
            Return
        End If

        Log($"Unzipping {targetFilename}")
        If Not Directory.Exists(Path.GetDirectoryName(targetFilename)) Then
            Dim directoryName As String = Path.GetDirectoryName(targetFilename)
            Log($"Creating folder {directoryName}")
            Directory.CreateDirectory(directoryName)
        End If

        Dim buffer(4095) As Byte

        ' File.Create overwrites any existing file at the target path.
        Using streamWriter As FileStream = File.Create(targetFilename)
            Using streamReader As Stream = ZipFile.GetInputStream(ZipEntry)
                StreamUtils.Copy(streamReader, streamWriter, buffer)
            End Using
        End Using
    End Sub

    Private Shared Function IsInsideFolder(ByVal folder As String, ByVal candidate As String) As Boolean
        Dim baseFull As String = Path.GetFullPath(If(String.IsNullOrEmpty(folder), ".", folder))
        ' The trailing separator stops a sibling such as "C:\AppData\x" from matching a base of
        ' "C:\App".
        If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            baseFull &= Path.DirectorySeparatorChar
        End If
        Dim candidateFull As String = Path.GetFullPath(candidate)
        Return candidateFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function

    Public Shared Function RegisterAssembliesForCom(ByVal assemblyPath As String) As Boolean
        Dim regsrv As New System.Runtime.InteropServices.RegistrationServices
        Dim appAssembly As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(assemblyPath)

        ' SetCodeBase records the assembly's file path in the registry so COM clients can load it
        ' from outside the GAC.
        Return regsrv.RegisterAssembly(appAssembly, System.Runtime.InteropServices.AssemblyRegistrationFlags.SetCodeBase)
    End Function

End Class
