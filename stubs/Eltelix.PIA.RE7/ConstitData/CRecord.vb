' Stand-in for the RE7 host's constituent record (ConstitData7.CRecord) and its address, phone and
' attribute collections: RECORDS, CONSTIT_ADDRESS + ADDRESS, CONSTIT_ADDRESS_PHONES + PHONES and
' CONSTITUENTATTRIBUTES rows, loaded by record ID and saved together in the session's transaction.

Namespace ConstitData

    Public Enum ECONSTIT_ADDRESS_PHONEFields
        CONSTIT_ADDRESS_PHONES_fld_NUM = 7
        CONSTIT_ADDRESS_PHONEFields_NUMBER = 7
        CCAP_PHONE_NUMBER = 7
        Number = 7
        CONSTIT_ADDRESS_PHONES_fld_PHONETYPE = 2
        CONSTIT_ADDRESS_PHONEFields_TYPE = 2
        CCAP_TYPE = 2
        PhoneType = 2
        CONSTIT_ADDRESS_PHONES_fld_DO_NOT_CALL = 3
        CONSTIT_ADDRESS_PHONEFields_DoNot_Contact_Flag = 3
        DoNotContact = 3
        CONSTIT_ADDRESS_PHONE_fld_SEQUENCE = 4
        CONSTIT_ADDRESS_PHONES_fld_DONOTSHARE = 5
        CONSTIT_ADDRESS_PHONES_fld_SHARESTATUS = 6
        CCAP_REVIEW_IND = 1
    End Enum

    Public Enum bbRECORDUniqueFields
        bbREUniqueField_RecordID = 1
        bbREUniqueField_ConstituentID = 2
        bbREUniqueField_ImportID = 3
        bbRECORDsAgeisRecNumber = 1
    End Enum

    ''' <summary>The code tables the record's fields use.</summary>
    Friend Module CodeTables
        Friend Const Countries As Integer = 5001
        Friend Const AddressTypes As Integer = 5002
        Friend Const Titles As Integer = 5007
        Friend Const Suffixes As Integer = 5008
        Friend Const PhoneTypes As Integer = 5014
    End Module

    Partial Public Class _CRecord
        Inherits Host.CDataObject
        Implements IBBTopObject, IBBPhonesParent

        Private ReadOnly Property IBBPhonesParent_Phones As Object Implements IBBPhonesParent.Phones
            Get
                Return If(Phones Is Nothing, Nothing, New CRecordPhones(Phones))
            End Get
        End Property

        Private Shared ReadOnly Map As New Host.FieldMap("ERECORDSFields",
            "ID=RECORD_fld_ID,bbRECORDsID,recRECORDS_ID,EServ_Recordid_14,IntID;" &
            "CONSTITUENT_ID=ERECORDSFields_ConstitID,ERECORDSFields_KEY,kERECORDSFieldsFULLHASH;" &
            "FIRST_NAME=ERECORDSFields_FIRST_NAME,FIRST_NAME,RECORDS_fld_FIRST_NAME,RECORD_fld_FIRST_NAME,kFieldFirstName,EServ_First_Name_11;" &
            "MIDDLE_NAME=ERECORDSFields_MIDDLE_NAME,MIDDLE_NAME,RECORDS_fld_MIDDLE_NAME,RECORD_fld_MIDDLE_NAME,kFieldMiddleName,EServ_Middle_Name_30;" &
            "LAST_NAME=ERECORDSFields_LAST_NAME,LAST_OR_GROUP_NAME,RECORDS_fld_LAST_NAME,RECORD_fld_LAST_NAME,kFieldLastName,recKEY_NAME,EServ_Namece_5,EServ_Last_Name_22;" &
            "MAIDEN_NAME=RECORDS_fld_CONSTIT_MAIDEN_NAME,RECORD_fld_MAIDEN_NAME,kFieldMaidenName;" &
            "NICKNAME=RECORDS_fld_NICKNAME,RECORD_fld_NICKNAME,nickname_ID;" &
            "ORG_NAME=RECORD_fld_ORG_NAME;" &
            "BIRTH_DATE=RECORDS_fld_BirthDate_DATE,RECORD_fld_BIRTH_DATE,kFieldDateOfBirth,DATE_OF_BIRTH_FUZZY,EServ_Birth_Date_4;" &
            "SSNO=kFieldSSN;" &
            "DECEASED=RECORDS_fld_Deceased_yn,RECORD_fld_DECEASED;" &
            "NO_EMAIL=ERECORDSFields_No_Email_Flag,ConstitNoEMailFlag,RECORDS_fld_RequestsNoEmail_YN;" &
            "SPOUSE_ID=RECORDS_fld_SPOUSE_ID,EServ_Spouse_ID_51,EServ_Bequestid_64;" &
            "IS_CONSTITUENT=RECORD_fld_IS_CONSTITUENT;" &
            "TITLE_1@5007=RECORD_fld_TITLE1,recTITLE1;TITLE_2@5007=recTITLE2;" &
            "SUFFIX_1@5008=RECORDS_fld_SUFFIX,RECORD_fld_SUFFIX1,recSUF_TITLE1;SUFFIX_2@5008=RECORD_fld_SUFFIX2,recSUF_TITLE2;" &
            "SEX=recGENDER_CODE,RECORDS_fld_GENDER,RECORD_fld_TYPE_GENDER;MARITAL_STATUS=RECORDS_fld_MARITAL_STATUS,RECORD_fld_MARITAL_STATUS;" &
            "RELIGION=RECORDS_fld_RELIGION,RECORD_fld_RELIGION;ETHNICITY=RECORDS_fld_ETHNICITY,RECORD_fld_ETHNICITY;" &
            "PRIMARY_SALUTATION=RECORDS_fld_PRIMARY_SALUTATION,RECORD_fld_SALUTATION1;PRIMARY_ADDRESSEE=RECORD_fld_ADDRESSEE1;" &
            "DATE_ADDED=Entry_Date;" &
            "#KEYINDICATOR=ERECORDSFields_Record_Type,records_DA_KeyIndicator,e_typeID,RECORD_fld_RECORDTYPE;" &
            "#ISINDIVIDUAL=erIndividual,recIS_INDIVIDUAL;" &
            "#FULLNAME=Name,bbRECORDsFullName;" &
            "#SORTNAME=EServ_Strsort_59;" &
            "#FULLADDRESS=bbRECORDsFullAddress;" &
            "RMID=RMID;PROSPECTCONTROL=ProspectControl")

        Private _addresses As CConstitAddresses
        Private _attributes As CAttributes
        Private _aliases As CAliases
        Private _notepads As CNotepads
        Private _ratings As BBREAPI.CRatings
        Private _codes As CConstituentCodes

        Public Sub New()
            MyBase.New("RECORDS", "ID", AddressOf Map.ColumnOf)
        End Sub

        Public Property ReadOnlyMode As Boolean

        Protected Overrides ReadOnly Property HasDates As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub Load(ByVal lID As Integer)
            MyBase.Load(lID)
            _addresses = Nothing
            _attributes = Nothing
            _aliases = Nothing
            _notepads = Nothing
            _ratings = Nothing
            _codes = Nothing
        End Sub

        Protected Overrides Sub SetReadOnly(ByVal bReadOnly As Boolean)
            ReadOnlyMode = bReadOnly
        End Sub

        ''' <summary>Loads the record whose unique field (record ID, constituent ID, import ID) has this value.</summary>
        Public Sub LoadByField(ByVal lField As bbRECORDUniqueFields, ByVal vValue As Object)
            If lField = bbRECORDUniqueFields.bbREUniqueField_RecordID Then
                Load(CInt(vValue))
                Return
            End If
            Dim col As String = If(lField = bbRECORDUniqueFields.bbREUniqueField_ImportID, "IMPORT_ID", "CONSTITUENT_ID")
            Dim id As Object = Host.Scalar(_sc, "SELECT ID FROM RECORDS WHERE " & col & " = @p0", CStr(vValue))
            If id Is Nothing Then Throw New ArgumentException("There is no record with " & col & " " & CStr(vValue) & ".")
            Load(CInt(id))
        End Sub

        Private ReadOnly Property IsIndividual As Boolean
            Get
                Return Not String.Equals(CStr(Column("KEY_INDICATOR")), "O", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        ''' <summary>Value of a host enum member by name (the record type enums live in BBInterfaces).</summary>
        Private Shared Function EnumValue(ByVal enumName As String, ByVal member As String) As Integer
            Dim t As Type = GetType(IBBSessionContext).Assembly.GetTypes().First(Function(x) x.IsEnum AndAlso x.Name = enumName)
            Return Convert.ToInt32([Enum].Parse(t, member))
        End Function

        Protected Overrides Function GetComputed(ByVal name As String) As Object
            Select Case name
                Case "#KEYINDICATOR" : Return EnumValue("bbKeyIndicator", If(IsIndividual, "bbKI_INDIVIDUAL", "bbKI_ORGANIZATION"))
                Case "#ISINDIVIDUAL" : Return IsIndividual
                Case "#FULLNAME"
                    If Not IsIndividual Then Return If(Column("ORG_NAME"), Column("LAST_NAME"))
                    Return String.Join(" ", {Column("FIRST_NAME"), Column("MIDDLE_NAME"), Column("LAST_NAME")}.Where(Function(x) x IsNot Nothing AndAlso CStr(x) <> "").Select(Function(x) CStr(x)))
                Case "#SORTNAME"
                    If Not IsIndividual Then Return If(Column("ORG_NAME"), Column("LAST_NAME"))
                    Return CStr(Column("LAST_NAME")) & If(Len(CStr(Column("FIRST_NAME"))) > 0, ", " & CStr(Column("FIRST_NAME")), "")
                Case "#FULLADDRESS"
                    Dim a As CConstitAddress = PreferredAddress
                    Return If(a Is Nothing, "", a.FullAddress)
            End Select
            Return MyBase.GetComputed(name)
        End Function

        Protected Overrides Sub SetComputed(ByVal name As String, ByVal value As Object)
            If name = "#KEYINDICATOR" Then
                SetColumn("KEY_INDICATOR", If(CInt(value) = EnumValue("bbKeyIndicator", "bbKI_ORGANIZATION"), "O", "I"))
            ElseIf name = "#ISINDIVIDUAL" Then
                SetColumn("KEY_INDICATOR", If(CBool(value), "I", "O"))
            Else
                MyBase.SetComputed(name, value)
            End If
        End Sub

        Public ReadOnly Property Addresses As CConstitAddresses
            Get
                If _addresses Is Nothing Then _addresses = New CConstitAddresses(_sc, ID)
                Return _addresses
            End Get
        End Property

        ''' <summary>The preferred address; a new record (no ID yet) gets a new preferred one, saved with it; Nothing when a saved record has no address.</summary>
        Public ReadOnly Property PreferredAddress As CConstitAddress
            Get
                Dim all As List(Of CConstitAddress) = Addresses.Cast(Of CConstitAddress)().ToList()
                If all.Count = 0 AndAlso ID = 0 Then
                    Dim a As CConstitAddress = Addresses.Add()
                    a.SetColumn("PREFERRED", -1)
                    Return a
                End If
                Return If(all.FirstOrDefault(Function(a) a.Preferred), all.FirstOrDefault())
            End Get
        End Property

        Public ReadOnly Property Attributes As CAttributes
            Get
                If _attributes Is Nothing Then _attributes = New CAttributes(_sc, "CONSTITUENTATTRIBUTES", ID)
                Return _attributes
            End Get
        End Property

        Public ReadOnly Property Aliases As CAliases
            Get
                If _aliases Is Nothing Then _aliases = New CAliases(_sc, ID)
                Return _aliases
            End Get
        End Property

        Public ReadOnly Property ConstituentCodes As CConstituentCodes
            Get
                If _codes Is Nothing Then _codes = New CConstituentCodes(_sc, ID)
                Return _codes
            End Get
        End Property

        Public ReadOnly Property Notepads As CNotepads
            Get
                If _notepads Is Nothing Then _notepads = New CNotepads(_sc, "CONSTITUENTNOTEPADS", ID)
                Return _notepads
            End Get
        End Property

        Public ReadOnly Property Ratings As BBREAPI.CRatings
            Get
                If _ratings Is Nothing Then _ratings = New BBREAPI.CRatings(_sc, ID)
                Return _ratings
            End Get
        End Property

        Public ReadOnly Property Gifts As BBREAPI.CConstituentGifts
            Get
                Return New BBREAPI.CConstituentGifts(_sc, ID)
            End Get
        End Property

        ''' <summary>The record's phones: those of its preferred address (Nothing without an address).</summary>
        Public ReadOnly Property Phones As CConstitPhones
            Get
                Dim a As CConstitAddress = PreferredAddress
                Return If(a Is Nothing, Nothing, DirectCast(a.Phones, CConstitPhones))
            End Get
        End Property

        ''' <summary>A record can be saved when it has a last (or organization) name.</summary>
        Public Function CanBeSaved(Optional ByVal bValidate As Boolean = True, Optional ByRef sReason As String = "") As Boolean
            If ReadOnlyMode Then
                sReason = "The record is open read-only."
                Return False
            End If
            If Len(CStr(If(Column("LAST_NAME"), Column("ORG_NAME")))) = 0 Then
                sReason = "The record needs a last name."
                Return False
            End If
            Return True
        End Function

        Public Overrides Sub Validate()
            If TypeOf _sc Is RELibA.CStandardSessionContext AndAlso DirectCast(_sc, RELibA.CStandardSessionContext).Bypasses("BYPASS_ALL", "DV_BYPASS_VALIDATIONS") Then Return
            Dim reason As String = ""
            If Not CanBeSaved(True, reason) Then Throw New InvalidOperationException(reason)
        End Sub

        ''' <summary>Saves the record, its addresses with their phones, and its attributes.</summary>
        Public Overrides Sub Save()
            Validate()
            Dim t As IBBTransactor = Host.SessionOf(_sc).Transactor
            t.BeginTrans()
            Try
                If ID = 0 AndAlso Column("KEY_INDICATOR") Is Nothing Then SetColumn("KEY_INDICATOR", "I")
                MyBase.Save()
                If _addresses IsNot Nothing Then _addresses.Save(ID)
                If _attributes IsNot Nothing Then _attributes.Save(ID)
                If _aliases IsNot Nothing Then _aliases.Save(ID)
                If _notepads IsNot Nothing Then _notepads.Save(ID)
                If _ratings IsNot Nothing Then _ratings.Save(ID)
                If _codes IsNot Nothing Then _codes.Save(ID)
                If _prospect IsNot Nothing Then _prospect.Save(ID)
                If _media IsNot Nothing Then _media.Save(ID)
                t.Commit()
            Catch
                t.Rollback()
                Throw
            End Try
        End Sub

        Public Overrides Sub CloseDown()
            _addresses = Nothing
            _attributes = Nothing
            _aliases = Nothing
            _notepads = Nothing
            _ratings = Nothing
            MyBase.CloseDown()
        End Sub

        Private Sub IBBTopObject_Init(ByRef oSessionContext As IBBSessionContext) Implements IBBTopObject.Init
            Init(oSessionContext)
        End Sub

        Private Sub IBBTopObject_Load(ByVal lID As Integer) Implements IBBTopObject.Load
            Load(lID)
        End Sub

        Private Sub IBBTopObject_Save() Implements IBBTopObject.Save
            Save()
        End Sub

        Private Sub IBBTopObject_CloseDown() Implements IBBTopObject.CloseDown
            CloseDown()
        End Sub
    End Class

    Public Class CRecord
        Inherits _CRecord
    End Class

    ''' <summary>A record's addresses (1-based; by position or by address ID).</summary>
    Public Class CConstitAddresses
        Inherits Host.CChildCollection(Of CConstitAddress)

        Friend Sub New(ByVal sc As Object, ByVal recordId As Integer)
            MyBase.New(sc, "SELECT ID FROM CONSTIT_ADDRESS WHERE CONSTIT_ID = @p0 ORDER BY SEQUENCE, ID", recordId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CConstitAddress
            Dim a As New CConstitAddress()
            a.Init(_sc)
            a.Load(id)
            Return a
        End Function

        Protected Overrides Function NewItem() As CConstitAddress
            Dim a As New CConstitAddress()
            a.Init(_sc)
            Return a
        End Function

        Friend Overloads Sub Save(ByVal recordId As Integer)
            For Each a As CConstitAddress In Me
                a.SetColumn("CONSTIT_ID", recordId)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>One of a record's addresses: a CONSTIT_ADDRESS row and its ADDRESS row.</summary>
    Public Class CConstitAddress
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("ECONSTIT_ADDRESSFields",
            "ID=ECONSTIT_ADDRESSFields_ID,kFieldID,ADDRESS_ID,ADDRESSID;" &
            "CONSTIT_ID=constit_addrCONSTIT_ID;" &
            "TYPE@5002=ADDRESSTYPE,ADDRESS_TYPE,CONSTIT_ADDRESS_fld_TYPE,ECONSTIT_ADDRESSFields_TYPE,kFieldType;" &
            "PREFERRED=PREFERREDADDRESS,CONSTIT_ADDRESS_fld_ISPREFERRED;" &
            "DATE_FROM=FROMDATE;DATE_TO=TODATE;DATE_ADDED=DATEADDED;" &
            "#A:ADDRESS_BLOCK=ADDRESS,ADDRESS_LINE_1,CONSTIT_ADDRESS_fld_ADDR,ECONSTIT_ADDRESSFields_ADDRESS,addrADDRBLOCK,kFieldAddressBlock;" &
            "#A:CITY=ADDRESS_CITY,POSTCITY,CONSTIT_ADDRESS_fld_CITY,ECONSTIT_ADDRESSFields_CITY,addrCITY,kFieldCity;" &
            "#A:STATE=ADDRESS_STATE,POSTSTATE,CONSTIT_ADDRESS_fld_STATE,ECONSTIT_ADDRESSFields_STATE,addrSTATE,kFieldState;" &
            "#A:POST_CODE=ADDRESS_ZIP,POSTZIP,CONSTIT_ADDRESS_fld_ZIP,ECONSTIT_ADDRESSFields_POST_CODE,addrZIPCODE,kFieldPostcode;" &
            "#A:COUNTRY@5001=BILLINGCOUNTRY,CONSTIT_ADDRESS_fld_COUNTRY,ECONSTIT_ADDRESSFields_COUNTRY,addrCOUNTRY,kFieldCountry;" &
            "#A:COUNTY@5003=CONSTIT_ADDRESS_fld_COUNTY,ECONSTIT_ADDRESSFields_COUNTY,kFieldCounty;#A:STATE=CONSTIT_ADDRESS_fld_STATPROVDSCR;" &
            "SEND_MAIL=CONSTIT_ADDRESS_fld_USE_IMAIL;DNMAIL_SALES=CONSTIT_ADDRESS_fld_DNMAIL_SALES;FORMERADDR=CONSTIT_ADDRESS_fld_FORMERADDR;" &
            "ADDRESS_ID=CONSTIT_ADDRESS_fld_LINK_GROUP;" &
            "MA_ROUTING_INFO=MAROUTINGINFO;SAVE_EXISTING=SAVEEXISTINGADD;MISSING_POSTAL=MISSINGPOSTAL;INVALID_ADDRESS=INVALIDADDRESS;" &
            "DO_NOT_MAIL=DONOTMAIL;DO_NOT_MAIL_CODE=DONOTMAILCODE;ADDRESS_VERIFIED=ADDRESSVERIFIED;VERIFICATION_DATE=VERIFICATIONDATE;" &
            "FREEFORM_LINE5=V7FREEFORMLINE5;ADDED_BY=ADDEDBY;LAST_DESIGNATION_LOOKUP=LASTDESIGNATIONLOOKUP;PENDING=PENDING")

        Private _address As CAddressRow
        Private _phones As CConstitAddressPhones
        Private _attributes As CAttributes

        Public Sub New()
            MyBase.New("CONSTIT_ADDRESS", "ID", AddressOf Map.ColumnOf)
        End Sub

        Public Overrides Sub Init(ByVal oSessionContext As Object)
            MyBase.Init(oSessionContext)
            _address = New CAddressRow()
            _address.Init(oSessionContext)
        End Sub

        Public Overrides Sub Load(ByVal lID As Integer)
            MyBase.Load(lID)
            _address.Load(CInt(Column("ADDRESS_ID")))
            _phones = Nothing
            _attributes = Nothing
        End Sub

        Friend ReadOnly Property Preferred As Boolean
            Get
                Return Column("PREFERRED") IsNot Nothing AndAlso CInt(Column("PREFERRED")) <> 0
            End Get
        End Property

        Protected Overrides ReadOnly Property HasDates As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Function GetComputed(ByVal name As String) As Object
            If name.StartsWith("#A:") Then Return _address.GetSpec(name.Substring(3))
            Return MyBase.GetComputed(name)
        End Function

        Protected Overrides Sub SetComputed(ByVal name As String, ByVal value As Object)
            If name.StartsWith("#A:") Then _address.SetSpec(name.Substring(3), value) Else MyBase.SetComputed(name, value)
        End Sub

        Public ReadOnly Property Links As CAddressLinks
            Get
                Return New CAddressLinks(Me)
            End Get
        End Property

        Friend Function SharedCount() As Integer
            If _address.ID = 0 Then Return 0
            Return CInt(Host.Scalar(_sc, "SELECT COUNT(*) FROM CONSTIT_ADDRESS WHERE ADDRESS_ID = @p0 AND ID <> @p1", _address.ID, ID))
        End Function

        ''' <summary>Points this record's address at a new copy of the ADDRESS row (written on Save).</summary>
        Friend Sub Unshare()
            If _address.ID = 0 Then Return
            Dim copy As New CAddressRow()
            copy.Init(_sc)
            For Each col As String In {"ADDRESS_BLOCK", "CITY", "STATE", "POST_CODE", "COUNTY", "COUNTRY", "SUBURB", "NZCITY"}
                copy.SetColumn(col, _address.Column(col))
            Next
            _address = copy
        End Sub

        ''' <summary>The address block as the host shows it.</summary>
        Public ReadOnly Property FullAddress As String
            Get
                Dim cc As New RELibB.CCommonCode()
                cc.Init(_sc)
                Return cc.BuildFullAddressNew(_address.GetSpec("ADDRESS_BLOCK"), _address.GetSpec("CITY"), _address.GetSpec("STATE"), _address.GetSpec("POST_CODE"), 0, If(_address.Column("COUNTRY"), 0))
            End Get
        End Property

        Public ReadOnly Property Phones As CConstitAddressPhones
            Get
                If _phones Is Nothing Then _phones = New CConstitPhones(_sc, ID)
                Return _phones
            End Get
        End Property

        ''' <summary>The address's attributes (ADDRESSATTRIBUTES).</summary>
        Public ReadOnly Property Attributes As CAttributes
            Get
                If _attributes Is Nothing Then _attributes = New CAttributes(_sc, "ADDRESSATTRIBUTES", ID)
                Return _attributes
            End Get
        End Property

        Public Overrides Sub Save()
            _address.Save()
            SetColumn("ADDRESS_ID", _address.ID)
            MyBase.Save()
            If _phones IsNot Nothing Then _phones.Save(ID)
            If _attributes IsNot Nothing Then _attributes.Save(ID)
        End Sub

        ''' <summary>Removes the link, its phone links and the address row.</summary>
        Public Overrides Sub Delete()
            If ID <> 0 Then Host.Exec(_sc, "DELETE FROM CONSTIT_ADDRESS_PHONES WHERE CONSTITADDRESSID = @p0", ID)
            If ID <> 0 Then Host.Exec(_sc, "DELETE FROM ADDRESSATTRIBUTES WHERE PARENTID = @p0", ID)
            MyBase.Delete()
            _address.Delete()
        End Sub
    End Class

    ''' <summary>The ADDRESS row of a record's address.</summary>
    Friend Class CAddressRow
        Inherits Host.CDataObject

        Public Sub New()
            MyBase.New("ADDRESS", "ID", Function(f) CStr(f))
        End Sub

        Protected Overrides ReadOnly Property HasDates As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>The phones of one address (1-based).</summary>
    Public Class CConstitAddressPhones
        Inherits Host.CChildCollection(Of CConstitAddressPhone)

        Friend Sub New(ByVal sc As Object, ByVal constitAddressId As Integer)
            MyBase.New(sc, "SELECT CONSTITADDRESSPHONESID FROM CONSTIT_ADDRESS_PHONES WHERE CONSTITADDRESSID = @p0 ORDER BY SEQUENCE, CONSTITADDRESSPHONESID", constitAddressId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CConstitAddressPhone
            Dim p As New CConstitAddressPhone()
            p.Init(_sc)
            p.Load(id)
            Return p
        End Function

        Protected Overrides Function NewItem() As CConstitAddressPhone
            Dim p As New CConstitAddressPhone()
            p.Init(_sc)
            Return p
        End Function

        Friend Overloads Sub Save(ByVal constitAddressId As Integer)
            Dim seq As Integer = 0
            For Each p As CConstitAddressPhone In Me
                seq += 1
                p.SetColumn("CONSTITADDRESSID", constitAddressId)
                If p.Column("SEQUENCE") Is Nothing Then p.SetColumn("SEQUENCE", seq)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>One phone of an address: a CONSTIT_ADDRESS_PHONES row and its PHONES row.</summary>
    Public Class CConstitAddressPhone
        Inherits Host.CDataObject
        Implements IBBPhone

        Private Property IBBPhone_Fields(ByVal lField As Integer) As Object Implements IBBPhone.Fields
            Get
                Return GetSpec(PhonesMap.ColumnOf(lField))
            End Get
            Set(ByVal value As Object)
                SetSpec(PhonesMap.ColumnOf(lField), value)
            End Set
        End Property

        Private _phone As CPhoneRow

        Private Const Aliases As String =
            "#P:NUM=CONSTIT_ADDRESS_PHONES_fld_NUM,CONSTIT_ADDRESS_PHONEFields_NUMBER,CCAP_PHONE_NUMBER,Number,phone_fld_NUM,bbPhF_LocalNumber;" &
            "#P:PHONETYPEID@5014=CONSTIT_ADDRESS_PHONES_fld_PHONETYPE,CONSTIT_ADDRESS_PHONEFields_TYPE,CCAP_TYPE,PhoneType,phone_fld_PHONETYPE,bbPhF_Type;" &
            "#P:DO_NOT_CALL=CONSTIT_ADDRESS_PHONES_fld_DO_NOT_CALL,CONSTIT_ADDRESS_PHONEFields_DoNot_Contact_Flag,DoNotContact,bbPhF_NoCalls;" &
            "#P:INACTIVE=phone_fld_IsInActive;#P:PHONESID=bbPhF_ID;SEQUENCE=CONSTIT_ADDRESS_PHONE_fld_SEQUENCE,phone_fld_SEQUENCE;" &
            "ISPREFERRED=phone_fld_ISPREFERRED;DONOTSHARE=CONSTIT_ADDRESS_PHONES_fld_DONOTSHARE;SHARESTATUS=CONSTIT_ADDRESS_PHONES_fld_SHARESTATUS;REVIEWIND=CCAP_REVIEW_IND"
        Private Shared ReadOnly Map As New Host.FieldMap("ECONSTIT_ADDRESS_PHONEFields", Aliases)
        ''' <summary>IBBPhone callers pass EPhonesFields numbers.</summary>
        Private Shared ReadOnly PhonesMap As New Host.FieldMap("EPhonesFields", Aliases)

        Public Sub New()
            MyBase.New("CONSTIT_ADDRESS_PHONES", "CONSTITADDRESSPHONESID", AddressOf Map.ColumnOf)
        End Sub

        Public Overrides Sub Init(ByVal oSessionContext As Object)
            MyBase.Init(oSessionContext)
            _phone = New CPhoneRow()
            _phone.Init(oSessionContext)
        End Sub

        Public Overrides Sub Load(ByVal lID As Integer)
            MyBase.Load(lID)
            _phone.Load(CInt(Column("PHONESID")))
        End Sub

        Protected Overrides Function GetComputed(ByVal name As String) As Object
            If name.StartsWith("#P:") Then Return _phone.GetSpec(name.Substring(3))
            Return MyBase.GetComputed(name)
        End Function

        Protected Overrides Sub SetComputed(ByVal name As String, ByVal value As Object)
            If name.StartsWith("#P:") Then _phone.SetSpec(name.Substring(3), value) Else MyBase.SetComputed(name, value)
        End Sub

        Public Overrides Sub Save()
            _phone.Save()
            SetColumn("PHONESID", _phone.ID)
            MyBase.Save()
        End Sub

        Public Overrides Sub Delete()
            MyBase.Delete()
            _phone.Delete()
        End Sub
    End Class

    Friend Class CPhoneRow
        Inherits Host.CDataObject

        Public Sub New()
            MyBase.New("PHONES", "PHONESID", Function(f) CStr(f))
        End Sub

        Public Overrides Sub Save()
            SetColumn("DATE_LAST_CHANGED", Now)
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>A record's or an address's attributes (1-based).</summary>
    Public Class CAttributes
        Inherits Host.CChildCollection(Of CAttribute)
        Implements IBBAttributes

        Private Function IBBAttributes_Add() As IBBAttribute Implements IBBAttributes.Add
            Return Add()
        End Function

        Private ReadOnly _table As String

        Friend Sub New(ByVal sc As Object, ByVal table As String, ByVal parentId As Integer)
            MyBase.New(sc, "SELECT ID FROM " & table & " WHERE PARENTID = @p0 ORDER BY SEQUENCE, ID", parentId)
            _table = table
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CAttribute
            Dim a As New CAttribute(_table)
            a.Init(_sc)
            a.Load(id)
            Return a
        End Function

        Protected Overrides Function NewItem() As CAttribute
            Dim a As New CAttribute(_table)
            a.Init(_sc)
            Return a
        End Function

        Friend Overloads Sub Save(ByVal parentId As Integer)
            Dim seq As Integer = 0
            For Each a As CAttribute In Me
                seq += 1
                a.SetColumn("PARENTID", parentId)
                If a.Column("SEQUENCE") Is Nothing Then a.SetColumn("SEQUENCE", seq)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>One attribute of a record or address (type, value, date, comments).</summary>
    Public Class CAttribute
        Inherits Host.CDataObject
        Implements IBBAttribute

        Private Property IBBAttribute_Fields(ByVal lFieldConstant As Integer) As Object Implements IBBAttribute.Fields
            Get
                Return Fields(lFieldConstant)
            End Get
            Set(ByVal value As Object)
                Fields(lFieldConstant) = value
            End Set
        End Property

        ''' <summary>Attributes are kept as text.</summary>
        Public ReadOnly Property AttributeDataType As bbAttributeTypes Implements IBBAttribute.AttributeDataType
            Get
                ' In this stub the type is fixed at text whatever the attribute's type, while in
                ' the RE7 API it follows the data type set up for the attribute type, such as
                ' date, number or table.
                Return bbAttributeTypes.bbTYPEText
            End Get
        End Property

        Private Shared ReadOnly Map As New Host.FieldMap("EattributeFields",
            "ATTRIBUTETYPESID=attributes_DA_Label,ATTRIBUTETYPEID,AA_AttributeTypeID,AT_ATTRIBUTETYPESID,Attribute_fld_ATTRIBUTETYPES_ID,attr__fld_ATTRIBUTE_TYPEID,ATTRIBUTES_fld_TYPE;" &
            "TEXT=attributes_DA_Detail,ALPHADATA,AA_AttributeValue,AT_VALUE,Attribute_fld_VALUE,ATTRIBUTES_fld_VALUE;" &
            "ATTRIBUTEDATE=AA_Date,Attribute_fld_ATTRIBUTEDATE;" &
            "COMMENTS=Attribute_fld_COMMENTS,attr__fld_COMMENT")

        Friend Sub New(ByVal table As String)
            MyBase.New(table, "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

End Namespace
