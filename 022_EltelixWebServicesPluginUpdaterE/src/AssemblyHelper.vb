Imports System.CodeDom.Compiler
Imports System.Diagnostics
Imports System.Runtime.InteropServices

Class AssemblyHelper
    Private Const REGSVR32 As String = "regsvr32"

    Friend Shared Function RegisterDotNetAssemblyForCOM(ByVal assemblyPath As String, ByVal setCodeBase As Boolean) As Boolean
        Return RegisterDotNetAssemblyForCOM(assemblyPath, setCodeBase, "")
    End Function

    ''' <summary>
    ''' Runs regasm from the runtime folder of this process. When that is the 64-bit framework
    ''' folder, the 32-bit regasm is run as well, so both registry views get the entries.
    ''' </summary>
    Friend Shared Function RegisterDotNetAssemblyForCOM(ByVal assemblyPath As String, ByVal setCodeBase As Boolean, ByVal tlbPath As String) As Boolean
        'This will use Microsoft's regasm.exe from the .NET Framework to both register the .NET Assembly and set it up for COM interop

        ' Create a process for regasm.exe
        Using p As New Process

            'RuntimeEnvironment.GetRuntimeDirectory is a static method of RuntimeEnvironment and it points to the .NET framework directory
            p.StartInfo.FileName = RuntimeEnvironment.GetRuntimeDirectory & "\regasm.exe"
            'Hide the regasm window.
            p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ' A non-empty path becomes the switch value: C:\x.tlb gives /tlb:"C:\x.tlb". An empty path
            ' leaves a plain /tlb.
            If (Len(tlbPath) > 0) Then
                tlbPath = ":" & Chr(34) & tlbPath & Chr(34)
            End If
            If (setCodeBase) Then
                'Setting regasm.exe parameters: 
                'tlb to generate Type Library Assembly (TLB) file. Being a COM Interop Type Library
                'If caller passes in a .tlb path, we will use it.
                'codebase to add the path to the Registry. Running from outside the GAC
                p.StartInfo.Arguments = $"""{assemblyPath}"" /tlb{tlbPath} /codebase"
            Else
                p.StartInfo.Arguments = $"""{assemblyPath}"" /tlb{tlbPath}"
            End If
            'Start the regasm process
            p.Start()
            'Wait for regasm.exe to exit
            p.WaitForExit()
            If p.ExitCode <> 0 Then Return False
            ' The second run reuses the same arguments with the 32-bit regasm, so 32-bit COM clients
            ' also see the registration.
            If (PathIsFramework64(p.StartInfo.FileName)) Then
                p.StartInfo.FileName = ConvertFramework64PathTo32(p.StartInfo.FileName)
                'Start the regasm process
                p.Start()
                'Wait for regasm.exe to exit
                p.WaitForExit()
            End If
            Return p.ExitCode = 0
        End Using
    End Function

    Private Shared Function ConvertFramework64PathTo32(ByVal framework64Path As String) As String
        ' For example, ...\Framework64\...\regasm.exe becomes ...\Framework\...\regasm.exe.
        Return framework64Path.Replace( _
            "\Framework64\", _
            "\Framework\")
    End Function

    Private Shared Function PathIsFramework64(ByVal path As String) As Boolean
        Return path.Contains("\Framework64\")
    End Function

    Public Shared Function RegisterCOMAssembly(ByVal assemblyPath As String) As Integer
        Return StartLocalProcessAndWait(REGSVR32, BuildRegSvr32Command(assemblyPath), ProcessWindowStyle.Hidden)
    End Function

    Private Shared Function BuildRegSvr32Command(ByVal assemblyPath As String, Optional ByVal unregister As Boolean = False) As String
        ' /s suppresses regsvr32's message boxes. With unregister the result is /u /s "C:\a.dll".
        Dim retVal As String = $"/s ""{assemblyPath}"""
        If unregister Then
            retVal = "/u " & retVal
        End If
        Return retVal
    End Function

    Public Shared Function StartLocalProcessAndWait( _
       ByVal fileName As String, _
       ByVal arguments As String, _
       Optional ByVal windowStyle As ProcessWindowStyle = ProcessWindowStyle.Normal) As Integer
        Using newProcess As New System.Diagnostics.Process
            newProcess.StartInfo.FileName = fileName
            newProcess.StartInfo.Arguments = arguments
            newProcess.StartInfo.WindowStyle = windowStyle
            ' CreateNoWindow only takes effect when UseShellExecute is False, so both are set for
            ' a hidden run.
            If windowStyle = ProcessWindowStyle.Hidden Then
                newProcess.StartInfo.CreateNoWindow = True
                newProcess.StartInfo.UseShellExecute = False
            End If
            newProcess.Start()
            newProcess.WaitForExit()
            ' The raw exit code is handed back and nothing here interprets it.
            Return newProcess.ExitCode
        End Using
    End Function
End Class
