' **DYNAZIP SECTION**


''' <summary>
''' The enum values stand for the zip component's own codes, so members must not be renumbered or
''' reordered.
''' </summary>
Friend Module DynaZip

    ''' <summary>
    ''' ZE_OK gives an empty string. A number outside the enum gives the fallback text below.
    ''' </summary>
    Friend Function TranslateZipErrorCode(ByVal code As ZipErrorCode) As String
        Select Case code
            Case ZipErrorCode.ZE_OK
                Return ""
            Case ZipErrorCode.ZE_BUSY
                Return "Zip component is busy"
            Case ZipErrorCode.ZE_EOF
                Return "Unexpected end of file"
            Case ZipErrorCode.ZE_FORM
                Return "Invalid zip file structure"
            Case ZipErrorCode.ZE_MEM
                Return "Out of memory"
            Case ZipErrorCode.ZE_LOGIC
                Return "Internal logic error"
            Case ZipErrorCode.ZE_BIG
                Return "Entry too large to split"
            Case ZipErrorCode.ZE_NOTE
                Return "Invalid comment format"
            Case ZipErrorCode.ZE_TEST
                Return "Invalid zip file or insufficient memory"
            Case ZipErrorCode.ZE_ABORT
                Return "Process aborted by user"
            Case ZipErrorCode.ZE_TEMP
                Return "Unable to create temporary file"
            Case ZipErrorCode.ZE_READ
                Return "Unable to read input file"
            Case ZipErrorCode.ZE_NONE
                Return "Input file not found"
            Case ZipErrorCode.ZE_NAME
                Return "Zip file does not exist"
            Case ZipErrorCode.ZE_WRITE
                Return "Unable to write to output file"
            Case ZipErrorCode.ZE_CREAT
                Return "Unable to create output file"
            Case ZipErrorCode.ZE_PARMS
                Return "Invalid combination of control parameters"
            Case ZipErrorCode.ZE_INCOMPLETE
                Return "Unable to complete zip operation"
            Case ZipErrorCode.ZE_OPEN
                Return "Unable to open input file"
            Case ZipErrorCode.ZE_MEDIA
                Return "Media error"
            Case ZipErrorCode.ZE_MVPARMS
                Return "Invalid combination of multi-volume control parameters"
            Case ZipErrorCode.ZE_MVUSAGE
                Return "Improper use of multi-volume zip file"
            Case Else
                ' Reached by values such as 22 or -1, which a VB enum variable can still hold.
                Return "Error code translation not found"
        End Select
    End Function

    ''' <summary>
    ''' Unlike TranslateZipErrorCode, an unlisted value gives an empty string here, the same as
    ''' UE_OK. An empty result alone does not show success: the unlisted code 1 also returns "".
    ''' </summary>
    Friend Function TranslateUnzipErrorCode(ByVal code As UnzipErrorCode) As String
        Select Case code
            Case UnzipErrorCode.UE_OK
                Return ""
            Case UnzipErrorCode.UE_EOF
                Return "Unexpected end of file"
            Case UnzipErrorCode.UE_STRUCT
                Return "Invalid zip file structure"
            Case UnzipErrorCode.UE_MEM1
                Return "Out of memory"
            Case UnzipErrorCode.UE_MEM2
                ' The trailing asterisk is the only difference between the UE_MEM2 and UE_MEM1
                ' texts.
                Return "Out of memory*"
            Case UnzipErrorCode.UE_NOFILE
                Return "Input file not found"
            Case UnzipErrorCode.UE_BORED
                Return "No matching files found in zip file"
            Case UnzipErrorCode.UE_SAMEVOL
                Return "Source and destination drives cannot be the same"
            Case UnzipErrorCode.UE_INDEX
                Return "Index out of bounds"
            Case UnzipErrorCode.UE_OUTPUT
                Return "Unable to create output file"
            Case UnzipErrorCode.UE_OPEN
                Return "Unable to open zip file"
            Case UnzipErrorCode.UE_BADCRC
                Return "Failed CRC check"
            Case UnzipErrorCode.UE_ABORT
                Return "Process aborted by user"
            Case UnzipErrorCode.UE_ENCRYPT
                Return "Unable to process encrypted file"
            Case UnzipErrorCode.UE_UNKNOWN
                Return "Unrecognized compression method"
            Case UnzipErrorCode.UE_BADKEY
                Return "Invalid decryption code"
            Case UnzipErrorCode.UE_BUSY
                Return "Unzip component is busy"
            Case UnzipErrorCode.UE_NOVOL
                Return "Unable to extract volume label"
            Case UnzipErrorCode.UE_CMDERR
                Return "Invalid combination of control parameters"
            Case UnzipErrorCode.UE_CANCEL
                Return "Process canceld by user"
            Case UnzipErrorCode.UE_SKIP
                Return "File skipped"
            Case UnzipErrorCode.UE_DISKFULL
                Return "Disk full"
            Case Else
                Return ""
        End Select
    End Function

''' <summary>
''' Values are positional from 0, so ZIP_ADD is 4 and ZIP_MEMTOMEM is 6. Inserting or reordering a
''' member shifts every later value.
''' </summary>
Friend Enum ZipAction
    ZIP_NOACTION = 0
    ZIP_FRESHEN
    ZIP_DELETE
    ZIP_UPDATE
    ZIP_ADD
    ZIP_MEMTOFILE
    ZIP_MEMTOMEM
End Enum

''' <summary>
''' Positional from 0, so UNZIP_EXTRACT is 8 and UNZIP_MEMTOMEM is 10.
''' </summary>
Friend Enum UnzipAction
    UNZIP_NOACTION = 0
    UNZIP_COUNTALLZIPMEMBERS
    UNZIP_GETNEXTZIPINFO
    UNZIP_COUNTALLNAMEDZIPMEMBERS
    UNZIP_GETNEXTNAMEDZIPINFO
    UNZIP_GETCOMMENTSIZE
    UNZIP_GETCOMMENT
    UNZIP_GETINDEXZIPINFO
    UNZIP_EXTRACT
    UNZIP_FILETOMEM
    UNZIP_MEMTOMEM
