' Wraps two zip components to pack an interchange data file and its auxiliary files into one
' encrypted archive, and to unpack them again. Each public operation records which operation is
' pending in _currentFunction and then shows a progress form with this object as its client.
' StartProcess dispatches on that field to the private worker. Component events report percentages
' through the progress callback and poll for cancellation. Message callbacks store error text in
' _error, which takes priority over the translated error code when the worker throws. After the
' form closes, the field is reset and failures or a cancel are rethrown to the caller.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports DZACTXLib
Imports DUZACTXLib

''' <summary>
''' Handles the compression and decompression of interchange files.
''' </summary>
''' <remarks></remarks>
Class ZipHandler
    Implements Eltelix.PIA.RE7.BBInterfaces.IBBProgressClient

#Region "Member Variables"

    Private _sc As IBBSessionContext
    Private _app As Application
    Private _fileName As String
    Private _fileNames() As String
    Private _destinationPath As String
    Private _destinationName As String
    ''' <summary>
    ''' Which operation StartProcess should run. It is Unspecified whenever no public operation is
    ''' in progress.
    ''' </summary>
    Private _currentFunction As ZipOperation
    ''' <summary>
    ''' Highest progress value sent so far. Only larger values are forwarded, so the progress bar
    ''' never moves backwards.
    ''' </summary>
    Private _previousPercentage As Integer
    Private _auxiliaryFileCount As Integer
    Private _currentAuxiliaryFile As Integer
    ''' <summary>
    ''' Full paths of the auxiliary files extracted so far, filled in the order the archive lists
    ''' them.
    ''' </summary>
    Private _auxiliaryFilesExtracted() As String
    Private _cb As IBBProcessCallback
    ''' <summary>
    ''' Error text set by the message callbacks. It is cleared before each operation so that stale
    ''' text is not reported.
    ''' </summary>
    Private _error As String = ""
    Private _canceled As Boolean = False
    ''' <summary>
    ''' Declared WithEvents, so assigning a new control instance connects the status and message
    ''' handlers below before the action runs.
    ''' </summary>
    Private WithEvents m_zip As dzactxctrl
    Private WithEvents m_unzip As duzactxctrl

#End Region

