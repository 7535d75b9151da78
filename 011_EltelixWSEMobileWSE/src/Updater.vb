#Region " Namespaces "
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection


#End Region

''' <summary>
''' Manages updating the connector library.
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class Updater
    ''' <summary>
    ''' This name is both the embedded resource suffix for extraction and the file name compared
    ''' against the entry assembly, so both must match.
    ''' </summary>
    Private Const UpdaterExeName As String = "Eltelix.Mobile.Updater.exe"

    ''' <summary>
    ''' Outside code calls only the shared members. Instances are created here to receive status
    ''' events and to supply the namespace for resource lookup.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Starts the update process, and shuts down the currently running AppPools if necessary.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub StartUpdateProcess()
        ' Outside the updater, VerifyExecutable extracts and launches the updater and returns
        ' False, so this process does not also run the update.
        If Not VerifyExecutable() Then
            Return
        End If

        Dim options As New InstallOptions()
        options.Action = InstallOptions.ActionType.Update

        Dim instance As New Updater

        ' Attach the handlers before StartProcess so that status raised while it runs reaches
        ' them.
        AddHandler options.StatusComplete, AddressOf instance.StatusComplete
        AddHandler options.StatusChange, AddressOf instance.StatusChange
        options.StartProcess()
    End Sub

    ''' <summary>
    ''' Verifies that the updater executable does not exist in the Web Service Extension path
    ''' before attempting to copy it to the proper folder.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function VerifyExecutable() As Boolean
        ' The entry assembly, not this library, decides whether this process is the updater.
        Dim assemblyLocation As String = Assembly.GetEntryAssembly().Location

        ' Make sure we are not currently running within the Updater EXE. If we are,
        ' then we do not need to extract (and potentially overwrite) the executable.
        If Not String.Equals(Path.GetFileName(assemblyLocation), UpdaterExeName, StringComparison.CurrentCultureIgnoreCase) Then
            My.Application.Log.WriteEntry("Extracting updater executable.", TraceEventType.Information)
            ' force is True, so any existing copy beside the entry assembly is overwritten.
            Utility.ExtractBinaryResource(New Updater(), UpdaterExeName, True, Path.GetDirectoryName(assemblyLocation))
            ' The updater is started and not waited for.
            Process.Start(Path.GetDirectoryName(assemblyLocation) + Path.DirectorySeparatorChar + UpdaterExeName)
            Return False
        End If
        My.Application.Log.WriteEntry("Extracting updater executable.", TraceEventType.Information)
        Return True
    End Function

    Private Sub StatusChange(ByVal message As String)
        My.Application.Log.WriteEntry(message, TraceEventType.Information)
    End Sub

    Private Sub StatusComplete(ByVal message As String, ByVal isSuccessful As Boolean)
        If isSuccessful Then
            message = "Update installed successfully."
        Else
            message = "Update did not install successfully:" & vbCrLf & message
        End If
        My.Application.Log.WriteEntry(message, If(isSuccessful, TraceEventType.Information, TraceEventType.Error))
    End Sub

End Class