End Enum

''' <summary>
''' Positional, so IDOK is 1 through IDNO at 7. These match the Windows dialog result IDs of the
''' same names.
''' </summary>
Friend Enum ZipUnzipReturnCode
    IDNORESPONSE = 0
    IDOK
    IDCANCEL
    IDABORT
    IDRETRY
    IDIGNORE
    IDYES
    IDNO
End Enum

''' <summary>
''' Each member is a single bit, so flags combine with Or and are tested with And. For example,
''' ZSO_RELATIVEPATHFLAG Or ZSO_SKIPLOCKEDFILES is 1 + 64 = 65. ZSO_NONE is 0, so And against it is
''' always 0.
''' </summary>
Friend Enum ZipSubOption
    ZSO_NONE = 0
    'If set, then folder names will be included with
    '  zip member names.  If not set, then paths will
    '  be stripped off and only filenames stored in the
    '  zip file.
    ZSO_RELATIVEPATHFLAG = 1 << 0
    ''' <summary>
    ''' Bits 1 to 3 carry the same suffix as the USO_ flags at those bits in UnzipSubOption.
    ''' </summary>
    ZSO_MINORCANCEL = 1 << 1
    ZSO_EXTERNALPROG = 1 << 2
    ZSO_EXTERNALPROGCANCEL = 1 << 3
    'If set, then long filenames (long file names include
    '  characters like ',',';' and '.' and  may not follow
    '  MS-DOS "8.3 convention")  will be copied without
    '  translating to 8.3 conventions.
    ZSO_IGNORELONGNAMES = 1 << 4
    'If set, then long filenames will be translated
    '  into 8.3 convention.  If not set, then long filenames
    '  will be passed unchanged to the zip component.
    ZSO_MANGLELONGNAMES = 1 << 5
    'If set, then locked/in-use files will be skipped. 
    '  If not set, then locked/in-use files will be kept 
    '  open until they can be zipped.
    ' SET BY THE ORIGINAL VB420 CODE
    ZSO_SKIPLOCKEDFILES = 1 << 6
    'If set, then the zip component will not be prevented 
    '  from spanning diskettes.  If not set, then the zip 
    '  component will be prevented from spanning diskettes
    '  and will report an error if the zip file does not fit
    '  on the current diskette. **IGNORES ZSO_SKIPLOCKEDFILES
    ' SET BY THE ORIGINAL VB420 CODE
    ZSO_FORCEREMOVABLE = 1 << 7
    'If set, then Fast/Back/Zip results will be logged to
    '  FASTBACK.LOG file in the BKUPWISE directory.  If not
    '  set, then zip file and directory results will not be
    '  logged.
    ' SET BY THE ORIGINAL VB420 CODE
    ZSO_LOGZIPRESULTS = 1 << 8
    'If set, then files not marked as archived will be 
    '  silently skipped.  If not set, then file will be 
    '  included in zip file regardless of archive state.
    ZSO_JUSTARCHIVED = 1 << 9
    'If set, then archive attribute will be reset to
    '  archived attribute.
    ZSO_RESETARCHIVED = 1 << 10
