Option Explicit On
Option Strict On

Imports System.IO
Imports System.Reflection

''' <summary>
''' Writes plain-text update progress to a file named update.log.
''' </summary>
Public Class UpdateLogger
    Private _logPath As String

    Public Sub New()
        ' The parameterless constructor places the log in the directory of the assembly containing
        ' this class.
        Dim assm As Assembly = Me.GetType().Assembly
        Dim curDir As String = Path.GetDirectoryName(assm.Location)
        _logPath = LogPath(curDir)
        Open()
    End Sub

    Public Sub New(ByVal path As String)
        _logPath = LogPath(path)
        Open()
    End Sub

    Public ReadOnly Property LogPath() As String
        Get
            Return _logPath
        End Get
    End Property

    ''' <summary>
    ''' Overloaded property that only builds the log file path for a given directory, without
    ''' touching the stored path.
    ''' </summary>
    Public ReadOnly Property LogPath(ByVal [Dir] As String) As String
        Get
            Return Path.Combine([Dir], "update.log")
        End Get
    End Property

    ''' <summary>
    ''' The StreamWriter is opened without append, so each call truncates the file. Every new logger
    ''' therefore starts a fresh log with this local-time header.
    ''' </summary>
    Public Sub Open()
        Dim now As DateTime = DateTime.Now
        Dim nowStr As String = String.Format("Web Services update log. {0} at {1}", now.ToLongDateString(), now.ToLongTimeString())

        Using sw As New StreamWriter(_logPath)
            sw.WriteLine(nowStr)
        End Using
    End Sub

    Public Sub WriteLine(ByVal str As String)
        ' Opens in append mode and closes after every line, so no file handle stays open between
        ' writes.
        Using sw As New StreamWriter(_logPath, True)
            sw.WriteLine(str)
        End Using
    End Sub
End Class
