' Shared helpers for the DES program. Custom exception types, constants, string, color, file,
' registry and date utilities, localization, report-instance parameter accessors, COM wrappers for
' the progress form and static queries, and lookups on mshtml documents all live here. Most UI and
' COM helpers take an IBBSessionContext and reach shared objects through it. Localize and
' GetBBStandardString both depend on a CStringLocalizer stored in sc.GlobalObjects under
' LOCALIZER_KEY. COM objects are made with CreateInSameApartment and must be finished with
' CloseDown followed by Marshal.ReleaseComObject, as ShowProgressForm and ReleaseStaticQuery do.
' The only mutable module state is the _gack pattern cache and g_helpFile.
Imports System.Text.RegularExpressions
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibUI
Imports Eltelix.PIA.RE7.RepBo18
Imports Eltelix.PIA.RE7.REQUEX

'''
''' A module containing common utility functions
'''
Friend Module Common

#Region "Classes"

    '''
    ''' Common object for sorting the contents of a combobox or listbox alphabetically
    '''
    Friend Class CodeTableEntry
        Inherits Object
        Implements IComparable

        ''' <summary>
        ''' Identity key: Equals compares only this value.
        ''' </summary>
        Public Id As Integer
        ''' <summary>
        ''' Display text and sort key: ToString returns it and CompareTo orders by it.
        ''' </summary>
        Public Description As String

        Public Sub New(ByVal i As Integer, ByVal s As String)
            Id = i
            Description = s
        End Sub

        ''' <summary>
        ''' Two entries with the same Id are equal even when their Descriptions differ, so a list
        ''' lookup such as IndexOf finds an entry by Id alone. For Nothing or any other type the
        ''' function falls through to its default return of False.
        ''' </summary>
        Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not obj Is Nothing AndAlso TypeOf obj Is CodeTableEntry Then
                Return Id.Equals(DirectCast(obj, CodeTableEntry).Id)
            End If
        End Function

        ''' <summary>
        ''' Returning Description makes a ComboBox or ListBox holding these entries display the text
        ''' rather than the type name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Description
        End Function

        ''' <summary>
        ''' Sorting uses Description through String.CompareTo, so an array of entries sorts
        ''' alphabetically while Equals still matches by Id. Two entries that are equal by Id can
        ''' therefore compare as nonzero. For Nothing or a foreign type the default return of 0
        ''' applies.
        ''' </summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            If Not obj Is Nothing AndAlso TypeOf obj Is CodeTableEntry Then
                Return Description.CompareTo(DirectCast(obj, CodeTableEntry).Description)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Carries the import identifier and record number of the row that failed, so a handler can
    ''' report which input row caused the error.
    ''' </summary>
    Friend Class ImportRowException
        Inherits Exception
        ''' <summary>
        ''' The fields are public and are also exposed through the read-only properties below;
        ''' NoRecordFoundException writes _importId directly.
        ''' </summary>
        Public _importId As String
        Public _recordId As Integer

        Public Sub New(ByVal message As String, ByVal importId As String, recordId As Integer)
            MyBase.New(message)
            _importId = importId
            _recordId = recordId
        End Sub
        ''' <summary>
        ''' Same as the constructor above, but keeps the underlying exception as InnerException.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal innerException As Exception, ByVal importId As String, recordId As Integer)
            MyBase.New(message, innerException)
            _importId = importId
            _recordId = recordId
        End Sub


        Public ReadOnly Property ImportId() As String
            Get
                Return _importId
            End Get
        End Property
        Public ReadOnly Property RecordId() As Integer
            Get
                Return _recordId
            End Get
        End Property
    End Class

    Friend Class NoRecordsFoundException
        Inherits Exception
        Public Sub New()
            MyBase.New("No records found.")
        End Sub
    End Class

    ''' <summary>
    ''' Always reports a record ID of 0, because only the import ID is known when no record matched.
    ''' </summary>
    Friend Class NoRecordFoundException
        Inherits ImportRowException
        Public Sub New(ByVal importId As String)
            MyBase.New("No record found for Import ID " & importId, importId, 0)
            _importId = importId
        End Sub
        Public Sub New(ByVal message As String, ByVal importId As String)
            MyBase.New(message, importId, 0)
            _importId = importId
        End Sub

    End Class

    ''' <summary>
    ''' The message is built from service.Name, so service must not be Nothing when this is
    ''' constructed.
    ''' </summary>
    Friend Class NoRequestsPendingException
        Inherits Exception
        Public Sub New(ByVal service As Service)
            MyBase.New("No requests pending for " & service.Name)
        End Sub
    End Class

    Friend Class ProcessCanceledException
        Inherits Exception
        Public Sub New()
            MyBase.New("Process canceled.")
        End Sub
    End Class

    Friend Class NoCredentialsException
        Inherits Exception
        ''' <summary>
        ''' ShowProgressForm compares caught messages against this exact text to recreate this
        ''' exception type, so changing the wording changes that matching too.
        ''' </summary>
        Public Const ExceptionMessage As String = "No credentials provided."
        Public Sub New()
            MyBase.New(ExceptionMessage)
        End Sub
    End Class

    Friend Class InvalidCredentialsException
        Inherits Exception
        ''' <summary>
        ''' Matched by exact text in ShowProgressForm in the same way as
        ''' NoCredentialsException.ExceptionMessage.
        ''' </summary>
        Public Const ExceptionMessage As String = "Invalid credentials."
        Public Sub New()
            MyBase.New(ExceptionMessage)
        End Sub
    End Class

#End Region

#Region "Constants"

    ''' <summary>
    ''' Used by CenterFormOnMain as the divisor that converts the main form's coordinates when it
    ''' does not expose IBBPixelGeometry.
    ''' </summary>
    Friend Const HELPNAVIGATOR_TOPIC = 15

    ''' <summary>
    ''' Standard Windows message identifiers for key presses and right mouse button events.
    ''' </summary>
    Friend Const WM_KEYDOWN = &H100
    Friend Const WM_KEYUP = &H101
    Friend Const WM_SYSKEYDOWN = &H104
    Friend Const WM_SYSKEYUP = &H105
    Friend Const WM_RBUTTONDOWN = &H204
    Friend Const WM_RBUTTONUP = &H205
    Friend Const WM_RBUTTONDBLCLK = &H206

    Friend Const FILE_SUFFIX As String = ".txt"
    Friend Const DES_EMAIL_ADDRESS As String = "DataEnrichmentServices@vendor.example"

    '
    ' Mask for updating constituent keywords
    '
    Friend Const KIMASK_INDS = 8 'CIBI_IND_INDICATOR
    Friend Const KIMASK_ORGS = 4 'CIBI_ORG_INDICATOR
    ''' <summary>
    ''' Combined mask with the value 12; the two flags occupy separate bits (8 and 4), so the sum
    ''' equals their bitwise Or.
    ''' </summary>
    Friend Const KIMASK_BOTH = KIMASK_INDS + KIMASK_ORGS 'CIBI_IND_INDICATOR + CIBI_ORG_INDICATOR

    Friend Const REPBO18_USERCANCELED As Integer = -7
    Friend Const REPBO18_USERCONFIRMED As Integer = -15

    Friend Const LOCALIZER_KEY As String = "DES.CStringLocalizer"

    '
    ' Constants for the static tables entries
    '
    Friend Const ReR_MEPreProcess_StaticTable_ReportOptions As Integer = 2
    Friend Const ReR_MEUpdateAddresses_StaticTable_ReportOptions As Integer = 2
    Friend Const ReR_MEUpdateAddressReport_StaticTable_ReportOptions As Integer = 2
    Friend Const ReR_DESIntegration_StaticTable_Direction As Integer = 1
    Friend Const ReR_DESIntegration_StaticTable_ControlReportOptions As Integer = 4
    Friend Const ReR_MEPreProcess_StaticTable_FunctionsToRun As Integer = 4
    Friend Const ReR_MEUpdateAddresses_StaticTable_FunctionsToRun As Integer = 4
    Friend Const ReR_MEUpdateAddressReport_StaticTable_FunctionsToRun As Integer = 4

    Friend Const HCI_CONTACT_ATTRIBUTE_EXAMPLES As Integer = 421