End Enum

''' <summary>
''' Single-bit flags like ZipSubOption, but bit 10 (1024) is unassigned, so USO_ANSI_NAMES is 2048
''' and USO_INHIBITPUMP is 16384. Bits 1 to 5, 7 and 8 share their suffix with the ZSO_ flag at the
''' same bit; bits 0 and 6 do not.
''' </summary>
Friend Enum UnzipSubOption
    'No unzip suboptions set. 
    USO_NONE = 0
    'If set, then read-only files will be overwritten.
    '  If not set, then interactive function will be
    '  called.  For non-interactive function, an error
    '  will be returned.
    USO_OVERWRITE_RO = 1 << 0
    'If set, then unzip component will ask unzip command
    '  callback function IsMsgRequested for permission
    '  to extract selected files.
    USO_MINORCANCEL = 1 << 1
    'If set, then indicates that the unzip command
    '  callback function is external application.
    USO_EXTERNALPROG = 1 << 2
    'If set, then indicates that the unzip command
    '  callback is cancelable.
    USO_EXTERNALPROGCANCEL = 1 << 3
    'If set, then long zip member names will force file
    '  not to be extracted.  If not set, then long zip
    '  member names will not prevent file from being
    '  extracted.
    USO_IGNORELONGNAMES = 1 << 4
    'If set, then long zip member names will be
    '  translated to 8.3 format.  If not set, then
    '  long zip member names will be used unchanged.
    USO_MANGLELONGNAMES = 1 << 5
    'If set, then partially extracted files will
    '  be left when unzip canceled; otherwise deleted.
    ' SET BY THE ORIGINAL VB420 CODE
    USO_LEAVEPARTIAL = 1 << 6
    'Given that Windows NT masks the true media type,
    '  this suboption is ignored.
    USO_FORCEREMOVABLE = 1 << 7
    'If set, then restore results will be logged to
    '  fastback.log file in bkupwise directory.  Default
    '  is off.
    USO_LOGZIPRESULTS = 1 << 8
    'If set, then VolNameErr returned because volume
    '  labels do not match.  If not set, then VolNameErr
    '  returned only when current disk or destination 
    '  disk volume label cannot be read.
    USO_IGNOREVOLLABELS = 1 << 9
    'If set, then reserved field.
    USO_ANSI_NAMES = 1 << 11
    'If set, then reserved field.
    USO_MODIFY_DATA = 1 << 12
    'If set, then messages displayed reflect reading from
    '  a hard drive instead of a removable disk.
    USO_MVFROMHD = 1 << 13
    'If set, then requests from Unzip for current volume
    '  name are answered with the current volume name.
    ' SET BY THE ORIGINAL VB420 CODE
    USO_INHIBITPUMP = 1 << 14
End Enum

''' <summary>
''' Positional from 0, so MSGID_FILEREADY is 14.
''' </summary>
Friend Enum ZipMessageCode
    'Insert disk prompt.
    MSGID_DISK = 0
    'Insert disk of disk prompt.
    MSGID_DISKOFDISK
    'Open disk/file/prerequesite failure.
    MSGID_ZOPEN
    'Read disk/file/prerequesite failure.
    MSGID_ZREAD
    'Write disk/file/prerequesite failure.
    MSGID_ZWRITE
    'No remove disks failure.
    MSGID_NOREMOVE
    'Same disk**second disk failure.
    MSGID_SAMEVOL
    'Format prompt.
    MSGID_ZFORMAT
    'Overwrite file prompt.
    MSGID_OVERWRT
    'Code error or unexpected failure.
    MSGID_CODEERR
    'Bad first disk label failure.
    MSGID_MVBADFIRSTDISK
    'Zip milestone: report errors.
    MSGID_ERROR
    'Zip milestone: report warnings.
    MSGID_WARN
    'Insert disk of next disk prompt.
    MSGID_CHANGE
    'Insert disk of next disk prompt.
    MSGID_FILEREADY
    ' Message codes the handlers name
    ZMC_ADDING_WRITTING_FILE = 100
    ZMC_BACKING_UP_FILE = 101
    ZMC_ERROR = 102
    ZMC_ERRORSEND_TO_DEVELOPMENT = 103
    ZMC_FOLDERS_INCLUDED_IN_NAMES = 104
    ZMC_NO_RESPONSE = 105
    ZMC_OPENZIPFILE_ERROR_UNSPECIFIED = 106
    ZMC_PREDECRYPTCHECK_SUCCESS_INFORMATIONAL = 107
    ZMC_READ_ERROR = 108
    ZMC_WARNING = 109
    ZMC_WRITE_DISK_FULL = 110
    ZMC_WRITE_ERROR_UNSPECIFIED = 111
