' Stand-in for the RE7 host's helpers in RELibA: the field formatter (RELibA7.CFieldFormater: phone
' numbers, dates, money as the host shows them), the host's paths (RELibA7.CPaths) and the string
' localizer (RELibA7.CStringLocalizer).
Imports System.Globalization
Imports System.IO

Namespace RELibA

    Public Enum bbPaths
        bbRootFolder = 1
        bbpBBRoot = 1
        bbBBImageFolder = 2
        bbPathData = 3
        bbpDocs = 4
        bbpExtras = 5
        ePath_ = 6
        ePath_SystemShare = 7
        ePath_7x = 8
    End Enum

    Public Enum bbFiles
        reSYSTEM = 1
        UserDatabase = 2
    End Enum

    Public Class _CFieldFormater
        Private _sc As Object

        ''' <summary>Format used by FormatPhone when none is passed.</summary>
        Public Property PhoneFormat As Object

        Public Sub Init(ByVal oSessionContext As Object)
            _sc = oSessionContext
        End Sub

        Public Sub CloseDown()
            _sc = Nothing
        End Sub

        ''' <summary>A 10-digit (or 1 + 10-digit) North American number as (999) 999-9999; other
        ''' numbers as they are.</summary>
        Public Function FormatPhone(ByVal sPhone As Object, Optional ByVal lFormat As Object = Nothing) As String
            Dim s As String = If(sPhone Is Nothing OrElse sPhone Is DBNull.Value, "", CStr(sPhone))
            Dim digits As String = New String(s.Where(AddressOf Char.IsDigit).ToArray())
            If digits.Length = 11 AndAlso digits.StartsWith("1") Then digits = digits.Substring(1)
            If digits.Length <> 10 Then Return s.Trim()
            Return "(" & digits.Substring(0, 3) & ") " & digits.Substring(3, 3) & "-" & digits.Substring(6)
        End Function

        ''' <summary>Kind of a format descriptor, from its member names (date, money, phone or text).</summary>
        Private Shared Function Kind(ByVal descriptor As Object) As String
            Dim t As Type = If(descriptor IsNot Nothing AndAlso descriptor.GetType().IsEnum, descriptor.GetType(), GetType(EFormatDescriptors))
            Dim names As String = String.Join(" ", [Enum].GetNames(t).Where(Function(n) Convert.ToInt64([Enum].Parse(t, n)) = CLng(descriptor))).ToUpperInvariant()
            If names.Contains("DATE") OrElse names.Contains("BIRTH") Then Return "date"
            If names.Contains("MONEY") OrElse names.Contains("CURRENCY") Then Return "money"
            If names.Contains("PHONE") Then Return "phone"
            Return "text"
        End Function

        ''' <summary>A value as the host shows a field of this format: dates as short dates (a
        ''' fuzzy yyyymmdd date too), money as currency, phones as FormatPhone.</summary>
        Public Function FormatField(ByVal lDescriptor As Object, ByVal vValue As Object, Optional ByVal bForEdit As Boolean = False) As String
            Dim s As String = If(vValue Is Nothing OrElse vValue Is DBNull.Value, "", CStr(vValue))
            If s = "" Then Return ""
            Select Case Kind(lDescriptor)
                Case "date" : Return FormatDateText(s)
                Case "money" : Return If(IsNumeric(s), CDec(s).ToString("C", CultureInfo.CurrentCulture), s)
                Case "phone" : Return FormatPhone(s)
            End Select
            Return s
        End Function

        ''' <summary>Whether a value fits a field of this format (dates: a date or a fuzzy date;
        ''' money: a number); the message says why not.</summary>
        Public Function ValidateField(ByVal vValue As Object, ByVal lDescriptor As Object, Optional ByVal bRequired As Boolean = False, Optional ByVal b2 As Boolean = False, Optional ByVal b3 As Boolean = False, Optional ByRef sMessage As String = "", Optional ByRef sFormatted As String = "") As Boolean
            Dim s As String = If(vValue Is Nothing OrElse vValue Is DBNull.Value, "", CStr(vValue)).Trim()
            If s = "" Then
                If bRequired Then sMessage = "A value is required."
                Return Not bRequired
            End If
            Dim ok As Boolean = True
            Select Case Kind(lDescriptor)
                Case "date"
                    Dim d As Date
                    ok = Date.TryParse(s, d) OrElse System.Text.RegularExpressions.Regex.IsMatch(s, "^(\d{1,2}/)?\d{4}$|^\d{8}$")
                Case "money"
                    ok = IsNumeric(s)
            End Select
            If ok Then sFormatted = FormatField(lDescriptor, s) Else sMessage = "'" & s & "' is not a valid value."
            Return ok
        End Function

        Public Function FormatDate(ByVal vDate As Object, Optional ByVal lDescriptor As Object = Nothing) As String
            Return FormatDateText(If(vDate Is Nothing OrElse vDate Is DBNull.Value, "", CStr(vDate)))
        End Function

        Private Shared Function FormatDateText(ByVal s As String) As String
            If s.Length = 8 AndAlso s.All(AddressOf Char.IsDigit) Then
                Dim y As Integer = CInt(s.Substring(0, 4)), m As Integer = CInt(s.Substring(4, 2)), d As Integer = CInt(s.Substring(6, 2))
                If m = 0 Then Return y.ToString()
                If d = 0 Then Return m & "/" & y
                Return New Date(y, m, d).ToShortDateString()
            End If
            Dim dt As Date
            If Date.TryParse(s, dt) Then Return dt.ToShortDateString()
            Return s
        End Function
    End Class

    Public Class CFieldFormater
        Inherits _CFieldFormater
    End Class

    ''' <summary>The host's folders: under the RE7 folder of the machine's application data, each
    ''' ending with a separator.</summary>
    Public Class CPaths
        Public Function BBPath(ByVal lPath As bbPaths) As String
            Dim root As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RE7")
            Dim folder As String = ""
            Select Case lPath
                Case bbPaths.bbBBImageFolder : folder = "Images"
                Case bbPaths.bbPathData : folder = "Data"
                Case bbPaths.bbpDocs : folder = "Docs"
                Case bbPaths.bbpExtras : folder = "Extras"
                Case bbPaths.ePath_, bbPaths.ePath_SystemShare : folder = "Shared"
                Case bbPaths.ePath_7x : folder = "7x"
            End Select
            Dim p As String = If(folder = "", root, Path.Combine(root, folder))
            Directory.CreateDirectory(p)
            Return p & Path.DirectorySeparatorChar
        End Function

        ''' <summary>The host's files in its data folder.</summary>
        Public Function BBFile(ByVal lFile As bbFiles) As String
            Return BBPath(bbPaths.bbPathData) & If(lFile = bbFiles.reSYSTEM, "System.mdw", "User.mdb")
        End Function
    End Class

    ''' <summary>The host's texts by key; the stand-in has no translations, so a key is its own text
    ''' (with %1.. or {0}.. filled from the arguments).</summary>
    Public Class CStringLocalizer
        Implements _CStringLocalizer

        Public Function BBString(ByVal sStringKey As String, ByVal ParamArray Args() As Object) As String Implements _CStringLocalizer.BBString
            Dim s As String = sStringKey
            For i As Integer = 0 To Args.Length - 1
                s = s.Replace("%" & (i + 1), CStr(Args(i))).Replace("{" & i & "}", CStr(Args(i)))
            Next
            Return s
        End Function

        ''' <summary>The host's standard text of a string key: the key's name.</summary>
        Public Function BBStandardString(ByVal lKey As Object) As String
            Return If(lKey IsNot Nothing AndAlso lKey.GetType().IsEnum, [Enum].GetName(lKey.GetType(), lKey), CStr(lKey))
        End Function
    End Class

End Namespace