#End Region

    '''
    ''' Add a new line to an existing string
    '''
    ''' <param name="s">The string to append to</param>
    ''' <param name="line">The text to add</param>
    ''' <param name="tabs">An optional number of tabs to prepend to the line</param>
    Friend Sub AddLine(ByRef s As String, ByVal line As String, Optional ByVal tabs As Integer = 0)
        ' Each tab is appended before the text, so AddLine(s, "x", 2) appends Tab, Tab, "x", CrLf
        ' to s. Zero or a negative count adds no tabs.
        If tabs > 0 Then
            For i As Integer = 1 To tabs
                s &= vbTab
            Next
        End If
        ' Every call ends the line with CrLf, so consecutive calls build a multi-line block in the
        ' caller's variable through the ByRef parameter.
        s &= line & vbCrLf

    End Sub

    '''
    ''' Used to add a carriage return and line feed to just about any string representation of text
    ''' before adding the actual text.
    '''
    ''' <param name="txt">The TextBox control containing the summary information</param>
    ''' <param name="s">The text to add to the string</param>
    ''' <param name="crlfCount">The number of vbCrLf characters to prepend to the text</param>
    Friend Sub AppendSummaryText(ByVal txt As System.Windows.Forms.TextBox, ByVal s As String, Optional ByVal crlfCount As Integer = 1)
        ' The line breaks go before the text, so a crlfCount of 0 appends s directly to the
        ' existing text. The default of 1 starts s on a new line.
        For i As Integer = 1 To crlfCount
            txt.Text &= vbCrLf
        Next

        txt.Text &= s
    End Sub

    '''
    ''' Convert an integer to a color
    '''
    ''' <param name="value">An integer representation of a color</param>
    Friend Function CColor(ByVal value As Integer) As System.Drawing.Color
        ' The integer holds red in its low byte, green in the next and blue in the third, the same
        ' layout that CInteger produces.
        Dim b, g, r As Integer

        ' Example: &HFF8040 gives r = &H40 (64), g = &H80 (128) and b = &HFF (255). Anything above
        ' the third byte is discarded by the masks.
        r = value And &HFF
        g = (value \ &H100) And &HFF
        b = (value \ &H10000) And &HFF

        Return System.Drawing.Color.FromArgb(r, g, b)
    End Function

    '''
    ''' Center a form relative to the application's main form
    '''
    ''' <param name="sc">The session context</param>
    ''' <param name="form">The child form</param>
    ''' <remarks>
    ''' This will handle forms created from templates using FORMS9 code to manipulate the location of forms.
    ''' If the main form can be cast as IBBPixelGeometry, the coordinates are already in pixels, otherwise
    ''' they must be converted from staggers to pixels by dividing by HELPNAVIGATOR_TOPIC.
    ''' </remarks>
    Friend Sub CenterFormOnMain(ByVal sc As IBBSessionContext, ByVal form As System.Windows.Forms.Form)
        ' Any error, for example a main form that does not answer, is swallowed below and the form
        ' simply keeps its current location.
        Try
            Dim psgeo As IBBPixelGeometry

            Dim Xcord As Single                    ' X coordinate
            Dim Ycord As Single                    ' Y coordinate
            Dim Xcord2 As Single                    ' X coordinate
            Dim Ycord2 As Single                    ' Y coordinate
            Dim Width As Single                    ' Width of window
            Dim Height As Single                   ' Height of window
            Dim ScreenWidth As Single
            Dim ScreenHeight As Single

            ' With IBBPixelGeometry the main form already reports pixels; otherwise its values are
            ' divided by HELPNAVIGATOR_TOPIC first.
            If TypeOf sc.MainForm Is IBBPixelGeometry Then
                psgeo = DirectCast(sc.MainForm, IBBPixelGeometry)
                Xcord = psgeo.Left
                Ycord = psgeo.Top
                Width = psgeo.Width
                Height = psgeo.Height
                psgeo = Nothing
            Else
                Xcord = sc.MainForm.Left / HELPNAVIGATOR_TOPIC
                Ycord = sc.MainForm.Top / HELPNAVIGATOR_TOPIC
                Width = sc.MainForm.Width / HELPNAVIGATOR_TOPIC
                Height = sc.MainForm.Height / HELPNAVIGATOR_TOPIC
            End If

            ScreenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size.Width
            ScreenHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size.Height

            ' Centering offsets by half the size difference. Example: a main form at (100, 50)
            ' sized 800 x 600 and a child of 400 x 300 gives (300, 200).
            Xcord2 = Xcord + (Width - form.Size.Width) / 2
            Ycord2 = Ycord + (Height - form.Size.Height) / 2

            ' Keeps the right and bottom edges on the primary screen, even when the main form is
            ' on another monitor.
            If ((Xcord2 + (form.Size.Width)) > ScreenWidth) Then
                Xcord2 = ScreenWidth - form.Size.Width
            End If

            If ((Ycord2 + (form.Size.Height)) > ScreenHeight) Then
                Ycord2 = ScreenHeight - form.Size.Height
            End If

            ' Clamping to zero comes last, so a form larger than the screen is pinned to the
            ' top-left corner rather than pushed off the top or left edge.
            If Xcord2 < 0 Then Xcord2 = 0
            If Ycord2 < 0 Then Ycord2 = 0

            form.Location = New System.Drawing.Point(CInt(Xcord2), CInt(Ycord2))

        Catch e As Exception
            'ignore -- we just won't center the form

        End Try
    End Sub

    '''
    ''' Change the file extension by using a Regular Expression and forcing
    ''' the new extension to exactly end with 3 characters.
    '''
    ''' <param name="file">The file to rename</param>
    ''' <param name="ext">The new extension</param>
    Friend Function ChangeExtension(ByVal file As String, ByVal ext As String) As String
        Dim r As Regex

        ' Only a dot followed by exactly three word characters at the very end is replaced, and
        ' ext must include its own dot. "data.txt" with ".csv" becomes "data.csv", while
        ' "data.json" or "data.gz" are returned unchanged.
        r = New Regex("\.\w{3}$")
        Return r.Replace(file, ext)

    End Function

    '''
    ''' Convert a color to an integer
    '''
    ''' <param name="value">The color to convert</param>
    Friend Function CInteger(ByVal value As System.Drawing.Color) As Integer
        ' Inverse of CColor: R + G*256 + B*65536, so Color.FromArgb(64, 128, 255) gives &HFF8040.
        ' Alpha is dropped.
        Return value.R + (value.G * &H100) + (value.B * &H10000)
    End Function

    '''
    ''' Uses the session context to create a new object in the same Apartment
    '''
    ''' <param name="sc">The session context</param>
    ''' <param name="progId">The ProgID of the object to create</param>
    Friend Function CreateInSameApartment(ByVal sc As IBBSessionContext, ByVal progId As String) As Object
        Dim o As Object

        ' The session context must also implement IBBCOMRoomate, otherwise DirectCast throws
        ' InvalidCastException.
        o = DirectCast(sc, IBBCOMRoomate).CreateObjectInSameApartment(progId)

        Return o

    End Function

    '''
    ''' Concatenate an array of strings
    '''
    ''' <param name="delimiter">The delimiter used to separate the strings</param>
    ''' <param name="values">The array of strings to concatenate</param>
    Friend Function DelimitedValues(ByVal delimiter As String, ByVal values As String()) As String
        Dim s As String

        s = ""
        ' values must not be Nothing. A delimiter is added only once s is non-empty, so leading
        ' empty strings are skipped: {"", "a", "b"} with "," gives "a,b", while {"a", "", "b"}
        ' gives "a,,b".
        For i As Integer = 0 To values.Length - 1
            If s.Length > 0 Then
                s &= delimiter
            End If
            s &= values(i)
        Next

        Return s
    End Function

    '''
    ''' Calculate the end of the last calendar quarter
    '''
    Friend Function EndOfLastQuarter() As DateTime
        ' Each test compares today against the first day of the next quarter and returns the last
        ' day of the previous one. On 10 May that is 31 March; in January to March it is 31
        ' December of the prior year.
        If DateTime.Today < New DateTime(DateTime.Today.Year, 4, 1) Then
            Return New DateTime(DateTime.Today.Year - 1, 12, 31)
        ElseIf DateTime.Today < New DateTime(DateTime.Today.Year, 7, 1) Then
            Return New DateTime(DateTime.Today.Year, 3, 31)
        ElseIf DateTime.Today < New DateTime(DateTime.Today.Year, 10, 1) Then
            Return New DateTime(DateTime.Today.Year, 6, 30)
        ElseIf DateTime.Today < New DateTime(DateTime.Today.Year + 1, 1, 1) Then
            Return New DateTime(DateTime.Today.Year, 9, 30)
        End If
    End Function

    '''
    ''' Calculate the end of the last calendar year
    '''
    Friend Function EndOfLastYear() As DateTime
        ' Returns 31 December of the year before today, with a time of midnight.
        Return New DateTime(DateTime.Today.Year - 1, 12, 31)
    End Function

    '''
    ''' Calculate the end of the current calendar quarter
    '''
    Friend Function EndOfThisQuarter() As DateTime
        ' Same quarter boundaries as EndOfLastQuarter, but returns the last day of the quarter
        ' containing today: on 10 May, 30 June.
        If DateTime.Today < New DateTime(DateTime.Today.Year, 4, 1) Then
            Return New DateTime(DateTime.Today.Year, 3, 31)
        ElseIf DateTime.Today < New DateTime(DateTime.Today.Year, 7, 1) Then
            Return New DateTime(DateTime.Today.Year, 6, 30)
        ElseIf DateTime.Today < New DateTime(DateTime.Today.Year, 10, 1) Then
            Return New DateTime(DateTime.Today.Year, 9, 30)
        ElseIf DateTime.Today < New DateTime(DateTime.Today.Year + 1, 1, 1) Then
            Return New DateTime(DateTime.Today.Year, 12, 31)
        End If
    End Function

    '''
    ''' Calculate the end of this calendar year
    '''
    Friend Function EndOfThisYear() As DateTime
        ' Returns 31 December of the current year, with a time of midnight.
        Return New DateTime(DateTime.Today.Year, 12, 31)
    End Function

    '''
    ''' Extract a binary resource from the assembly's resources
    '''
    ''' <param name="caller">The calling object</param>
    ''' <param name="resource">The name of the resource</param>
    ''' <param name="targetName">The name of the resource</param>
    ''' <param name="targetPath">The name of the path</param>
    Friend Sub ExtractBinaryResource(ByVal caller As Object, ByVal resource As String, Optional ByVal targetName As String = "", Optional ByVal targetPath As String = "")
        Dim b As Byte()
        Dim resourceStream As System.IO.Stream
        Dim sr As System.IO.BinaryReader
        Dim filename As String
        Dim fs As System.IO.FileStream
        Dim sw As System.IO.BinaryWriter

        ' The resource is looked up in the executing assembly under the namespace of caller's
        ' type, plus ".", plus resource. If no resource has that name, the stream is Nothing
        ' and the reader constructor throws.
        resourceStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(caller.GetType.Namespace & "." & resource)
        ' Reading begins before the output path is built, so a missing resource fails before any
        ' file is created.
        sr = New System.IO.BinaryReader(resourceStream)
        Try

            'remove two back slashes in case the path has double backslashes

            filename = Replace(IIf(Len(targetPath) = 0, AppDomain.CurrentDomain.BaseDirectory, targetPath) & "\" & IIf(Len(targetName) = 0, resource, targetName), "\\", "\")
            ' FileMode.Create overwrites an existing file of the same name.
            fs = New System.IO.FileStream(filename, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.Write)
            sw = New System.IO.BinaryWriter(fs)

            ' The buffer sized here is replaced by the array ReadBytes returns, which holds the
            ' whole resource.
            ReDim b(resourceStream.Length)
            b = sr.ReadBytes(resourceStream.Length)
            sw.Write(b)

            sw.Close()
            fs.Close()
        Finally
            sr.Close()
            resourceStream.Close()
        End Try

    End Sub

    '''
    ''' Extract a text resource from the assembly's resources
    '''
    ''' <param name="caller">The calling object</param>
    ''' <param name="resource">The name of the resource</param>
    ''' <param name="targetName">The name of the resource</param>
    ''' <param name="targetPath">The name of the path</param>
    Friend Function ExtractTextResource(ByVal caller As Object, ByVal resource As String, Optional ByVal targetName As String = "", Optional ByVal targetPath As String = "") As String
        ' Same naming rules as ExtractBinaryResource, but the content is read and written as text
        ' and the full path of the written file is returned to the caller.
        Dim resourceStream As System.IO.Stream
        Dim sr As System.IO.StreamReader
        Dim filename As String
        Dim sw As System.IO.StreamWriter

        'remove two back slashes in case the path has double backslashes

        filename = Replace(IIf(Len(targetPath) = 0, AppDomain.CurrentDomain.BaseDirectory, targetPath) & "\" & IIf(Len(targetName) = 0, resource, targetName), "\\", "\")
        resourceStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(caller.GetType.Namespace & "." & resource)
        sr = New System.IO.StreamReader(resourceStream)
        Try
            ' StreamWriter(path) creates or overwrites the file.
            sw = New System.IO.StreamWriter(filename)

            sw.Write(sr.ReadToEnd)

            sw.Close()
        Finally
            sr.Close()
            resourceStream.Close()
        End Try

        Return filename
    End Function

    '''
    ''' Convert a nine-digit zip code to five digits for Campaign lookups
    '''
    Friend Function FiveDigitZipCode(ByVal zip As String) As String
        Dim r As Regex
        Dim m As Match

        ' Returns the leading run of digits. For "12345-6789" group 1 is "12345". A nine-digit
        ' value without a hyphen is returned whole, and a value that does not start with a digit,
        ' such as " 12345", yields "" because the first match is the empty one at position 0.
        r = New Regex("(\d*)-?\d*")
        m = r.Match(zip)
        zip = m.Groups(1).Value
        m = Nothing
        Return zip
    End Function

    '''
    ''' Format a friendly HTML address string
    '''
    Friend Function FormatAddressForHtml(ByVal address As String, ByVal city As String, ByVal state As String, ByVal postCode As String) As String
        ' Example: "1 Main", "Springfield", "IL", "62701" gives "1 Main<BR>Springfield, IL
        ' 62701". The comma appears only when a city is followed by a state or postal code.
        If address.Length > 0 Then address &= "<BR>"
        address += city & IIf(city.Length > 0 And (state.Length > 0 Or postCode.Length > 0), ", ", "")
        ' Two spaces separate the state from a postal code; with no postal code a single trailing
        ' space is left.
        address += state & IIf(postCode.Length > 0, "  ", " ")
        address += postCode

        ' When all parts are empty only spaces remain, and the entity "&nbsp;" is returned in
        ' their place.
        If address.Trim().Length = 0 Then address = "&nbsp;"

        Return address

    End Function

    '''
    ''' Wrapper for System.Win32.Registry.GetValue that handles all general errors
    '''
    ''' <param name="hive">The Registry root</param>
    ''' <param name="key">The registry key</param>
    ''' <param name="value">The name of the Registry value</param>
    Friend Function GetRegistryValue(ByVal hive As Microsoft.Win32.RegistryHive, ByVal key As String, ByVal value As String, Optional ByRef [error] As String = "") As String
        Dim registryRoot As Microsoft.Win32.RegistryKey
        Dim subKey As Microsoft.Win32.RegistryKey

        ' LocalMachine is the fallback for any hive value not listed in the Select Case.
        registryRoot = Microsoft.Win32.Registry.LocalMachine
        ' The result starts as "", which is what callers get when the key or value is absent or an
        ' error occurs.
        GetRegistryValue = ""

        Select Case hive
            Case Microsoft.Win32.RegistryHive.ClassesRoot
                registryRoot = Microsoft.Win32.Registry.ClassesRoot
            Case Microsoft.Win32.RegistryHive.CurrentConfig
                registryRoot = Microsoft.Win32.Registry.CurrentConfig
            Case Microsoft.Win32.RegistryHive.CurrentUser
                registryRoot = Microsoft.Win32.Registry.CurrentUser
            Case Microsoft.Win32.RegistryHive.DynData
                registryRoot = Microsoft.Win32.Registry.DynData
            Case Microsoft.Win32.RegistryHive.LocalMachine
                registryRoot = Microsoft.Win32.Registry.LocalMachine
            Case Microsoft.Win32.RegistryHive.PerformanceData
                registryRoot = Microsoft.Win32.Registry.PerformanceData
            Case Microsoft.Win32.RegistryHive.Users
                registryRoot = Microsoft.Win32.Registry.Users
        End Select

        Try
            ' OpenSubKey opens read-only and returns Nothing for a missing key, which is handled
            ' without an exception.
            subKey = registryRoot.OpenSubKey(key)
            If Not subKey Is Nothing Then
                If Not subKey.GetValue(value) Is Nothing Then
                    GetRegistryValue = CStr(subKey.GetValue(value))
                End If
                subKey.Close()
            End If
        Catch ex As Exception
            ' [error] is only written when the caller passed a variable; an exception message
            ' takes precedence over the message set in Finally.
            If Not [error] Is Nothing Then
                [error] = ex.Message
            End If
        Finally
            ' "Registry key not found" is also reported when the value exists but is an empty
            ' string, because only the result's length is checked.
            If Not [error] Is Nothing AndAlso [error].Length = 0 AndAlso GetRegistryValue.Length = 0 Then
                [error] = "Registry key not found"
            End If
        End Try

    End Function

    '''
    ''' Return "a" or "an" for a service's name
    '''
    Friend Function IndefiniteArticle(ByVal service As ServiceId) As String

        ' Services not listed, such as GivingScore, get "a".
        Select Case service
            Case Common.ServiceId.AddressAccelerator
                Return "an"
            Case Common.ServiceId.AddressFinder
                Return "an"
            Case Common.ServiceId.AgeFinder
                Return "an"
            Case Common.ServiceId.PeopleFinder
                Return "a"
            Case Common.ServiceId.PhoneFinder
                Return "a"
            Case Common.ServiceId.ProspectPoint
                Return "a"
            Case Common.ServiceId.EmailFinder
                Return "an"
            Case Else
                Return "a"
        End Select

    End Function

    '''
    ''' Localize a global string
    '''
    ''' <param name="sc">The session context</param>
    ''' <param name="s">The string to localize</param>
    ''' <remarks>
    ''' The caller can determine if the string is localized by comparing it to be original string
    ''' on return:
    '''
    ''' s = Localize(sc, "abc")
    ''' If s Is "abc" Then
    '''    Unable to localize
    ''' End If
    ''' </remarks>
    Friend Function Localize(ByVal sc As IBBSessionContext, ByVal s As String) As String
        Dim localizer As CStringLocalizer

        ' The localizer must already be stored in GlobalObjects under LOCALIZER_KEY, and its type
        ' must be CStringLocalizer for the CType to succeed.
        localizer = CType(sc.GlobalObjects(Common.LOCALIZER_KEY), CStringLocalizer)
        s = localizer.BBString(s)
        localizer = Nothing

        Return s
    End Function

    '''
    ''' Wrapper for BBStandardString
    '''
    ''' <param name="sc">The session context object</param>
    ''' <param name="bbStr">The key to the standard string to be retrieved</param>
    ''' <remarks>
    ''' Returns the appropriate standard string localized for the current culture information set.
    ''' </remarks>
    Friend Function GetBBStandardString(ByVal sc As IBBSessionContext, ByVal bbStr As BBStringKeys) As String
        ' Uses the same shared localizer as Localize, but looks up a predefined string by key
        ' instead of translating text.
        Dim localizer As CStringLocalizer = CType(sc.GlobalObjects(Common.LOCALIZER_KEY), CStringLocalizer)
        Return localizer.BBStandardString(bbStr)
    End Function

    '''
    ''' Iterate through a control's children and localize their Caption or Text property, as appropriate
    '''
    Friend Sub LocalizeControlCaption(ByVal sc As IBBSessionContext, ByVal control As System.Windows.Forms.Control)
        Dim o As System.Windows.Forms.Control

        ' Recurses depth first into every child, so labels inside panels and group boxes at any
        ' depth are reached.
        For Each o In control.Controls
            LocalizeControlCaption(sc, o)
        Next
        ' Only Label and GroupBox text is replaced; buttons, text boxes and other controls are
        ' walked for their children but keep their own text.
        If TypeOf control Is System.Windows.Forms.Label Or _
            TypeOf control Is System.Windows.Forms.GroupBox Then
            control.Text = Localize(sc, control.Text)
        End If

    End Sub

    ''' <summary>
    ''' Localizes every control on form f through LocalizeControlCaption, then the form's title bar.
    ''' </summary>
    Friend Sub LocalizeControlCaptions(ByVal sc As IBBSessionContext, ByVal f As System.Windows.Forms.Form)
        Dim ctl As System.Windows.Forms.Control

        For Each ctl In f.Controls
            LocalizeControlCaption(sc, ctl)
        Next

        f.Text = Localize(sc, f.Text)
    End Sub

    '''
    ''' Break a fully qualified filename into its components (only name and extension currently supported)
    '''
    ''' <param name="fileName">The fully qualified filename</param>
    ''' <param name="name">The name of the file</param>
    ''' <param name="extension">The extension of the file</param>
    Friend Sub ParseFilename(ByVal fileName As String, ByRef name As String, ByRef extension As String)
        Dim matcher As System.Text.RegularExpressions.Regex

        ' The first group is greedy, so the split happens at the last dot. "c:\dir\a.b.txt" gives
        ' name "c:\dir\a.b" and extension "txt". A name with no dot does not match, and both
        ' outputs become "".
        matcher = New Regex("(.*)\.(.*)$")

        name = matcher.Match(fileName).Groups(1).Value
        extension = matcher.Match(fileName).Groups(2).Value

        If name Is Nothing Then name = ""
        If extension Is Nothing Then extension = ""

    End Sub

    '''
    ''' Get the current version information about a product or service
    '''
    ''' <param name="sc">The session context</param>
    ''' <param name="product">The component name</param>
    Friend Function ProductVersion(ByVal sc As IBBSessionContext, ByVal product As String) As String

        ' No separator goes between product and the major version: product "DES" with version 7,
        ' 9, 5 gives "DES7-9-5".
        Return product & sc.VersionInfo(BBVersionInfo.BBVerInfoMajor) & "-" & _
            sc.VersionInfo(BBVersionInfo.BBVerInfoMinor) & "-" & _
            sc.VersionInfo(BBVersionInfo.BBVerInfoBuild)

    End Function

    '''
    ''' Surround a string with double quotes
    '''
    Friend Function Quote(ByVal s As String) As String
        ' Chr(34) is the double-quote character. Quotes already inside s are not escaped.
        Return Chr(34) & s & Chr(34)
    End Function

    '''
    ''' Return a string that can be provided to BBConnection
    '''
    Friend Function ReAuthorization() As String
        Dim s1() As Char = "<AUTH_KEY_SUFFIX>".ToCharArray()
        Dim s2() As Char = "<AUTH_KEY_PREFIX_REVERSED>".ToCharArray()

        ' The result is the characters of s2 in reverse order followed by s1 unchanged.
        Return StrReverse(New String(s2)) & New String(s1)
    End Function

    ''' <summary>
    ''' Maps each character by its 1-based position and the text length; characters at or above a
    ''' threshold pass through unchanged.
    ''' </summary>
    Friend Function Recombobulate(ByVal text As String) As String
        Dim letter As String
        Dim old As Integer
        Dim textLength As Integer
        Dim ret As Integer
        Dim s As String = ""

        textLength = Len(text)
        For i As Integer = 1 To textLength
            letter = Mid(text, i, 1)
            ' Get a number derived from both variables
            ret = (150 + i Mod 56 + textLength Mod 51) \ 2 * 2 + 1

            ' Is the new number and the old number too close?
            old = Asc(letter)

            ' A code from 1 to ret - 1 is replaced by ret - old, which stays in the same range, so
            ' running the text through again restores it. Example, with ret 39: a tab (9) becomes
            ' 30, and 30 maps back to 9.
            If (old > 0 And old < ret) Then
                old = ret - old
            End If

            ' Add the new character to the return array
            s = s & Chr(old)
        Next

        Return s

    End Function
    '''
    ''' Convert a string to Decimal type without exceptions
    '''
    ''' <param name="s">The string to convert</param>
    Friend Function SafeCDec(ByVal s As String) As Decimal

        ' Non-numeric input, including "", returns 0. "12.5" returns 12.5.
        SafeCDec = 0

        If (IsNumeric(s)) Then
            Try
                ' IsNumeric can accept text that CDec still rejects or that overflows Decimal;
                ' such failures also leave the result at 0.
                SafeCDec = CDec(s)
            Catch ex As Exception
            End Try
        End If

    End Function

    '''
    ''' Safely retrieve the data stored in a data row field
    '''
    ''' <param name="row">The data row</param>
    ''' <param name="field">The ordinal position of the field to retrieve</param>
    ''' <remarks>
    ''' This routine sometimes has multiple implementations since, historically, NULLS
    ''' have been represented as NULLS, DBNull and empty strings. All, however, produce
    ''' the same result of returning an empty "".
    ''' </remarks>
    Friend Function SafeGetFieldValue(ByVal row As DataRow, ByVal [field] As Integer) As String
        ' [field] is a column ordinal. Any non-null value is converted with CStr.
        If IsDBNull(row.Item([field])) Then
            Return ""
        Else
            Return CStr(row.Item([field]))
        End If
    End Function

    Friend Function SafeGetFieldValueForHtml(ByVal row As DataRow, ByVal [field] As Integer) As String
        Dim result As String

        result = SafeGetFieldValue(row, [field])
        ' An empty or DBNull value becomes "&nbsp;", the same placeholder FormatAddressForHtml
        ' uses.
        If result.Length = 0 Then result = "&nbsp;"

        Return result
    End Function

    Friend Function SafeGetString(ByVal reader As OleDb.OleDbDataReader, ByVal [field] As Integer) As String
        ' The column must actually be a string type, because OleDbDataReader.GetString does not
        ' convert other types.
        If reader.IsDBNull([field]) Then
            Return ""
        Else
            Return reader.GetString([field])
        End If
    End Function

    ''' <summary>
    ''' Returns text rather than an Integer so that a database null can be represented as "".
    ''' GetInt32 requires an Int32 column.
    ''' </summary>
    Friend Function SafeGetInt32(ByVal reader As OleDb.OleDbDataReader, ByVal [field] As Integer) As String
        If reader.IsDBNull([field]) Then
            Return ""
        Else
            Return reader.GetInt32([field]).ToString()
        End If
    End Function

    ''' <summary>
    ''' Same pattern as SafeGetInt32 for double columns, formatted with the current culture by
    ''' ToString.
    ''' </summary>
    Friend Function SafeGetDouble(ByVal reader As OleDb.OleDbDataReader, ByVal [field] As Integer) As String
        If reader.IsDBNull([field]) Then
            Return String.Empty
        Else
            Return reader.GetDouble([field]).ToString()
        End If
    End Function
    '''
    ''' Wrapper for System.Win32.Registry.SetValue that handles all general errors
    '''
    ''' <param name="hive">The Registry root</param>
    ''' <param name="key">The registry key</param>
    ''' <param name="value">The name of the Registry value</param>
    ''' <param name="data">The data to store in the Registry value</param>
    Friend Sub SetRegistryValue(ByVal hive As Microsoft.Win32.RegistryHive, ByVal key As String, ByVal value As String, ByVal data As String, Optional ByRef [error] As String = "")
        Dim registryRoot As Microsoft.Win32.RegistryKey
        Dim subKey As Microsoft.Win32.RegistryKey

        ' LocalMachine is the fallback for any unlisted hive, as in GetRegistryValue.
        registryRoot = Microsoft.Win32.Registry.LocalMachine

        Select Case hive
            Case Microsoft.Win32.RegistryHive.ClassesRoot
                registryRoot = Microsoft.Win32.Registry.ClassesRoot
            Case Microsoft.Win32.RegistryHive.CurrentConfig
                registryRoot = Microsoft.Win32.Registry.CurrentConfig
            Case Microsoft.Win32.RegistryHive.CurrentUser
                registryRoot = Microsoft.Win32.Registry.CurrentUser
            Case Microsoft.Win32.RegistryHive.DynData
                registryRoot = Microsoft.Win32.Registry.DynData
            Case Microsoft.Win32.RegistryHive.LocalMachine
                registryRoot = Microsoft.Win32.Registry.LocalMachine
            Case Microsoft.Win32.RegistryHive.PerformanceData
                registryRoot = Microsoft.Win32.Registry.PerformanceData
            Case Microsoft.Win32.RegistryHive.Users
                registryRoot = Microsoft.Win32.Registry.Users
        End Select

        Try
            ' CreateSubKey opens the key for writing and creates it and any missing parent keys.
            ' The value is stored as a string. On success [error] is left as the caller passed it.
            subKey = registryRoot.CreateSubKey(key)
            If Not subKey Is Nothing Then
                subKey.SetValue(value, data)
                subKey.Close()
            End If
        Catch ex As Exception
            If Not [error] Is Nothing Then
                [error] = ex.Message
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Cache of the character-class body used by StripGack, built on the first call and reused for
    ''' the rest of the run.
    ''' </summary>
    Private _gack As String = ""

    '''
    ''' Replace all non-printable characters in a string with a space
    '''
    Friend Function StripGack(ByVal s As String) As String
        Dim matcher As Regex
        Dim i As Short

        If _gack.Length = 0 Then
            ' Covers codes 0 to 31 except 9, so tabs are kept while other control characters,
            ' including CR and LF, are replaced.
            _gack = "\x00\x01\x02\x03\x04\x05\x06\x07\x08\x0A\x0B\x0C\x0D\x0E\x0F\x10" & _
                "\x11\x12\x13\x14\x15\x16\x17\x18\x19\x1A\x1B\x1C\x1D\x1E\x1F"
            ' Adds every code from 127 to 255. Hex gives two digits for these values, for example
            ' "\x7F" and "\xFF".
            For i = 127 To 255
                _gack &= "\x" & Microsoft.VisualBasic.Right(Hex(i), 2)
            Next
        End If

        ' Every matched character becomes one space, so the string length is unchanged.
        matcher = New Regex("[" & _gack & "]")
        Return matcher.Replace(s, " ")

    End Function

    '''
    ''' Return a service's translated name from its ID
    '''
    Friend Function TranslateServiceId(ByVal id As ServiceId) As String
        ' Services without a case, such as GivingScore, translate to "".
        Select Case id
            Case Common.ServiceId.AddressAccelerator
                Return "AddressAccelerator"
            Case Common.ServiceId.AddressFinder
                Return "AddressFinder"
            Case Common.ServiceId.AgeFinder
                Return "AgeFinder"
            Case Common.ServiceId.Checkup
                Return "Data Health Checkup"
            Case Common.ServiceId.CongressionalDistrictFinder
                Return "Congressional District Finder"
            Case Common.ServiceId.CountyFinder
                Return "CountyFinder"
            Case Common.ServiceId.DeceasedRecordFinder
                Return "Deceased Record Finder"
            Case Common.ServiceId.EmailFinder
                Return "EmailFinder"
            Case Common.ServiceId.GenderFinder
                Return "GenderFinder"
            Case Common.ServiceId.MatchFinder
                Return "MatchFinder"
            Case Common.ServiceId.PeopleFinder
                Return "PeopleFinder"
            Case Common.ServiceId.PhoneFinder
                Return "PhoneFinder"
            Case Common.ServiceId.ProspectPoint
                Return "ProspectPoint"
            Case Common.ServiceId.GarveRix
                Return "GarveRix"
            Case Common.ServiceId.CreditCardUpdater
                Return "Credit Card Updater"
            Case Else
                Return ""
        End Select
    End Function

    '''
    ''' Get the string representation of a request's status
    '''
    Friend Function TranslateStatus(ByVal status As Request.ResponseStatus) As String
        ' Values outside the listed statuses return "".
        Select Case status
            Case Request.ResponseStatus.Complete
                Return "Complete"
            Case Request.ResponseStatus.Pending
                Return "Pending"
            Case Request.ResponseStatus.ReadyLocal
                Return "Ready (Local)"
            Case Request.ResponseStatus.ReadyRemote
                Return "Ready (Remote)"
            Case Request.ResponseStatus.Unknown
                Return "Unknown"
            Case Else
                Return ""
        End Select
    End Function

    ''' Replace a file extension with a wild card
    '''
    ''' <param name="file">The file name</param>
    Friend Function WildCard(ByVal file As String) As String
        Dim r As Regex
        Dim m As MatchCollection
        Dim n As String

        ' file must end in a dot and exactly three word characters; otherwise m holds no match and
        ' m(0) throws ArgumentOutOfRangeException.
        r = New Regex("(\.\w{3})$")
        m = r.Matches(file)
        n = m(0).Value

        ' Inserts "*" before the extension: "report.txt" becomes "report*.txt".
        Return r.Replace(file, "*" & n)

    End Function

    ' The following functions are introduced to take advantage of VS2013 intellisense for long constants whose values are cryptic.
    Friend Function FieldConstant(ByVal [field] As ECONSTIT_ADDRESSFields) As Integer
        ' The enum value is returned as its underlying Integer through implicit widening.
        Return [field]
    End Function

    Friend Function FieldConstant(ByVal [field] As ERECORDSFields) As Integer
        Return [field]
    End Function

#Region "Report Instance Properties"

    ''' <summary>
    ''' Reads one field of a format parameter, the Value field by default. Disabled and Option can
    ''' be requested instead.
    ''' </summary>
    Friend Function GetFormatProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_FormatParameters, Optional ByVal field As EReR_ParameterValuesFields = EReR_ParameterValuesFields.EReR_ParameterValues_Value) As Object
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_FormatParameters_1, prop, 1, "1")
        Return dataObject.Fields(field)

    End Function

    ''' <summary>
    ''' Always writes the Value field, coerced to String by SetParameterValueField.
    ''' </summary>
    Friend Sub SetFormatProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_FormatParameters, ByVal rhs As Object)
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_FormatParameters_1, prop, 1, "1")
        SetParameterValueField(dataObject, EReR_ParameterValuesFields.EReR_ParameterValues_Value, rhs)

    End Sub

    ''' <summary>
    ''' Same lookup as GetFormatProperty, in the query-parameter group.
    ''' </summary>
    Friend Function GetQueryProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_QueryParamters, Optional ByVal field As EReR_ParameterValuesFields = EReR_ParameterValuesFields.EReR_ParameterValues_Value) As Object
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_QueryParameters_1, prop, 1, "1")
        Return dataObject.Fields(field)

    End Function

    ''' <summary>
    ''' Unlike SetFormatProperty, the caller chooses which field is written. The coercion follows
    ''' SetParameterValueField.
    ''' </summary>
    Friend Sub SetQueryProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_QueryParamters, ByVal field As EReR_ParameterValuesFields, ByVal rhs As Object)
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_QueryParameters_1, prop, 1, "1")
        SetParameterValueField(dataObject, field, rhs)

    End Sub

    ''' <summary>
    ''' The GetSpecificProperty and SetSpecificProperty overloads differ only in the enum type of
    ''' prop, so the compiler picks one by the enum passed. All of them read the same
    ''' specific-parameter group.
    ''' </summary>
    Friend Function GetSpecificProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_DESIntegration_SpecificParams, Optional ByVal field As EReR_ParameterValuesFields = EReR_ParameterValuesFields.EReR_ParameterValues_Value) As Object
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_Specific_1, prop, 1, "1")
        Return dataObject.Fields(field)

    End Function

    Friend Function GetSpecificProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_MEPreProcess_SpecificParams, Optional ByVal field As EReR_ParameterValuesFields = EReR_ParameterValuesFields.EReR_ParameterValues_Value) As Object
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_Specific_1, prop, 1, "1")
        Return dataObject.Fields(field)

    End Function

    Friend Function GetSpecificProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_MEUpdateAddresses_SpecificParams, Optional ByVal field As EReR_ParameterValuesFields = EReR_ParameterValuesFields.EReR_ParameterValues_Value) As Object
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_Specific_1, prop, 1, "1")
        Return dataObject.Fields(field)

    End Function

    Friend Function GetSpecificProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_MEUpdateAddressReport_SpecificParams, Optional ByVal field As EReR_ParameterValuesFields = EReR_ParameterValuesFields.EReR_ParameterValues_Value) As Object
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_Specific_1, prop, 1, "1")
        Return dataObject.Fields(field)

    End Function

    Friend Sub SetSpecificProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_DESIntegration_SpecificParams, ByVal field As EReR_ParameterValuesFields, ByVal rhs As Object)
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_Specific_1, prop, 1, "1")
        SetParameterValueField(dataObject, field, rhs)

    End Sub

    Friend Sub SetSpecificProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_MEPreProcess_SpecificParams, ByVal field As EReR_ParameterValuesFields, ByVal rhs As Object)
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_Specific_1, prop, 1, "1")
        SetParameterValueField(dataObject, field, rhs)

    End Sub

    Friend Sub SetSpecificProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_MEUpdateAddresses_SpecificParams, ByVal field As EReR_ParameterValuesFields, ByVal rhs As Object)
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_Specific_1, prop, 1, "1")
        SetParameterValueField(dataObject, field, rhs)

    End Sub

    Friend Sub SetSpecificProperty(ByVal ri As IBBReportInstance, ByVal prop As EReR_MEUpdateAddressReport_SpecificParams, ByVal field As EReR_ParameterValuesFields, ByVal rhs As Object)
        Dim dataObject As IBBDataObject

        dataObject = ri.PropertyDataObject(EReR_ParameterTypeOffSets.EReR_Specific_1, prop, 1, "1")
        SetParameterValueField(dataObject, field, rhs)

    End Sub

    ''' <summary>
    ''' Each known field is coerced to its storage type: Disabled to Boolean, Option to Integer and
    ''' Value to String. An Option of "3" is stored as 3, while text that CBool or CInt cannot
    ''' convert throws InvalidCastException. Other fields are stored as given.
    ''' </summary>
    Friend Sub SetParameterValueField(ByVal o As IBBDataObject, ByVal field As EReR_ParameterValuesFields, ByVal rhs As Object)
        Select Case field
            Case EReR_ParameterValuesFields.EReR_ParameterValues_Disabled
                o.Fields(field) = CBool(rhs)
            Case EReR_ParameterValuesFields.EReR_ParameterValues_Option
                o.Fields(field) = CInt(rhs)
            Case EReR_ParameterValuesFields.EReR_ParameterValues_Value
                o.Fields(field) = CStr(rhs)
            Case Else
                o.Fields(field) = rhs
        End Select
    End Sub