End Enum
''' <summary>
''' Same names and values as ZipMessageCode from 0 to 14, plus MSGID_MVFROMHD at 15. The two are
''' separate types, so using a value from one as the other needs a conversion.
''' </summary>
Friend Enum UnzipMessageCode
    'Insert disk prompt.
    MSGID_DISK = 0
    'Insert disk of disk prompt.
    MSGID_DISKOFDISK
    'Open disk/file/prerequesite failure.
    MSGID_ZOPEN
    'Read disk/file/prerequesite failure.
    MSGID_ZREAD
    'Write disk/file/prerequesite failure.
    MSGID_ZWRITE
    'No remove disks failure.
    MSGID_NOREMOVE
    'Same disk**second disk failure.
    MSGID_SAMEVOL
    'Format prompt.
    MSGID_ZFORMAT
    'Overwrite file prompt.
    MSGID_OVERWRT
    'Code error or unexpected failure.
    MSGID_CODEERR
    'Bad first disk label failure.
    MSGID_MVBADFIRSTDISK
    'UnZip milestone: report errors.
    MSGID_ERROR
    'UnZip milestone: report warnings.
    MSGID_WARN
    'Insert disk of next disk prompt.
    MSGID_CHANGE
    'NT virtual machine currently does not support UnZip 
    '  operations from fixed disk.
    MSGID_FILEREADY
    'NT virtual machine currently does not support UnZip 
    '  operations from fixed disk.
    MSGID_MVFROMHD
    ' Message codes the handlers name
    UZMC_BACKING_UP_FILE = 100
    UZMC_CONFIRM_PASSWORD_TO_DECRYPT = 101
    UZMC_DECRYPT_INVALID_PASSWORD = 102
    UZMC_ERROR = 103
    UZMC_ERRORSEND_TO_DEVELOPMENT = 104
    UZMC_EXTRACTING_FILE = 105
    UZMC_FOLDERS_INCLUDED_IN_NAMES = 106
    UZMC_INFORMATIONAL_PREDECRYPTCHECK_SUCCESS = 107
    UZMC_NO_RESPONSE = 108
    UZMC_OPENZIPFILE_ERROR_UNSPECIFIED = 109
    UZMC_OVERWRITE_YESTOALL = 110
    UZMC_READ_ERROR = 111
    UZMC_TESTING_FILE = 112
    UZMC_WARNING = 113
    UZMC_WRITE_DISK_FULL = 114
    UZMC_WRITE_ERROR_UNSPECIFIED = 115
