' Holds export form settings (contact, email and organisation strings) that the base class stores
' as XML for each user under the "ExportForm" stream name. On load, SetDefaultProperties first
' fills the organisation and sender fields from general info, and SetProperties then lays the
' stored values over them, so saved values take precedence. Only the session constructor opens
' storage.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REAPI
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB

<CLSCompliant(False)> _
Public Class ExportFormPropertyBag
    Inherits PropertyBag

    Public ContactName As String
    Public ContactPhone As String
    Public ContactEmail As String
    '
    Public EmailFrom As String
    Public EmailSubject As String
    Public EmailReplyTo As String
    '
    Public OrgName As String
    Public OrgAddress As String
    Public OrgPhone As String
    Public OrgWebSite As String
    '
    Public Sub New()
        ' XmlSerializer creates instances through this constructor, so any field missing from the
        ' stored XML comes back as an empty string rather than Nothing.
        ContactName = ""
        ContactPhone = ""
        ContactEmail = ""
        EmailFrom = ""
        EmailSubject = ""
        EmailReplyTo = ""
        OrgName = ""
        OrgAddress = ""
        OrgPhone = ""
        OrgWebSite = ""
    End Sub
    Public Sub New(ByVal sc As IBBSessionContext)
        MyBase.New(sc, "ExportForm")
    End Sub
    '
    Protected Overrides Function GetMyType() As Type
        Return Me.GetType
    End Function
    '
    Protected Overrides Sub SetDefaultProperties()
        '
        '  The following code was extracted and modified from FUN_GetSystemAddress().
        '
        Dim _cc As CCommonCode
        '
        _cc = CreateInSameApartment(m_sc, "RELibB7.CCommonCode")
        _cc.Init(m_sc)
        '
        OrgName = _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_OrgName)
        ' The organisation name is used as the sender and as the start of the subject: a name of
        ' "Demo Org" gives the subject "Demo Org email update".
        EmailFrom = _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_OrgName)
        EmailSubject = _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_OrgName) & " email update"
        '
        Dim _ctable As CCodeTablesServer
        Dim _state, _country As Integer
        '
        _ctable = CreateInSameApartment(m_sc, "RELibB7.CCodeTablesServer")
        _ctable.Init(m_sc)
        ' The state and country text from general info is looked up as code table entry IDs,
        ' because BuildFullAddressNew takes IDs instead of text.
        _state = _ctable.GetTableEntryID(_cc.GenInfo_GetField(EGENINFOFields.efGenInfo_State), ECodeTableNumbers.ectAddressState, False)
        _country = _ctable.GetTableEntryID(_cc.GenInfo_GetField(EGENINFOFields.efGenInfo_Country), ECodeTableNumbers.ectAddressCountry, False)
        '
        _ctable.CloseDown()
        ' The code table object is released once the IDs are read, but _cc stays alive because the
        ' address and phone still come from it.
        Marshal.ReleaseComObject(_ctable)
        _ctable = Nothing
        '
        Dim _address As String
        _address = _cc.BuildFullAddressNew(_cc.GenInfo_GetField(EGENINFOFields.efGenInfo_AddrLine1), _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_AddrLine2), _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_AddrLine3), _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_City), _country, _state, _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_Five_Three_Digit_Zip), _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_Plus_Four_Zip))
        If _address Is Nothing Then
            OrgAddress = ""
        Else
            ' Line breaks become spaces and double spaces are then collapsed once, so "12 High St
            ' " + CRLF + "Town" becomes "12 High St Town".
            OrgAddress = _address.Replace(vbCrLf, " ").Replace("  ", " ")
        End If
        '
        Dim _phone As String = _cc.GenInfo_GetField(EGENINFOFields.efGenInfo_PhoneNumber)
        If _phone Is Nothing Then _phone = ""
        OrgPhone = _phone
        '
        _cc.CloseDown()
        Marshal.ReleaseComObject(_cc)
        _cc = Nothing
    End Sub
    '
    Protected Overrides Sub SetProperties(ByVal o As Object)
        Dim stored As ExportFormPropertyBag
        stored = o
        ContactEmail = stored.ContactEmail
        ContactName = stored.ContactName
        ContactPhone = stored.ContactPhone
        '
        If stored.EmailFrom <> "" Then
            EmailFrom = stored.EmailFrom
        End If
        EmailReplyTo = stored.EmailReplyTo
        EmailSubject = stored.EmailSubject
        '
        OrgAddress = stored.OrgAddress
        OrgName = stored.OrgName
        OrgPhone = stored.OrgPhone
        OrgWebSite = stored.OrgWebSite
        '
        stored = Nothing
    End Sub
End Class
