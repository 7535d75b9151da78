' Moves data files to and from an SFTP server through the Rebex Sftp client, then writes a status
' semaphore for the remote file. Upload and Download store the file pair and operation in fields
' and pass Me as the progress client to Common.ShowProgressForm; StartProcess runs Transfer, which
' builds a fresh client, connects with stored or prompted credentials, moves the file and tears
' the client down in a Finally block. The m_ftp field is shared state: FindFile reuses it when
' Transfer has it open, but opens and closes its own connection when called from Exists or
' TimeStamp.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Rebex.IO
Imports Rebex.Net
Imports System.IO
Friend Partial Class FtpHandler
    Implements IBBProgressClient

#Region " Constants "
    Private Const DEFAULT_HOST As String = "sftp.example"
    ''' <summary>
    ''' Bounds the login re-prompts in Connect: retryCount runs 0, 1, 2, 3, so there are up to four
    ''' login attempts and three prompts before InvalidCredentialsException.
    ''' </summary>
    Private Const MaxRetryCount As Integer = 3
#End Region

#Region " Declarations "
    Private _sc As IBBSessionContext
    Private _app As Application
    Private _host As String = String.Empty
    Private _directory As String = String.Empty
    Private _remoteFile As String = String.Empty
    Private _localFile As String = String.Empty
    ''' <summary>
    ''' Selects what Transfer does. Unspecified makes Transfer a no-op and makes OnProgress ignore
    ''' events, and each public operation resets it in Finally.
    ''' </summary>
    Private _operation As FtpOperation
    ''' <summary>
    ''' Last percentage sent to the callback, so ItemProcessed fires only when the whole-number
    ''' percentage rises. StartProcess resets it for each run.
    ''' </summary>
    Private _previousPercentage As Integer = 0
    Private _cb As IBBProcessCallback
    ''' <summary>
    ''' Nothing between operations. FindFile tests for Nothing to decide whether it must open and
    ''' close its own connection.
    ''' </summary>
    Private WithEvents m_ftp As Sftp
#End Region

#Region " Enums "
    Private Enum FtpOperation
        Unspecified
        Upload
        Download
        Semaphore
    End Enum

    Public Enum SemaphoreFlag
        UploadComplete
        Canceled
        DownloadComplete
        ImportComplete
    End Enum
#End Region

#Region " Publics "
    ''' <summary>
    ''' Host and directory are read from the registry once, here, so later registry changes need a
    ''' new instance.
    ''' </summary>
    Public Sub New(ByVal sc As IBBSessionContext)
        _sc = sc
        _host = GetHost()
        _directory = GetDirectory()
        _operation = FtpOperation.Unspecified
    End Sub

    ''' <summary>
    ''' False both when no remote name matches and when FindFile swallowed a non-credential error.
    ''' </summary>
    Public Function Exists(ByVal remoteFile As String) As Boolean
        Return Not FindFile(remoteFile) Is Nothing
    End Function

    Public Sub Download(ByVal remoteFile As String, ByVal localFile As String)
        _remoteFile = remoteFile
        _localFile = localFile
        _operation = FtpOperation.Download
        Try
            ' A False result becomes ProcessCanceledException. The semaphore is therefore written
            ' only after a completed run, because Transfer swallows the cancellation thrown by
            ' OnProgress.
            If Common.ShowProgressForm(_sc, Me, "Download Data File", "Downloading data file...", True) Then
                ' _remoteFile may by now hold the actual matched name that Transfer found on the
                ' server, not the name the caller passed.
                PutSemaphore(_remoteFile, SemaphoreFlag.DownloadComplete)
            Else
                Throw (New Common.ProcessCanceledException())
            End If
        Finally
            _operation = FtpOperation.Unspecified
        End Try
    End Sub

    Public ReadOnly Property Host() As String
        Get
            ' GetHost strips the scheme for Sftp.Connect, so it is added back here for display.
            Return "sftp://" & _host
        End Get
    End Property

    Public ReadOnly Property Directory() As String
        Get
            Return _directory
        End Get
    End Property

    ''' <summary>
    ''' Maps the flag to the status text written by the string overload. A value outside the four
    ''' cases leaves the text empty.
    ''' </summary>
    Public Overloads Sub PutSemaphore(ByVal fileName As String, ByVal flag As SemaphoreFlag)
        Dim value As String = ""
        Select Case flag
            Case SemaphoreFlag.Canceled
                value = "CANCELED"
            Case SemaphoreFlag.DownloadComplete
                value = "DOWNLOADED"
            Case SemaphoreFlag.ImportComplete
                value = "FINISHED"
            Case SemaphoreFlag.UploadComplete
                value = "UPLOADED"
        End Select
        PutSemaphore(fileName, value)
    End Sub

    ''' <summary>
    ''' Returns the default Date value when no matching remote file is found.
    ''' </summary>
    Public Function TimeStamp(ByVal remoteFile As String) As Date
        Dim Value As Date
        Dim item As SftpItem = FindFile(remoteFile)
        If Not item Is Nothing Then
            Value = item.CreationTime
        End If
        Return Value
    End Function