End Enum

''' <summary>
''' Positional from 0 with no gaps, so ZE_ABORT is 9 and ZE_MVUSAGE is 21. No value is written out,
''' so inserting a member renumbers every one after it.
''' </summary>
Friend Enum ZipErrorCode
    'All is well
    ZE_OK = 0
    'DLL is not re-entrant
    ZE_BUSY
    'Zipfile ended unexpectedly
    ZE_EOF
    'Incorrect ZIP format
    ZE_FORM
    'Not enough memory
    ZE_MEM
    'Internal logic error
    ZE_LOGIC
    'This entry too large to be split
    ZE_BIG
    'Invalid comment format
    ZE_NOTE
    'Zip test invalid or insufficient memory
    ZE_TEST
    'User aborted process
    ZE_ABORT
    'Could not create temporary zipfile
    ZE_TEMP
    'Read error on source files
    ZE_READ
    'Nothing to zip in sense of having failed inclusion test
    ZE_NONE
    'Zipfile to delete from does not exist (already zipped)
    ZE_NAME
    'Error writing to file
    ZE_WRITE
    'Could not create/find file(s) to zip to
    ZE_CREAT
    'Bad command line parameters
    ZE_PARMS
    'More than one file with same name in zip
    ZE_INCOMPLETE
    'File was binary
    ZE_OPEN
    'Insufficient room on floppy disk
    ZE_MEDIA
    'Contain no files
    ZE_MVPARMS
    'File with error
    ZE_MVUSAGE
End Enum

''' <summary>
''' Values are explicit and leave gaps: 1, 6 to 8, 10, 13 to 24, 26, 27, 30 to 38 and 43. A number
''' in a gap still fits the type and falls to the Case Else of TranslateUnzipErrorCode.
''' </summary>
Friend Enum UnzipErrorCode
    'There were no errors
    UE_OK = 0
    'Unexpected end of zip file
    UE_EOF = 2
    'A general zip format error, the archive is probably damaged
    UE_STRUCT = 3
    'Zip component cannot allocate enough memory
    UE_MEM1 = 4
    'Zip component cannot allocate enough memory
    UE_MEM2 = 5
    'Cannot find the input file
    UE_NOFILE = 9
    'No matching files were found in archive
    UE_BORED = 11
    'Cannot extract to the same drive as zip file
    UE_SAMEVOL = 12
    'Nonexistent member index
    UE_INDEX = 25
    'Cannot delete an existing file
    UE_OUTPUT = 28
    'Cannot open the zip file
    UE_OPEN = 29
    'File failed CRC check
    UE_BADCRC = 39
    'User aborted the unzip operation
    UE_ABORT = 40
    'File or files are encrypted
    UE_ENCRYPT = 41
    'Compression method not supported
    UE_UNKNOWN = 42
    'Incorrect decryption password
    UE_BADKEY = 44
    'UnZip is busy, unZip is not re-entrant
    UE_BUSY = 45
    'Cannot get a volume's label
    UE_NOVOL = 46
    'Wrong combination of method parameters
    UE_CMDERR = 47
    'Use canceled process
    UE_CANCEL = 48
    'File skipped by user
    UE_SKIP = 49
    'Disk full
    UE_DISKFULL = 50
End Enum

End Module
