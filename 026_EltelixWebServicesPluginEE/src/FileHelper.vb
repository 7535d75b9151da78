Option Strict On
Option Explicit On 

Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.IO
Imports ICSharpCode

Public Class FileHelper
    Private _log As UpdateLogger
    Public Sub New(ByVal log As UpdateLogger)
        _log = log
    End Sub

    Private Sub Log(ByVal msg As String)
        If _log IsNot Nothing Then _log.WriteLine(msg)
    End Sub


    ''' <summary>
    ''' Zips contents of a folder and saves them into a zip file.
    ''' </summary>
    ''' <param name="outPathname">Where to save the zip file.</param>
    ''' <param name="folderName">The folder whose contents to zip.</param>
    Public Sub ZipEntireFolder(ByVal outPathname As String, ByVal folderName As String)
        Log(String.Format("Creating zip {0} from {1}", outPathname, folderName))

        Dim fsOut As FileStream = File.Create(outPathname)
        Dim zipStream As New SharpZipLib.Zip.ZipOutputStream(fsOut)

        Try
            zipStream.SetLevel(3) ' 0-9, 9 being the highest level of compression
            Dim folderOffset As Integer = folderName.Length + (If(folderName.EndsWith("\"), 0, 1))

            CompressFolder(folderName, zipStream, folderOffset)
        Catch ex As Exception
            Throw
        Finally
            Log("Done creating zip")
            If zipStream IsNot Nothing Then
                Log("Closing zipStream")
                zipStream.IsStreamOwner = True
                zipStream.Close()
            Else
                Log("ZipStream was closed already.")
            End If
        End Try

    End Sub

    Private Sub CompressFolder(ByVal path As String, ByVal zipStream As SharpZipLib.Zip.ZipOutputStream, ByVal folderOffset As Integer)
        Dim files As String() = Directory.GetFiles(path)

        For Each filename As String In files
            Log(String.Format("Zipping file {0}", filename))
            Dim fi As New FileInfo(filename)

            Dim entryName As String = filename.Substring(folderOffset)
            entryName = SharpZipLib.Zip.ZipEntry.CleanName(entryName)
            Dim newEntry As New SharpZipLib.Zip.ZipEntry(entryName)

            newEntry.DateTime = fi.LastWriteTime
            newEntry.Size = fi.Length

            zipStream.PutNextEntry(newEntry)

            ' Zip the file in buffered chunks
            ' the "using" will close the stream even if an exception occurs
            Dim buffer As Byte() = New Byte(4095) {}
            Using streamReader As FileStream = File.OpenRead(filename)
                SharpZipLib.Core.StreamUtils.Copy(streamReader, zipStream, buffer)
            End Using

            zipStream.CloseEntry()
        Next

        For Each folder As String In Directory.GetDirectories(path)
            If SkipFolderForBackup(folder) Then Continue For
            Log(String.Format("Zipping folder {0}", folder))
            CompressFolder(folder, zipStream, folderOffset)
        Next

    End Sub

    Private Shared Function SkipFolderForBackup(ByVal path As String) As Boolean
        Dim toSkip = {"updates", "billpayupdates", "versions"}
        Return toSkip.Contains(System.IO.Path.GetFileNameWithoutExtension(path).ToLower)
    End Function


    ''' <summary>
    ''' Unzips a single file from a zip file
    ''' </summary>
    Public Sub UnzipFile(ByVal rootFolder As String, ByVal ZipEntry As SharpZipLib.Zip.ZipEntry, ByVal ZipFile As SharpZipLib.Zip.ZipFile)

        If ZipEntry.IsDirectory = False Then
            Dim fileName As String = ZipEntry.Name.Replace("/", Path.DirectorySeparatorChar)
            fileName = Path.GetFullPath(Path.Combine(rootFolder, fileName))
            Dim rootPath As String = Path.GetFullPath(rootFolder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            If Not fileName.StartsWith(rootPath, StringComparison.OrdinalIgnoreCase) Then
                Throw New IOException(String.Format("Zip entry {0} is outside the target folder.", ZipEntry.Name))
            End If
            Log(String.Format("Unzipping {0}", fileName))

            ' Create directory
            If Not Directory.Exists(Path.GetDirectoryName(fileName)) Then
                Dim folderPath As String = Path.GetDirectoryName(fileName)
                Log(String.Format("Creating folder {0}", folderPath))
                Directory.CreateDirectory(folderPath)
            End If

            Dim buffer As Byte() = New Byte(4095) {}
            ' 4K is optimum
            ' Unzip file in buffered chunks. This is just as fast as unpacking 
            ' to a buffer the full size of the file, but does not waste memory.
            ' The "using" will close the stream even if an exception occurs.
            Using streamWriter As FileStream = File.Create(fileName)
                Using streamReader As Stream = ZipFile.GetInputStream(ZipEntry)
                    SharpZipLib.Core.StreamUtils.Copy(streamReader, streamWriter, buffer)
                End Using
            End Using
        End If
    End Sub

    Public Shared Function RegisterAssembliesForCom(ByVal assemblyPath As String) As Boolean

        Dim rs As New RegistrationServices
        Dim a As [Assembly]
        a = [Assembly].LoadFrom(assemblyPath)
        'We should have a matching TLB in the directory already
        Dim registered As Boolean = rs.RegisterAssembly(a, AssemblyRegistrationFlags.SetCodeBase)

        Return registered
    End Function
End Class