#End Region

    ''' <summary>
    ''' Connects and logs in only to prove that the credentials and host work. Missing credentials
    ''' surface as a cancellation rather than an error.
    ''' </summary>
    Public Sub TestConnection()
        Try
            InitializeFtp()
            Try
                Connect()
            Catch ex As Common.NoCredentialsException
                Throw New Common.ProcessCanceledException()
            End Try
            m_ftp.TransferType = SftpTransferType.Ascii
        Finally
            Try
                m_ftp.Disconnect()
                m_ftp.Dispose()
            Catch ex As Exception
            Finally
                ' Cleared even if Disconnect or Dispose threw, so a later FindFile opens its own
                ' connection.
                m_ftp = Nothing
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Uploads a tiny temp file by calling Transfer directly with no progress form. The Semaphore
    ''' operation keeps OnProgress from touching the unset callback.
    ''' </summary>
    Public Sub TestTransfer()
        Dim failure As Exception = Nothing
        Try
            Dim pingFile As New FileStream(Path.GetTempPath & "PING.sem", FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
            Dim sw As New StreamWriter(pingFile)

            sw.Write("PING")
            sw.Close()
            pingFile.Close()

            _operation = FtpOperation.Semaphore
            _localFile = Path.GetTempPath & "PING.sem"
            _remoteFile = "PING.sem"
            Transfer()
        Catch ex As Exception
            ' Captured rather than thrown so the operation reset and temp-file cleanup run first,
            ' then rethrown below.
            failure = ex
        Finally
            _operation = FtpOperation.Unspecified
            Try
                Kill(Path.GetTempPath & "PING.sem")
            Catch ex As Exception

            End Try

            If Not failure Is Nothing Then
                Throw failure
            End If
        End Try
    End Sub

    Public Sub Upload(ByVal localFile As String, ByVal remoteFile As String)
        _localFile = localFile
        _remoteFile = remoteFile
        _operation = FtpOperation.Upload
        Try
            If Common.ShowProgressForm(_sc, Me, "Upload Data File", "Uploading data file...", True) Then
                PutSemaphore(_remoteFile, SemaphoreFlag.UploadComplete)
            Else
                Throw New Common.ProcessCanceledException()
            End If
        Finally
            _operation = FtpOperation.Unspecified
        End Try
    End Sub

    Public Sub ReleaseUnmanagedResources()
        _cb = Nothing
        _sc = Nothing
    End Sub

#Region " Interface "
    ''' <summary>
    ''' A hundred items, matching the 0 to 100 percentages that OnProgress reports.
    ''' </summary>
    Private Function CalculateNumberofItems() As Integer Implements IBBProgressClient.CalculateNumberofItems
        Return 100
    End Function

    Private Sub CancelQuery(ByRef bResumeProcess As Boolean) Implements IBBProgressClient.CancelQuery
        Common.CancelQuery(_sc, bResumeProcess)
    End Sub

    ''' <summary>
    ''' Stores the callback that OnProgress reports to.
    ''' </summary>
    Private Sub StartProcess(ByVal oProgressForm As IBBProcessCallback) Implements IBBProgressClient.StartProcess
        _cb = oProgressForm
        _previousPercentage = 0
        Transfer()
    End Sub
#End Region

#Region " Privates "
    Private Sub Connect()
        Connect(0)
    End Sub

    ''' <summary>
    ''' Credentials come from the property bag or a prompt, and cancelling the prompt raises
    ''' NoCredentialsException. A failed login shows the credentials form flagged invalid,
    ''' disconnects and recurses with retryCount + 1.
    ''' </summary>
    Private Sub Connect(ByVal retryCount As Integer)

        Dim userName As String = String.Empty
        Dim password As String = String.Empty

        If GetUserNameAndPassword(userName, password) Then
            m_ftp.Connect(_host)
            ' Set after Connect, so it governs the login and later calls.
            m_ftp.Timeout = 30000 '30 sec

            Try
                m_ftp.Login(userName, password)
            Catch ex As Exception
                If retryCount < MaxRetryCount Then
                    Using pb As New CDHCPropertyBag(_sc)
                        Using form As New FtpCredentialsForm(_sc, pb)
                            form.InvalidPassword = True
                            form.ShowDialog()
                            If (form.DialogResult = DialogResult.Cancel) Then
                                Throw New Common.InvalidCredentialsException
                            End If
                        End Using
                    End Using
                    ' The recursive call connects again on the same client, so the failed session
                    ' is closed first.
                    m_ftp.Disconnect()
                    Connect(retryCount + 1)
                    ' Returns so the directory change runs once, in the call whose login
                    ' succeeded.
                    Return
                Else
                    Throw New Common.InvalidCredentialsException
                End If
            End Try

            If _directory.Length > 0 Then
                m_ftp.ChangeDirectory(_directory)
            End If
        Else
            Throw New Common.NoCredentialsException()
        End If
    End Sub

    Private Sub InitializeFtp()
        m_ftp = New Sftp()
        AddHandler m_ftp.TransferProgressChanged, AddressOf OnProgress
    End Sub

    ''' <summary>
    ''' Lists "*.&lt;filter&gt;" in the current directory and returns the first item whose name is
    ''' longer than the name part and starts with it, ignoring case. For example, with name part
    ''' "ABC", "abc1.txt" matches, while "XABC.txt" and a file named exactly "ABC" do not.
    ''' </summary>
    Private Function FindFile(ByVal remoteFile As String) As SftpItem
        Dim found As Boolean = False
        Dim filenamePart As String = ""
        Dim filterPart As String = ""
        Dim item As SftpItem = Nothing
        Dim disconnect As Boolean = False

        Common.ParseFilename(remoteFile, filenamePart, filterPart)

        ' Or evaluates both sides. An empty part returns Nothing without any connection.
        If filenamePart.Length = 0 Or filterPart.Length = 0 Then
            Return Nothing
        End If

        Try
            If m_ftp Is Nothing Then
                disconnect = True
                InitializeFtp()
                Connect()
            End If
            m_ftp.TransferType = SftpTransferType.Ascii
            Dim items As SftpItemCollection = m_ftp.GetItems("*." & filterPart, TraversalMode.MatchFilesShallow)

            If items.Count > 0 Then
                ' The For Each overwrites item, so after a loop with no match it holds the last
                ' item. The found flag is what decides the result.
                For Each item In items
                    If item.Name.Length > filenamePart.Length Then
                        If item.Name.Substring(0, filenamePart.Length).ToLower = filenamePart.ToLower Then
                            found = True
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Common.NoCredentialsException
            Throw
        Catch ex As Common.InvalidCredentialsException
            Throw
        Catch ex As Exception
            ' Only traced, so callers see Nothing, the same as a missing file.
            Trace.WriteLine(ex.Message)
        Finally
            If disconnect Then
                Try
                    m_ftp.Disconnect()
                    m_ftp.Dispose()
                Catch ex As Exception

                Finally
                    m_ftp = Nothing
                End Try
            End If
        End Try

        If found Then
            Return item
        Else
            Return Nothing
        End If
    End Function

    Private Function GetHost() As String
        Const KEY As String = "DESFTPURL"
        Const SUBKEY As String = "Software\Eltelix\Raisers Edge\7.0"
        Const ROOT As Microsoft.Win32.RegistryHive = Microsoft.Win32.RegistryHive.LocalMachine
        Dim value As String = Common.GetRegistryValue(ROOT, SUBKEY, KEY, "")
        If value.Length = 0 Then
            value = DEFAULT_HOST
        Else
            If value.Length >= 7 AndAlso value.Substring(0, 7).ToLower = "sftp://" Then
                '0123456
                'sftp://
                value = value.Substring(7)
            End If
        End If
        Return value
    End Function

    Private Function GetDirectory() As String
        Const KEY As String = "DESFTPDIRECTORY"
        Const SUBKEY As String = "Software\Eltelix\Raisers Edge\7.0"
        Const ROOT As Microsoft.Win32.RegistryHive = Microsoft.Win32.RegistryHive.LocalMachine
        Dim value As String = Common.GetRegistryValue(ROOT, SUBKEY, KEY, "")
        Return If(value.Length = 0, String.Empty, value)
    End Function

    ''' <summary>
    ''' Prompts only when the bag lacks a user name or password. The bag is read again after the
    ''' form, which was given the same bag. The user name is trimmed and the password is not.
    ''' </summary>
    Private Function GetUserNameAndPassword(ByRef userName As String, ByRef password As String) As Boolean
        Using pb As New CDHCPropertyBag(_sc)
            If String.IsNullOrEmpty(pb.Username) OrElse String.IsNullOrEmpty(pb.Password) Then
                Using form As New FtpCredentialsForm(_sc, pb)
                    form.ShowDialog()
                    If (form.DialogResult = DialogResult.Cancel) Then
                        Return False
                    End If
                End Using
            End If
            userName = Trim(pb.Username)
            password = pb.Password
            Return True
        End Using
    End Function

    ''' <summary>
    ''' Each stage sets errorMessage before it runs, so a wrapped failure names the stage that
    ''' failed. Credential exceptions are rethrown unwrapped so callers can catch their types.
    ''' </summary>
    Private Sub Transfer()
        If _operation <> FtpOperation.Unspecified Then
            Dim errorMessage As String = String.Empty
            Try
                InitializeFtp()

                errorMessage = "Unable to connect to host:"
                Connect()
                m_ftp.TransferType = SftpTransferType.Ascii
                If _operation = FtpOperation.Upload Or _operation = FtpOperation.Semaphore Then
                    errorMessage = "Unable to upload file:"
                    ' The transfers themselves run in Binary mode, overriding the Ascii set above.
                    m_ftp.TransferType = SftpTransferType.Binary
                    m_ftp.PutFile(_localFile, _remoteFile)
                Else
                    errorMessage = "Unable to retrieve file information:"
                    ' m_ftp is open here, so FindFile reuses this connection instead of opening a
                    ' second one.
                    Dim item As SftpItem = FindFile(_remoteFile)
                    If Not item Is Nothing Then
                        ' The server's actual name replaces the requested one. The download, and
                        ' the semaphore that Download writes afterwards, both use it.
                        _remoteFile = item.Name
                        errorMessage = "Unable to download file:"
                        m_ftp.TransferType = SftpTransferType.Binary
                        m_ftp.GetFile(_remoteFile, _localFile)
                    Else
                        Throw New FileNotFoundException("Remote file not found", _remoteFile)
                    End If
                End If
            Catch ex As Common.ProcessCanceledException

            Catch ex As Common.NoCredentialsException
                Throw
            Catch ex As Common.InvalidCredentialsException
                Throw
            Catch ex As Exception
                Throw New Exception(errorMessage & vbNewLine & ex.Message, ex)
            Finally
                ' Every run ends with m_ftp disposed and cleared, so the next Transfer starts from
                ' InitializeFtp.
                Try
                    m_ftp.Disconnect()
                    m_ftp.Dispose()
                Catch ex As Exception

                Finally
                    m_ftp = Nothing
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only Upload and Download report progress. The ratio is floating-point and is rounded on
    ''' conversion to Integer: 1 of 3 bytes gives 33.3, which becomes 33.
    ''' </summary>
    Private Sub OnProgress(ByVal sender As Object, ByVal e As SftpTransferProgressChangedEventArgs)
        If _operation = FtpOperation.Upload Or _operation = FtpOperation.Download Then
            Dim percentage As Integer = (e.BytesTransferred / e.BytesTotal) * 100
            If percentage > _previousPercentage Then
                _previousPercentage = percentage
                Dim cancel As Boolean
                _cb.ItemProcessed(percentage, cancel)
                ' Lets the progress form process its messages, such as a cancel click, during the
                ' transfer.
                Application.DoEvents()
                If cancel Then
                    ' Thrown from inside the client's event. Transfer catches it silently, which
                    ' ends the transfer.
                    Throw (New Common.ProcessCanceledException())
                End If
            End If
        End If
    End Sub

#End Region

End Class
