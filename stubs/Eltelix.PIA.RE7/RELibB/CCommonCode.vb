' Stand-in for the RE7 host's general information and common code (RELibB7.CGenInfo,
' RELibB7.CCommonCode): the database's GENERAL_INFORMATION row (a column per EGENINFOFields field,
' named as the GENINFO_fld_ member without its prefix), the products the database has (PRODUCTS),
' the users' preferences (USERPREFERENCES) and the address block.

Namespace RELibB

    Public Class CGenInfo
        Private _sc As Object
        Private _row As DataRow

        Public Sub Init(ByVal oSessionContext As Object)
            _sc = oSessionContext
        End Sub

        Public Sub Load()
            Dim t As DataTable = Host.Query(_sc, "SELECT * FROM GENERAL_INFORMATION")
            _row = If(t.Rows.Count = 0, Nothing, t.Rows(0))
        End Sub

        ''' <summary>The column an EGENINFOFields value is kept in.</summary>
        Friend Shared Function ColumnOf(ByVal field As Integer) As String
            For Each n As String In [Enum].GetNames(GetType(EGENINFOFields))
                If n.StartsWith("GENINFO_fld_", StringComparison.Ordinal) AndAlso CInt([Enum].Parse(GetType(EGENINFOFields), n)) = field Then
                    Return n.Substring(12).ToUpperInvariant()
                End If
            Next
            Return Nothing
        End Function

        Default Public ReadOnly Property Fields(ByVal lField As EGENINFOFields) As Object
            Get
                If _row Is Nothing Then Load()
                Dim v As Object = Host.ValueOf(_row, ColumnOf(lField))
                Return If(v, "")
            End Get
        End Property

        Public Sub CloseDown()
            _sc = Nothing
        End Sub
    End Class

    Public Class CGenInfoClass
        Inherits CGenInfo
    End Class

    Public Class _CCommonCode
        Implements IBBCommonCode2

        Private _sc As Object
        Private _genInfo As CGenInfo

        Public Sub Init(ByVal oSessionContext As Object)
            _sc = oSessionContext
        End Sub

        Public Sub CloseDown()
            _sc = Nothing
            _genInfo = Nothing
        End Sub

        ''' <summary>A context on the same session that bypasses what the BYPASS_FLAG flags name.</summary>
        Public Function GetBypassContext(ByVal lFlags As Object, Optional ByVal sKey As String = "") As IBBSessionContext
            Return New RELibA.CStandardSessionContext(Host.SessionOf(_sc), CInt(lFlags))
        End Function

        ''' <summary>True when the database has this product (a PRODUCTS row).</summary>
        Public Function ProductIs(ByVal lProduct As Object) As Boolean
            Return CInt(Host.Scalar(_sc, "SELECT COUNT(*) FROM PRODUCTS WHERE PRODUCTID = @p0", CInt(lProduct))) > 0
        End Function

        Public Function GenInfo_GetField(ByVal lField As EGENINFOFields) As Object
            If _genInfo Is Nothing Then
                _genInfo = New CGenInfo()
                _genInfo.Init(_sc)
                _genInfo.Load()
            End If
            Return _genInfo.Fields(lField)
        End Function

        ''' <summary>The current user's preference (USERPREFERENCES.VALUE); 0 when not set.</summary>
        Public Function Users_GetUserPref(ByVal lField As Object) As Object
            Dim v As Object = Host.Scalar(_sc, "SELECT VALUE FROM USERPREFERENCES WHERE USER_ID = @p0 AND FIELDID = @p1", Host.SessionOf(_sc).CurrentUserID, CInt(lField))
            Return If(v, 0)
        End Function

        ''' <summary>The address block: the lines, then "City, State Zip" (suburb and NZ city
        ''' before it where given), then the country when it isn't the database's own.</summary>
        Public Function BuildFullAddressNew(ByVal sAddressLines As Object, ByVal sCity As Object, ByVal sState As Object, ByVal sZip As Object,
                                            ByVal lCounty As Object, ByVal lCountry As Object, Optional ByVal sSuburb As Object = "", Optional ByVal sNZCity As Object = "") As String
            Dim lines As New List(Of String)
            If Len(CStr(sAddressLines)) > 0 Then lines.Add(CStr(sAddressLines))
            If Len(CStr(sSuburb)) > 0 Then lines.Add(CStr(sSuburb))
            If Len(CStr(sNZCity)) > 0 Then lines.Add(CStr(sNZCity))
            Dim last As String = If(CStr(sCity), "")
            If Len(CStr(sState)) > 0 Then last = If(last.Length > 0, last & ", ", "") & CStr(sState)
            If Len(CStr(sZip)) > 0 Then last = If(last.Length > 0, last & " ", "") & CStr(sZip)
            If last.Length > 0 Then lines.Add(last)
            If lCountry IsNot Nothing AndAlso IsNumeric(lCountry) AndAlso CInt(lCountry) <> 0 Then
                Dim country As String = CStr(Host.Scalar(_sc, "SELECT LONGDESCRIPTION FROM TABLEENTRIES WHERE TABLEENTRIESID = @p0", CInt(lCountry)))
                Dim own As String = CStr(GenInfo_GetField(EGENINFOFields.GENINFO_fld_COUNTRY))
                If Len(country) > 0 AndAlso Not String.Equals(country, own, StringComparison.OrdinalIgnoreCase) AndAlso own <> CStr(lCountry) Then lines.Add(country)
            End If
            Return String.Join(vbCrLf, lines)
        End Function

        Private Function IBBCommonCode2_BuildFullAddressNew(ByVal sAddressBlock As String, ByVal sCity As String, ByVal sState As String, ByVal sZip As String, ByVal lCounty As Object, ByVal lCountry As Object, Optional ByVal sExtra1 As String = "", Optional ByVal sExtra2 As String = "") As String Implements IBBCommonCode2.BuildFullAddressNew
            Return BuildFullAddressNew(sAddressBlock, sCity, sState, sZip, lCounty, lCountry, sExtra1, sExtra2)
        End Function
    End Class

    Public Class CCommonCode
        Inherits _CCommonCode
    End Class

    Public Class CCommonCodeClass
        Inherits CCommonCode
    End Class

End Namespace

Namespace RELibB

    Public Enum ECOUNTRY_CODESFields
        CODE_DESC = 1
        CODE_SDESC = 2
        CODE_SYMBOL = 3
        CODE_VAL = 4
    End Enum

    ''' <summary>A country's row in COUNTRY_CODES (description, short description, currency symbol,
    ''' exchange rate), found by its ID or by the country's code table entry.</summary>
    Public Class _CCountry
        Inherits Host.CDataObject

        Private Shared ReadOnly Columns As New Dictionary(Of Integer, String) From {
            {1, "DESCRIPTION"}, {2, "SHORTDESCRIPTION"}, {3, "SYMBOL"}, {4, "EXCHANGERATE"}}

        Public Sub New()
            MyBase.New("COUNTRY_CODES", "COUNTRYCODESID", Columns)
        End Sub

        Private _format As Dictionary(Of String, Integer)

        ''' <summary>The address block field on this line and position of the country's address
        ''' format (COUNTRY_ADDRESSFORMAT); 0 when none. Written by Save.</summary>
        Public Property AddressFormat(ByVal lLine As Integer, ByVal lPosition As Integer) As Integer
            Get
                Dim v As Integer = 0
                Formats.TryGetValue(lLine & "," & lPosition, v)
                Return v
            End Get
            Set(ByVal value As Integer)
                Formats(lLine & "," & lPosition) = value
            End Set
        End Property

        Private ReadOnly Property Formats As Dictionary(Of String, Integer)
            Get
                If _format Is Nothing Then
                    _format = New Dictionary(Of String, Integer)
                    If ID <> 0 Then
                        For Each r As DataRow In Host.Query(_sc, "SELECT LINENUMBER, POSITION, FIELDID FROM COUNTRY_ADDRESSFORMAT WHERE COUNTRYCODESID = @p0", ID).Rows
                            _format(CInt(r(0)) & "," & CInt(r(1))) = CInt(r(2))
                        Next
                    End If
                End If
                Return _format
            End Get
        End Property

        Public Overrides Sub Save()
            MyBase.Save()
            If _format Is Nothing Then Return
            Host.Exec(_sc, "DELETE FROM COUNTRY_ADDRESSFORMAT WHERE COUNTRYCODESID = @p0", ID)
            For Each kv As KeyValuePair(Of String, Integer) In _format
                Dim lp() As String = kv.Key.Split(","c)
                Host.InsertRow(_sc, "COUNTRY_ADDRESSFORMAT", New Dictionary(Of String, Object) From {{"COUNTRYCODESID", ID}, {"LINENUMBER", CInt(lp(0))}, {"POSITION", CInt(lp(1))}, {"FIELDID", kv.Value}})
            Next
        End Sub

        Public Sub LoadByCountryCodeID(ByVal lTableEntryID As Integer)
            Dim id As Object = Host.Scalar(_sc, "SELECT COUNTRYCODESID FROM COUNTRY_CODES WHERE TABLEENTRIESID = @p0", lTableEntryID)
            If id Is Nothing Then
                SetColumn("TABLEENTRIESID", lTableEntryID)
                SetColumn("DESCRIPTION", Host.Scalar(_sc, "SELECT LONGDESCRIPTION FROM TABLEENTRIES WHERE TABLEENTRIESID = @p0", lTableEntryID))
            Else
                Load(CInt(id))
            End If
        End Sub
    End Class

    Public Class CCountry
        Inherits _CCountry
    End Class

    Public Class CCountryClass
        Inherits CCountry
    End Class

End Namespace