#Region "Subs and Functions"
    ''' <summary>
    ''' The default constructor for the ZipHandler object
    ''' </summary>
    ''' <param name="sc"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sc As IBBSessionContext)
        _sc = sc
        _currentFunction = ZipOperation.Unspecified
    End Sub
    ''' <summary>
    ''' Returns the number of items contained in the specified data file
    ''' </summary>
    ''' <param name="file">the file to be examined</param>
    ''' <returns>The number of items contained in the specified data file</returns>
    ''' <remarks></remarks>
    Default ReadOnly Property FilesInArchive(ByVal file As String) As Integer
        Get
            Dim result As Integer = 0
            _error = ""

            ' A fresh control instance is used for each count. Reassigning it hooks up the message
            ' handler, which can fill _error while the count runs.
            m_unzip = New duzactxctrlClass

            Dim ec As UnzipErrorCode

            With m_unzip
                .DecryptFlag = True
                .DecryptCode = Authorization()
                .AllQuiet = True
                .MessageCallbackFlag = True
                .ZipFile = file
                ' Setting ActionDZ runs the action, and ErrorCode is read afterwards to see the
                ' result.
                .ActionDZ = UnzipAction.UNZIP_COUNTALLZIPMEMBERS

                ec = .ErrorCode

                If ec = UnzipErrorCode.UE_OK Then
                    result = .ReturnCount
                End If
            End With

            m_unzip = Nothing

            If ec <> UnzipErrorCode.UE_OK Then

                ' Text captured by the message callback wins. The translated code is used only
                ' when no callback supplied any text.
                If _error.Length = 0 Then _error = TranslateUnzipErrorCode(ec)

                If _error.Length > 0 Then
                    Throw New Exception("Unable to count files in archive: " & _error)
                Else
                    Throw New Exception("Unable to count files in archive: unknown exception occurred")
                End If
            End If

            Return result

        End Get
    End Property
    ''' <summary>
    ''' Compresses and encrypts the specified list of files.
    ''' </summary>
    ''' <param name="files">A list of file names to be compressed and encrypted.</param>
    ''' <remarks>The data file is expected to be specified in the first array position.</remarks>
    Public Sub Compress(ByVal files() As String)

        ' Must be set before the progress form is shown, because StartProcess chooses the worker
        ' from this field.
        _currentFunction = ZipOperation.Compress

        _fileNames = files
        ' The first entry is the data file. The archive path is derived from it with a ".zip"
        ' extension.
        _fileName = files(0)

        Dim ex As Exception = Nothing

        Try
            Common.ShowProgressForm(_sc, Me, "Compress and Encrypt Data File", _
                                    "Compressing and encrypting data file...", True)

        Catch ex1 As Exception
            ex = ex1
        Finally
            ' Reset in Finally so that a later StartProcess cannot rerun this operation. Errors
            ' take precedence over a cancel when deciding what to throw.
            _currentFunction = ZipOperation.Unspecified
            If Not ex Is Nothing Then
                Throw New Exception("Unable to compress file:" & ControlChars.CrLf & ex.Message, ex)
            ElseIf _canceled Then
                Throw New Common.ProcessCanceledException()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Decrypts and decompresses the auxiliary interchange files that are found within the specified
    ''' data file.
    ''' </summary>
    ''' <param name="file">The data file whose contents are to be decrypted and decompressed.</param>
    ''' <param name="destinationPath">The path where the auxiliary files are to be stored after decrypting and
    ''' decompressing.</param>
    ''' <returns>An array of file names that correspond to the auxiliary data files that were extracted from
    ''' the data file.</returns>
    ''' <remarks></remarks>
    Public Function DecompressAuxiliary(ByVal file As String, ByVal destinationPath As String) As String()
        _currentFunction = ZipOperation.DecompressAuxiliary

        _fileName = file
        _destinationPath = destinationPath
        ' One archive member is the data (.txt) file, which is not extracted here, so one is
        ' subtracted from the total. For example, 4 members give 3 auxiliary files and ReDim(2),
        ' which creates slots 0 to 2.
        _auxiliaryFileCount = Me.FilesInArchive(file) - 1
        ReDim _auxiliaryFilesExtracted(_auxiliaryFileCount - 1)

        Dim ex As Exception = Nothing

        Try
            Common.ShowProgressForm(_sc, Me, "Decompress and Decrypt Auxiliary Files", _
                                    "Decompressing and decrypting auxiliary files...", True)


        Catch ex1 As Exception
            ex = ex1
        Finally
            _currentFunction = ZipOperation.Unspecified
            If Not ex Is Nothing Then
                Throw New Exception("Unable to decompress auxiliary files:" & ControlChars.CrLf & ex.Message, ex)
            ElseIf _canceled Then
                Throw New Common.ProcessCanceledException()
            End If
        End Try

        ' Returned only when neither an error nor a cancel was thrown from the Finally block.
        Return _auxiliaryFilesExtracted
    End Function
    ''' <summary>
    ''' Decrypts and decompresses the data interchange file that is stored in the specified data file.
    ''' </summary>
    ''' <param name="file">The data file whose contents are to be decrypted and decompressed.</param>
    ''' <param name="destinationPath">The path where the data file content is to be stored after decrypting and
    ''' decompressing.</param>
    ''' <param name="destinationName">The name assigned to the data file content once it has been decrypted and
    ''' decompressed.</param>
    ''' <remarks></remarks>
    Public Sub DecompressData(ByVal file As String, ByVal destinationPath As String, ByVal destinationName As String)
        _currentFunction = ZipOperation.DecompressData

        _fileName = file
        _destinationPath = destinationPath
        _destinationName = destinationName

        Dim ex As Exception = Nothing

        Try
            Common.ShowProgressForm(_sc, Me, "Decompress and decrypt Data File", _
                                    "Decompressing and decrypting data file...", True)

        Catch ex1 As Exception
            ex = ex1
        Finally
            _currentFunction = ZipOperation.Unspecified
            If Not ex Is Nothing Then
                Throw New Exception("Unable to decompress file:" & ControlChars.CrLf & ex.Message, ex)
            ElseIf _canceled Then
                Throw New Common.ProcessCanceledException()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Release any unmanaged resources
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReleaseUnmanagedResources()
        ' The control instances are already dropped after each action. This also releases the
        ' progress callback and the session context.
        m_zip = Nothing
        m_unzip = Nothing
        _cb = Nothing
        _sc = Nothing

    End Sub

    Private Function IBBProgressClient_CalculateNumberofItems() As Integer _
    Implements IBBProgressClient.CalculateNumberofItems
        ' Auxiliary progress counts 100 units per file, matching the offset added in
        ' m_unzip_UnZipMinorStatus. For example, 3 files give a total of 300.
        If _currentFunction = ZipOperation.DecompressAuxiliary Then
            Return 100 * _auxiliaryFileCount
        Else
            Return 100
        End If

    End Function

    Private Sub IBBProgressClient_CancelQuery(ByRef bResumeProcess As Boolean) Implements IBBProgressClient.CancelQuery
        Common.CancelQuery(_sc, bResumeProcess)
    End Sub

    Private Sub IBBProgressClient_StartProcess(ByVal oProgressForm As IBBProcessCallback) Implements IBBProgressClient.StartProcess
        ' Resets the per-run state so that a previous run's cancel, error or progress value does
        ' not carry over.
        _cb = oProgressForm
        _previousPercentage = 0
        _canceled = False
        _error = ""

        ' Unspecified runs nothing.
        Select Case _currentFunction
            Case ZipOperation.Compress
                CompressFiles()
            Case ZipOperation.DecompressData
                DecompressDataFile(_destinationPath, _destinationName)
            Case ZipOperation.DecompressAuxiliary
                DecompressAuxiliaryFiles(_destinationPath)
        End Select

    End Sub

    Private Function Authorization() As String
        Dim chAuthorization1() As Char = "<ENCRYPTION_CODE_PART_2>".ToCharArray()
        Dim chAuthorization2() As Char = "<ENCRYPTION_CODE_PART_1>".ToCharArray()

        ' The result is the second literal reversed followed by the first literal unchanged. The
        ' same code is used for encryption and decryption, so both sides must keep this exact
        ' composition.
        Return StrReverse(New String(chAuthorization2)) & New String(chAuthorization1)

    End Function
    ''' <summary>
    ''' Compresses and encrypts the specified list of files.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CompressFiles()

        Dim compress As Boolean = False
        Dim zipFile As System.IO.FileInfo = New System.IO.FileInfo(Common.ChangeExtension(_fileName, ".zip"))

        Try
            ' An existing archive is removed first, so that ZIP_ADD builds a new archive from only
            ' the listed files.
            If zipFile.Exists Then zipFile.Delete()

            compress = True

        Catch ex As Exception
            Trace.WriteLine(ex.Message)
            Throw New Exception("Unable to prepare zip file: " & ex.Message, ex)
        End Try

        If compress Then
            m_zip = New dzactxctrlClass

            Dim ec As ZipErrorCode

            With m_zip
                .EncryptFlag = True
                .EncryptCode = Authorization()

                ' NoDirectoryNamesFlag stores bare file names. The decompress routines rely on
                ' this when they join the destination path with the member name.
                .CompressionFactor = 6
                .NoDirectoryNamesFlag = True
                .MajorStatusFlag = False
                ' Minor status events drive m_zip_ZipMinorStatus. ZSO_MINORCANCEL below lets that
                ' handler abort the run by setting Cancel.
                .MinorStatusFlag = True
                .MessageCallbackFlag = True

                'assemble the list of files to be compressed
                Dim files As String = ""

                ' Each name goes through Common.Quote and the names are joined with single spaces,
                ' so paths containing spaces stay intact in ItemList.
                For i As Integer = 0 To _fileNames.Length - 1
                    If files.Length > 0 Then files &= " "
                    files &= Common.Quote(_fileNames(i))
                Next

                .ItemList = files
                .ZIPFile = zipFile.FullName

                .AllQuiet = True
                .ZipSubOptions = ZipSubOption.ZSO_MINORCANCEL
                .ActionDZ = ZipAction.ZIP_ADD

                ec = .ErrorCode
            End With

            m_zip = Nothing

            ' A cancel also makes the component return an error code. That code is ignored here,
            ' and Compress reports the cancel instead.
            If Not _canceled Then
                If ec <> ZipErrorCode.ZE_OK Then

                    If _error.Length = 0 Then _error = TranslateZipErrorCode(ec)

                    If _error.Length > 0 Then
                        Throw New Exception("Unable to compress files: " & _error)
                    Else
                        Throw New Exception("Unable to compress files: unknown exception occurred")
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Decompress and decrypt the auxiliary files that are found within the specified data file.
    ''' </summary>
    ''' <param name="path">The path where the decompressed auxiliary files are to be stored</param>
    ''' <remarks></remarks>
    Private Sub DecompressAuxiliaryFiles(ByVal path As String)

        m_unzip = New duzactxctrlClass

        Dim ec As UnzipErrorCode
        Dim name As String = ""

        With m_unzip
            .DecryptFlag = True
            .DecryptCode = Authorization()
            .AllQuiet = True
            .MessageCallbackFlag = True
            .ZipFile = _fileName
            ' The count is run first, and its error code gates the member enumeration that
            ' follows.
            .ActionDZ = UnzipAction.UNZIP_COUNTALLZIPMEMBERS

            ec = .ErrorCode

            If ec = UnzipErrorCode.UE_OK Then
                _currentAuxiliaryFile = 0
                ' The loop ends on the first non-OK code, which is normally UE_EOF after the last
                ' member, or an error from an extraction.
                Do While ec = UnzipErrorCode.UE_OK

                    .ActionDZ = UnzipAction.UNZIP_GETNEXTZIPINFO
                    ec = .ErrorCode

                    If ec = UnzipErrorCode.UE_OK Then
                        name = .zi_FileName

                        ' The comparison ignores case, so "DATA.TXT" is skipped as well. Each
                        ' other member is extracted on its own through Filespec.
                        If Not name.ToLower.EndsWith(".txt") Then 'extract all but the .txt file

                            .Filespec = name
                            .Destination = Common.Quote(path)
                            .MajorStatusFlag = False
                            .MinorStatusFlag = True
                            .OverwriteFlag = True
                            .UnZipSubOptions = UnzipSubOption.USO_MINORCANCEL
                            .ActionDZ = UnzipAction.UNZIP_EXTRACT

                            ec = .ErrorCode

                            ' The backslash is added only if the path lacks one. For example,
                            ' "out" and "a.bin" give "out\a.bin", and "out\" gives the same
                            ' result.
                            _auxiliaryFilesExtracted(_currentAuxiliaryFile) = _
                                path & CStr(IIf(path.EndsWith("\"), "", "\")) & name

                            ' Incremented after the extraction, so during extraction it still
                            ' holds the current file's index for the progress offset.
                            _currentAuxiliaryFile += 1

                        End If
                    End If

                Loop

                ' End of archive counts as success only when the number of files extracted equals
                ' the expected count. For example, an archive with two .txt members leaves one
                ' slot unfilled, so UE_EOF stays and is reported as an error.
                If ec = UnzipErrorCode.UE_EOF And _
                            _currentAuxiliaryFile = _auxiliaryFileCount Then
                    ec = UnzipErrorCode.UE_OK
                End If
            End If
        End With

        m_unzip = Nothing

        If Not _canceled Then
            If ec <> UnzipErrorCode.UE_OK Then

                If _error.Length = 0 Then _error = TranslateUnzipErrorCode(ec)

                If _error.Length > 0 Then
                    Throw New Exception("Unable to decompress file: " & _error)
                Else
                    Throw New Exception("Unable to decompress file: unknown exception occurred")
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Decrypt and Decompress the data file.
    ''' </summary>
    ''' <param name="path">The path where the decrypted and decompressed data file is to
    ''' be stored</param>
    ''' <param name="name">The name the decrypted and decompressed data file is to be
    ''' given.</param>
    ''' <remarks></remarks>
    Private Sub DecompressDataFile(ByVal path As String, ByVal name As String)

        m_unzip = New duzactxctrlClass

        Dim ec As UnzipErrorCode
        Dim fileName As String = ""

        With m_unzip
            .DecryptFlag = True
            .DecryptCode = Authorization()
            .AllQuiet = True
            .MessageCallbackFlag = True
            .ZipFile = _fileName
            .ActionDZ = UnzipAction.UNZIP_COUNTALLZIPMEMBERS

            ec = .ErrorCode

            If ec = UnzipErrorCode.UE_OK Then
                ' Scans the members until the first name ending in ".txt", ignoring case. If no
                ' member matches, the scan ends on a non-OK code and nothing is extracted.
                Do While ec = UnzipErrorCode.UE_OK And Not fileName.ToLower.EndsWith(".txt")
                    .ActionDZ = UnzipAction.UNZIP_GETNEXTZIPINFO
                    ec = .ErrorCode
                    If ec = UnzipErrorCode.UE_OK Then fileName = .zi_FileName
                Loop

            End If

            If ec = UnzipErrorCode.UE_OK Then

                .Filespec = fileName
                .Destination = Common.Quote(path)
                .MajorStatusFlag = False
                .MinorStatusFlag = True
                .OverwriteFlag = True
                .UnZipSubOptions = UnzipSubOption.USO_MINORCANCEL
                .ActionDZ = UnzipAction.UNZIP_EXTRACT

                ec = .ErrorCode

            End If

        End With

        m_unzip = Nothing

        If Not _canceled Then
            If ec = UnzipErrorCode.UE_OK Then
                ' The comparison is case-sensitive. For example, member "x.txt" with name
                ' "data.txt" renames "out\x.txt" to "out\data.txt".
                If fileName <> name Then
                    Rename(path & CStr(IIf(path.EndsWith("\"), "", "\")) & fileName, _
                           path & CStr(IIf(path.EndsWith("\"), "", "\")) & name)
                End If
            Else

                If _error.Length = 0 Then _error = TranslateUnzipErrorCode(ec)

                If _error.Length > 0 Then
                    Throw New Exception("Unable to decompress file: " & _error)
                Else
                    Throw New Exception("Unable to decompress file: unknown exception occurred")
                End If
            End If
        End If

    End Sub

    Private Sub m_zip_ZipMinorStatus(ByRef ItemName As String, ByRef Percent As Integer, _
                                    ByRef Cancel As Integer) _
        Handles m_zip.ZipMinorStatus

        If Not _canceled Then
            ' The component can repeat the same percentage. Only increases are forwarded, which
            ' limits the callbacks to the form.
            If Percent > _previousPercentage Then
                _previousPercentage = Percent
                ' The callback can set _canceled. DoEvents lets the form process a cancel click
                ' before the flag is checked.
                _cb.ItemProcessed(Percent, _canceled)
                Application.DoEvents()
                If _canceled Then
                    ' A nonzero Cancel asks the component to stop. This works because
                    ' ZSO_MINORCANCEL was set.
                    Cancel = 1
                End If
            End If
        End If
    End Sub

    Private Sub m_zip_ZipMessageCallback(ByRef MsgID As Integer, ByRef mbType As Integer, _
                                        ByRef p1 As Integer, ByRef p2 As Integer, _
                                        ByRef sz1 As String, ByRef sz2 As String, ByRef rc As Integer) _
        Handles m_zip.ZipMessageCallback

        ' Each handled error stores text in _error and answers IDCANCEL. Codes not listed leave rc
        ' at the enum's default value.
        Dim code As ZipMessageCode = MsgID
        Dim response As ZipUnzipReturnCode

        Select Case code
            Case ZipMessageCode.ZMC_OPENZIPFILE_ERROR_UNSPECIFIED
                _error = "Unable to compress file: " & _
                "Unspecified error opening zip file."
                response = ZipUnzipReturnCode.IDCANCEL
            Case ZipMessageCode.ZMC_READ_ERROR
                _error = "Unable to compress file: " & _
                "Unspecified error reading zip file."
                response = ZipUnzipReturnCode.IDCANCEL
            Case ZipMessageCode.ZMC_WRITE_ERROR_UNSPECIFIED
                _error = "Unable to compress file: " & _
                "Unspecified error writing to zip file."
                response = ZipUnzipReturnCode.IDCANCEL
            Case ZipMessageCode.ZMC_ERROR
                _error = "Unable to compress file: " & _
                TranslateZipErrorCode(p1)
                response = ZipUnzipReturnCode.IDCANCEL
            Case ZipMessageCode.ZMC_WARNING
                Trace.WriteLine("warning: " & sz1)
                response = ZipUnzipReturnCode.IDOK
            Case ZipMessageCode.ZMC_ERRORSEND_TO_DEVELOPMENT
                response = ZipUnzipReturnCode.IDNORESPONSE
            Case ZipMessageCode.ZMC_PREDECRYPTCHECK_SUCCESS_INFORMATIONAL,
                ZipMessageCode.ZMC_WRITE_DISK_FULL,
                ZipMessageCode.ZMC_BACKING_UP_FILE,
                ZipMessageCode.ZMC_ADDING_WRITTING_FILE,
                ZipMessageCode.ZMC_NO_RESPONSE
                response = ZipUnzipReturnCode.IDOK
            Case ZipMessageCode.ZMC_FOLDERS_INCLUDED_IN_NAMES
                response = ZipUnzipReturnCode.IDNORESPONSE
        End Select

        rc = response

    End Sub


    Private Sub m_unzip_UnZipMinorStatus(ByRef ItemName As String, ByRef Percent As Integer, _
                                        ByRef Cancel As Integer) _
        Handles m_unzip.UnZipMinorStatus
        Dim pct As Integer
        If _currentFunction = ZipOperation.DecompressAuxiliary Then
            ' For auxiliary extraction, progress is offset by 100 per file already done. For
            ' example, the second file (index 1) at 40% reports 140 out of 300.
            pct = Percent + 100 * _currentAuxiliaryFile
        Else
            pct = Percent
        End If

        If Not _canceled Then
            If pct > _previousPercentage Then
                _previousPercentage = pct
                _cb.ItemProcessed(pct, _canceled)
                Application.DoEvents()
                If _canceled Then
                    Cancel = 1
                End If
            End If
        End If
    End Sub

    Private Sub m_unzip_UnZipMessageCallback(ByRef MsgID As Integer, ByRef mbType As Integer, _
                                        ByRef p1 As Integer, ByRef p2 As Integer, _
                                        ByRef sz1 As String, ByRef sz2 As String, ByRef rc As Integer) _
        Handles m_unzip.UnZipMessageCallback

        ' Unlike the zip handler, errors here are answered with IDOK while the text is still
        ' recorded in _error. Warnings only trace, so they return the enum's default value.
        Dim code As UnzipMessageCode = MsgID
        Dim response As ZipUnzipReturnCode

        Select Case code
            Case UnzipMessageCode.UZMC_OVERWRITE_YESTOALL
                response = ZipUnzipReturnCode.IDIGNORE
            Case UnzipMessageCode.UZMC_OPENZIPFILE_ERROR_UNSPECIFIED
                _error = "Unable to decompress file: " & _
                "Unspecified error opening zip file"
                response = ZipUnzipReturnCode.IDOK
            Case UnzipMessageCode.UZMC_READ_ERROR
                _error = "Unable to decompress file: " & _
                "Unspecified error reading zip file"
                response = ZipUnzipReturnCode.IDOK
            Case UnzipMessageCode.UZMC_WRITE_ERROR_UNSPECIFIED
                _error = "Unable to decompress file: " & _
                "Unspecified error writing output file"
                response = ZipUnzipReturnCode.IDOK
            Case UnzipMessageCode.UZMC_DECRYPT_INVALID_PASSWORD
                _error = "Unable to decompress file: " & _
                "Invalid decryption code"
                response = ZipUnzipReturnCode.IDOK
            Case UnzipMessageCode.UZMC_ERROR
                _error = "Unable to decompress file: " & _
                TranslateUnzipErrorCode(p1)
                response = ZipUnzipReturnCode.IDOK
            Case UnzipMessageCode.UZMC_WARNING
                Trace.WriteLine("warning: " & sz1)
            Case UnzipMessageCode.UZMC_ERRORSEND_TO_DEVELOPMENT
                response = ZipUnzipReturnCode.IDNORESPONSE
            Case UnzipMessageCode.UZMC_INFORMATIONAL_PREDECRYPTCHECK_SUCCESS,
                UnzipMessageCode.UZMC_CONFIRM_PASSWORD_TO_DECRYPT,
                UnzipMessageCode.UZMC_WRITE_DISK_FULL,
                UnzipMessageCode.UZMC_NO_RESPONSE
                response = ZipUnzipReturnCode.IDOK
            Case UnzipMessageCode.UZMC_FOLDERS_INCLUDED_IN_NAMES
                response = ZipUnzipReturnCode.IDNORESPONSE
            Case UnzipMessageCode.UZMC_BACKING_UP_FILE,
                UnzipMessageCode.UZMC_EXTRACTING_FILE,
                UnzipMessageCode.UZMC_TESTING_FILE
                response = ZipUnzipReturnCode.IDOK
        End Select

        rc = response

    End Sub

#End Region

#Region "Enums"
    ''' <summary>
    ''' Values for _currentFunction. Only the last three correspond to a worker in StartProcess.
    ''' </summary>
    Private Enum ZipOperation
        Unspecified = 0
        Compress = 1
        DecompressData = 2
        DecompressAuxiliary = 3
    End Enum

#End Region


End Class
