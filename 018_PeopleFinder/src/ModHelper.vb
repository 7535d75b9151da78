Partial Friend Module ModHelper

#Region " Implementation "

#Region " Class Declarations "

    Enum ErrorCodes
        SUCCESS = 0
        '--- Parsing errors
        BADXML = 200
        NOREQUEST = 201
        MISSINGREQFIELD = 202
        '--- usage errors
        INVALIDLOGIN = 203
        ACCEXPIRED = 204
        MAXCALLSEXCEEDED = 205
        '--- Service user errors
        INVALIDSERVICE = 206
        INVALIDSCHOOLTYPE = 207
        INVALIDMINCATEGORY = 208
        '--- Unknown errors
        SYSTEMEXCP = 299
        '--- Pass-thru 
        TRANSPORTFAIL = 301
    End Enum

#Region " Private Objects "

    Private moSuperDB As Eltelix.PIA.RE7.SuperData7_2.CSuperData

#End Region

#End Region


#Region " Utility code - DO NOT EDIT in this NAMESPACE without propagating edits t all projects "
#Region " Function from COM "

#Region " Function safeCOMNew "

    Public Function safeCOMNew(ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal sProgID As String) As Object
        'Returns a COM object instanced in the same appartment as the one passed in
        'COM version of this in COMRoomate21.bas "code"

        Dim sTemp As Object
        Dim oCR As Eltelix.PIA.RE7.BBInterfaces.IBBCOMRoomate = oSC
        sTemp = oCR.CreateObjectInSameApartment(sProgID)
        sTemp.Init(oSC)

        Return sTemp

    End Function
#End Region

#End Region
#End Region

#Region " Import routines "
    Public Sub LoadComboInTable(ByRef AddType As DataTable, ByVal lTableNumber As Eltelix.PIA.RE7.BBInterfaces.ECodeTableNumbers, ByRef oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, Optional ByVal bUseShort As Boolean = False, Optional ByVal bActiveOnly As Boolean = True)

        'Used to populate a comobbox

        Dim rsSC As Eltelix.PIA.RE7.SuperData7_2.CDataSet = Nothing
        Dim bUseSafeCOMNew As Boolean

        bUseSafeCOMNew = False

        moSuperDB = oSC.SuperData(SDLK1)

        If lTableNumber > 0 Then
            BuildSQLToLoadControl(rsSC, lTableNumber, bUseShort, bActiveOnly, False, True, False)
            rsSC.OpenDataSet()

            Do While Not rsSC.Eof
                Dim NewRow As DataRow = AddType.NewRow
                NewRow.Item(0) = rsSC.FastFields(1)
                NewRow.Item(1) = rsSC.FastFields(0)
                AddType.Rows.Add(NewRow)
                rsSC.MoveNext()
            Loop
            If System.Runtime.InteropServices.Marshal.IsComObject(rsSC) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(rsSC)
            rsSC = Nothing
            moSuperDB = Nothing
        End If
    End Sub

#End Region

