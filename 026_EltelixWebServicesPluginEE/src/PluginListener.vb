' A trace listener that writes each message as one timestamped line appended to a file. Lines are
' indented by call depth, which is tracked from ":Enter" and ":Exit" markers in the messages.
' Write and WriteLine both go through LogMessage. Nothing is written unless the listener was built
' with a file path. A lazily created shared TraceSwitch decides which trace calls reach it, and
' the plugin listener interface also exposes that switch.
Option Strict On
Option Explicit On
Imports System.IO
Imports System.Text

Public Class PluginListener
    Inherits System.Diagnostics.TraceListener
    Implements EEWebServicesPluginHostBase.IWebServicesPluginListener

    Dim TraceFile As String = String.Empty
    Dim TraceEnabled As Boolean = False
    ''' <summary>
    ''' Current nesting depth; each level adds two spaces of indent.
    ''' </summary>
    Dim mLevel As Integer = 0

    Public Overrides Sub Write(ByVal Message As String)
        WriteLine(Message)
    End Sub

    Public Overrides Sub WriteLine(ByVal Message As String)
        LogMessage(Message)
    End Sub

    Public Sub New()
        MyBase.New("PluginListener")
    End Sub

    Public Sub New(ByVal sFile As String)

        MyBase.New("PluginListener")

        TraceFile = sFile
        TraceEnabled = True

        LogMessage("Starting Trace")

    End Sub

    Public Sub LogMessage(ByVal sMsg As String)
        Dim sTrace As String

        Try

            If TraceEnabled = True Then

                ' An exit decrements before formatting, so its line aligns with the matching enter
                ' line. The depth is clamped at zero when exits outnumber enters.
                If sMsg.Contains(":Exit") Then
                    mLevel -= 1
                    If mLevel < 0 Then
                        mLevel = 0
                    End If
                End If

                Dim XTrace As New StringBuilder

                XTrace.Append(Now & vbTab)
                XTrace.Append(" "c, mLevel * 2)
                XTrace.Append(sMsg.Replace(vbCrLf, " "))

                sTrace = XTrace.ToString
                XTrace = Nothing

                ' An enter increments after formatting, so the enter line stays at the outer
                ' depth. For example, Enter is written at 0 spaces, inner lines at 2, and Exit
                ' back at 0.
                If sMsg.Contains(":Enter") Then
                    mLevel += 1
                End If

                ' The file is reopened in append mode for every message. Any failure is swallowed
                ' by the empty Catch, so logging never raises to the caller.
                Using fs As New StreamWriter(TraceFile, True)
                    fs.WriteLine(sTrace)
                    fs.Close()
                End Using
            End If

        Catch x As Exception
        End Try
    End Sub

    Private Shared mPluginTrace As Diagnostics.TraceSwitch = Nothing
    Public Shared Function PluginTrace() As Diagnostics.TraceSwitch
        If mPluginTrace Is Nothing Then
            mPluginTrace = New Diagnostics.TraceSwitch("FunctionTraceSwitch", "FunctionTrace Module")
        End If
        Return mPluginTrace
    End Function

    Private Function PluginTrace1() As Diagnostics.TraceSwitch Implements EEWebServicesPluginHostBase.IWebServicesPluginListener.PluginTrace
        Return PluginTrace()
    End Function
End Class