#End Region

#Region "Requex"

#Region "REQuEx"

    Friend Sub CancelQuery(ByVal sc As IBBSessionContext, ByRef bResumeProcess As Boolean)

        ' The default button is No, so pressing Enter keeps the process running. Only an explicit
        ' Yes clears bResumeProcess.
        If MessageBox.Show("Are you sure you want to cancel this process?", sc.MsgBoxCaption, MessageBoxButtons.YesNo, _
           MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            bResumeProcess = False
        Else
            bResumeProcess = True
        End If

    End Sub

    Friend Function ShowProgressForm(ByVal sc As IBBSessionContext, ByVal pc As IBBProgressClient, ByVal formCaption As String, ByVal actionDescription As String, ByVal showPercent As Boolean) As Boolean
        Dim _canceled As Boolean = False
        Dim _ProgressForm As CProgressForm = Nothing

        Try

            ' The form is a COM object made through the session context's apartment and is
            ' released in Finally on every path.
            _ProgressForm = CType(Common.CreateInSameApartment(sc, "RELibUI7.CProgressForm"), CProgressForm)

            With _ProgressForm
                .Init(sc)
                .FormCaption = formCaption
                .ActionDescription = actionDescription
                ' With ThrowProcessErrors set, a failure inside Process surfaces here as an
                ' exception rather than being handled by the form.
                .ThrowProcessErrors = True
                .ShowProgress = True
                .ShowCancel = True

                If showPercent Then
                    ' The percentage tooltip settings live on the IBBProgressForm interface, so
                    ' the form is cast to it.
                    With CType(_ProgressForm, IBBProgressForm)
                        .TooltipCaption = "% complete"
                        .NoMaximumInTooltipCaption = True
                    End With
                End If

                ' Hands the progress client to the form. Cancelled is then read as a nonzero flag.
                .Process(pc)
                _canceled = (.Cancelled <> 0)
            End With

        Catch ex As Exception
            ' An error whose message equals one of the credential texts is rethrown as the typed
            ' exception, so callers can catch NoCredentialsException or
            ' InvalidCredentialsException by type.
            If ex.Message = NoCredentialsException.ExceptionMessage Then
                Throw New NoCredentialsException
            ElseIf ex.Message = InvalidCredentialsException.ExceptionMessage Then
                Throw New InvalidCredentialsException
            Else
                Throw ex
            End If
        Finally
            If Not _ProgressForm Is Nothing Then
                _ProgressForm.CloseDown()
                Marshal.ReleaseComObject(_ProgressForm)
                _ProgressForm = Nothing
            End If
        End Try

        ' True means the process ran without being canceled; an error throws instead of returning.
        Return Not _canceled
    End Function

    Friend Function CreateStaticQuery(ByVal sc As IBBSessionContext, ByVal name As String, ByVal description As String) As CStaticQ

        ''Requex Stuffs-------------------
        CreateStaticQuery = Nothing
        Dim qa As CStaticQ = CType(CreateInSameApartment(sc, "REQuEx7.CStaticQ"), CStaticQ)
        qa.Init(sc)
        ' On failure the object is closed and released here, so the caller never receives or needs
        ' to release a failed query.
        If Not qa.Create(bbSearchTypes.bbSearchTypeConstituent, "Data Health Center", Nothing, description, 0, name, _
                                    True, True, False) Then
            qa.CloseDown()
            Marshal.ReleaseComObject(qa)
            qa = Nothing
            Exit Function
        End If

        Return qa
    End Function

    ''' <summary>
    ''' Pairs with CreateStaticQuery. EndCreate runs only when complete is True, then the object is
    ''' always closed and released. Because query is ByRef, the caller's variable is cleared, and a
    ''' second call does nothing.
    ''' </summary>
    Friend Sub ReleaseStaticQuery(ByRef query As CStaticQ, ByVal complete As Boolean)
        If Not query Is Nothing Then
            If complete Then
                query.EndCreate(Nothing, False)
            End If

            query.CloseDown()
            Marshal.ReleaseComObject(query)
            query = Nothing
        End If
    End Sub

#End Region

#End Region

#Region "PIA Shortcuts"

    Friend Function AddAnchorElement(ByVal doc As mshtml.HTMLDocument) As mshtml.HTMLAnchorElement
        Dim element As mshtml.HTMLAnchorElement

        ' createElement does not insert the element; the caller must append it to the document.
        element = CType(doc.createElement("A"), mshtml.HTMLAnchorElement)
        Return element

    End Function

    Friend Function AddDivElement(ByVal doc As mshtml.HTMLDocument) As mshtml.HTMLDivElement
        Dim element As mshtml.HTMLDivElement

        element = CType(doc.createElement("DIV"), mshtml.HTMLDivElement)
        Return element

    End Function

    Friend Function AddInputElement(ByVal doc As mshtml.HTMLDocument) As mshtml.HTMLInputElement
        Dim element As mshtml.HTMLInputElement

        element = CType(doc.createElement("INPUT"), mshtml.HTMLInputElement)
        Return element

    End Function

    Friend Function AddTableCell(ByVal row As mshtml.HTMLTableRow) As mshtml.HTMLTableCell
        Dim cell As mshtml.HTMLTableCell

        ' An index of -1 appends the new cell after the row's existing cells.
        cell = CType(row.insertCell(-1), mshtml.HTMLTableCell)
        Return cell

    End Function

    ''' <summary>
    ''' Chains to the single-argument overload and then sets the CSS class; the three-argument
    ''' overload chains here and adds the width.
    ''' </summary>
    Friend Function AddTableCell(ByVal row As mshtml.HTMLTableRow, ByVal className As String) As mshtml.HTMLTableCell
        Dim cell As mshtml.HTMLTableCell

        cell = AddTableCell(row)
        cell.className = className
        Return cell

    End Function

    Friend Function AddTableCell(ByVal row As mshtml.HTMLTableRow, ByVal className As String, ByVal width As String) As mshtml.HTMLTableCell
        Dim cell As mshtml.HTMLTableCell

        cell = AddTableCell(row, className)
        cell.width = width
        Return cell

    End Function

    Friend Function GetImage(ByVal doc As mshtml.HTMLDocument, ByVal id As String) As mshtml.HTMLImg

        ' These lookups search document.all by id or name. The element found must be of the
        ' requested type, otherwise CType throws InvalidCastException.
        Return CType(doc.all.item(id, System.Reflection.Missing.Value), mshtml.HTMLImg)

    End Function

    Friend Function GetDivElement(ByVal doc As mshtml.HTMLDocument, ByVal id As String) As mshtml.HTMLDivElement

        Return CType(doc.all.item(id, System.Reflection.Missing.Value), mshtml.HTMLDivElement)

    End Function

    Friend Function GetElement(ByVal doc As mshtml.HTMLDocument, ByVal id As String) As mshtml.IHTMLElement

        Return CType(doc.all.item(id, Reflection.Missing.Value), mshtml.IHTMLElement)

    End Function

    Friend Function GetIFrame(ByVal doc As mshtml.HTMLDocument, ByVal id As String) As mshtml.HTMLIFrame

        Return CType(doc.all.item(id, System.Reflection.Missing.Value), mshtml.HTMLIFrame)

    End Function

    Friend Function GetInputElement(ByVal doc As mshtml.HTMLDocument, ByVal id As String) As mshtml.HTMLInputElement

        Return CType(doc.all.item(id, System.Reflection.Missing.Value), mshtml.HTMLInputElement)

    End Function

    Friend Function GetTable(ByVal doc As mshtml.HTMLDocument, ByVal id As String) As mshtml.HTMLTable

        Return CType(doc.all.item(id, System.Reflection.Missing.Value), mshtml.HTMLTable)

    End Function

    Friend Function GetTableCell(ByVal doc As mshtml.HTMLDocument, ByVal id As String) As mshtml.HTMLTableCell

        Return CType(doc.all.item(id, System.Reflection.Missing.Value), mshtml.HTMLTableCell)

    End Function

#End Region

#Region "Help"

    ''' <summary>
    ''' Module-wide help file path, initially "".
    ''' </summary>
    Friend g_helpFile As String = ""

    ''' <summary>
    ''' Numeric identifiers for each service. IndefiniteArticle and TranslateServiceId map them to
    ''' text, and GivingScore has a case in neither, so it falls to their defaults.
    ''' </summary>
    Friend Enum ServiceId As Integer
        AddressAccelerator = 1
        AddressFinder = 2
        AgeFinder = 3
        Checkup = 4
        CongressionalDistrictFinder = 5
        CountyFinder = 6
        DeceasedRecordFinder = 7
        EmailFinder = 8
        GenderFinder = 9
        MatchFinder = 10
        PeopleFinder = 11
        PhoneFinder = 12
        ProspectPoint = 13
        GarveRix = 14
        GivingScore = 15
        CreditCardUpdater = 16 'Updater
    End Enum

    ''' <summary>
    ''' Numeric context values, starting at 0, that identify each screen that can open help.
    ''' </summary>
    Friend Enum HelpContext As Integer
        CreateRequest = 0
        IndividualAddressSelection = 1
        OrganizationAddressSelection = 2
        ManuallyUploadRequest = 3
        ManuallyDownloadRequest = 4
        RunReport = 5
        UpdateDatabase = 6
        UpdateDatabaseInteractive = 7
    End Enum


#End Region

End Module