#Region " extract resources from dll to disk for distribution "
    Function extractTextResource(ByVal o As Object, ByVal sResource As String) As String

        ' extract a resource file from the assembly (or DLL) and save it to the root
        ' directory of the EXE named without any namespace information

        Dim sNamespaceFileName As String
        Dim sFileName As String
        Dim fsIn As IO.Stream
        Dim srIn As IO.StreamReader
        Dim swOut As IO.StreamWriter

        ' prepare the namespace-qualified filed name as this is used to
        ' read from the assembly and prepare the shortend filename
        ' for the saved file
        sNamespaceFileName = o.GetType.Namespace & "." & sResource
        sFileName = AppDomain.CurrentDomain.BaseDirectory & "\" & sNamespaceFileName

        ' create readers/writers to dump the embedded resource
        fsIn = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(sNamespaceFileName)
        srIn = New IO.StreamReader(fsIn)
        swOut = New IO.StreamWriter(sFileName)

        ' dump the embedded resource to disk
        swOut.Write(srIn.ReadToEnd)

        ' always close your files
        srIn.Close()
        swOut.Close()

        Return sFileName

    End Function

    Sub extractBinaryResource(ByVal o As Object, ByVal sResource As String)

        ' extract a resource file from the assembly (or DLL) and save it to the root
        ' directory of the EXE named without any namespace information

        Dim aBuff() As Byte
        Dim br As IO.BinaryReader
        Dim fs As IO.FileStream
        Dim bw As IO.BinaryWriter
        Dim fsIn As IO.Stream

        ' read the namespace-qualified resource from the assembly
        fsIn = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(o.GetType.Namespace & "." & sResource)

        ' create reader/writer to dump the embedded resource
        br = New IO.BinaryReader(fsIn)
        fs = New IO.FileStream(System.AppDomain.CurrentDomain.BaseDirectory & "\" & sResource, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Write)
        bw = New IO.BinaryWriter(fs)

        ' dump the embedded resource to disk
        ReDim aBuff(CInt(fsIn.Length))
        aBuff = br.ReadBytes(CInt(fsIn.Length))
        bw.Write(aBuff)

        ' always close your files
        br.Close()
        fs.Close()
        bw.Close()

    End Sub
#End Region
#Region " Registry Tool "
    Function getAppTitle() As String

        getAppTitle = "PeopleFinder for The Raiser's Edge"

    End Function

    Friend Function getServiceURL() As String
        getServiceURL = RegValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Eltelix\Raisers Edge\7.0", "PEFURL")
        If Len(getServiceURL) = 0 Then
            getServiceURL = "http://service.example/peoplefinder.asmx"
        End If
    End Function

    '--------- REGISTRY UTILITY FUNCTIONS ---------
    '(cheap roll-your-own QuerySetting() calls)
    Private Function RegValue(ByVal Hive As Microsoft.Win32.RegistryHive, ByVal Key As String, ByVal ValueName As String, Optional ByRef ErrInfo As String = "") As String

        Dim oHive As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim oKey As Microsoft.Win32.RegistryKey = Nothing
        Dim sValue As String = ""

        'load specified hive
        Select Case Hive
            Case Microsoft.Win32.RegistryHive.ClassesRoot
                oHive = Microsoft.Win32.Registry.ClassesRoot

            Case Microsoft.Win32.RegistryHive.CurrentConfig
                oHive = Microsoft.Win32.Registry.CurrentConfig

            Case Microsoft.Win32.RegistryHive.CurrentUser
                oHive = Microsoft.Win32.Registry.CurrentUser

            Case Microsoft.Win32.RegistryHive.DynData
                oHive = Microsoft.Win32.Registry.DynData

            Case Microsoft.Win32.RegistryHive.LocalMachine
                oHive = Microsoft.Win32.Registry.LocalMachine

            Case Microsoft.Win32.RegistryHive.PerformanceData
                oHive = Microsoft.Win32.Registry.PerformanceData

            Case Microsoft.Win32.RegistryHive.Users
                oHive = Microsoft.Win32.Registry.Users

        End Select

        'get the value
        Try
            oKey = oHive.OpenSubKey(Key)
            If Not oKey Is Nothing Then
                sValue = oKey.GetValue(ValueName)
            End If

        Catch ex As Exception
            ErrInfo = ex.Message

        Finally
            If Not oKey Is Nothing Then oKey.Close()
            If ErrInfo = "" And sValue = "" Then
                ErrInfo = "No value found for requested registry key."
            End If

        End Try

        If sValue Is Nothing Then
            RegValue = ""
        Else
            RegValue = sValue
        End If

    End Function

#End Region

#Region " Table Access Utilities "

    Function SDLK1() As String

        Return "DateSerial"

    End Function

#End Region

#End Region

End Module
