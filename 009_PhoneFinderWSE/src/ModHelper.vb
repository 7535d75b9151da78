' PhoneFinder's helper module: 018's ModHelper (the shared utility code, resources, registry) with
' the request slots and the code-table combo PhoneFinder's forms use.
Friend Module ModHelper

    ''' <summary>
    ''' Slots of the request array frmInputForm sends to PerformSearch, in the order of the service's
    ''' PHONEFINDERINPUTFIELDS: the name also goes in the unknown-name slot, and the second street
    ''' line (always empty) in the business-name slot.
    ''' </summary>
    Enum ePFDataVariables
        sStreetAddress2 = 1
        sName = 2
        sStreetAddress1 = 3
        sCity = 4
        sState = 5
        sZIP = 6
        sPhone = 7
        sRecordId = 8
    End Enum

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
    ''' <summary>
    ''' Fills the combo with the descriptions (short or long) of code table lTableNumber's entries,
    ''' active ones only when bActiveOnly, in the table's order; bClear empties it first.
    ''' </summary>
    Public Sub LoadCombo(ByVal cbo As ComboBox, ByVal lTableNumber As Eltelix.PIA.RE7.BBInterfaces.ECodeTableNumbers, ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, Optional ByVal bUseShort As Boolean = False, Optional ByVal bActiveOnly As Boolean = True, Optional ByVal bClear As Boolean = True)
        Dim oSD As Eltelix.PIA.RE7.SuperData7_2.CSuperData = oSC.SuperData(SDLK1)
        Dim sSQL As String = "SELECT " & IIf(bUseShort, "SHORTDESCRIPTION", "LONGDESCRIPTION") & " FROM " & oSD.Schema & "TABLEENTRIES WHERE CODETABLESID = @p0"
        If bActiveOnly Then sSQL &= " AND ACTIVE <> 0"
        sSQL &= " ORDER BY SEQUENCE, LONGDESCRIPTION"
        Dim rs As Eltelix.PIA.RE7.SuperData7_2.CDataSet = oSD.DataSets.Add(sSQL, Eltelix.PIA.RE7.SuperData7_2.sudRecordsetFlags.sudOpenForwardOnly, "", 0, New Object() {CInt(lTableNumber)})
        If bClear Then cbo.Items.Clear()
        Do While Not rs.Eof
            cbo.Items.Add(CStr(rs.FastFields(0)))
            rs.MoveNext()
        Loop
        rs.closeDS()
        safeCOMRelease(rs)
    End Sub

    ''' <summary>Lets go of a host object: a COM object's reference is released; a managed one is
    ''' left to the collector.</summary>
    Public Sub safeCOMRelease(ByVal o As Object)
        If o IsNot Nothing AndAlso Runtime.InteropServices.Marshal.IsComObject(o) Then Runtime.InteropServices.Marshal.ReleaseComObject(o)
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

        getAppTitle = "PhoneFinder"

    End Function

    Friend Function getServiceURL() As String
        getServiceURL = RegValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Eltelix\Raisers Edge\7.0", "PHFURL")
        If Len(getServiceURL) = 0 Then
            getServiceURL = "http://service.example/phonefinder.asmx"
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


End Module
