' Pushes one incoming constituent transaction into a record through the imported COM data objects,
' creating the record or loading it by ID. ProcessTransaction writes biographical,
' preferred-address, phone and attribute data and saves. Once the record has an ID, it updates the
' spouse and the primary business and saves again. FinalizeTransaction then runs one more
' record-field update and releases the COM objects. Field writes in these steps go through
' SetFieldValue, which honours each field's Selected flag and maps values through code tables. The
' session context, lazily created servers, cached options and cached primary business live in
' instance fields, so an instance handles one transaction at a time.
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.RELibB
Imports System.Runtime.InteropServices
Imports Eltelix.PIA.RE7.DefaultsData7
Imports System.Text
Imports Eltelix.WebServices.Adapter.RE.LO.Data
Imports Eltelix.PIA.RE7.BBInterfaces

Namespace LO

    Partial Public Class ConstituentProcessor

        ''' <summary>
        ''' Passed by DefaultProcessorOptions into the options it builds when the caller supplies
        ''' none.
        ''' </summary>
        Private Const DEFAULT_FORMER_ADDRESS As String = "Former Address"

#Region " Protected Variables "

        ''' <summary>
        ''' The record being processed. ProcessTransaction replaces it with a new CRecord, and
        ''' FinalizeTransaction closes it down and sets it to Nothing.
        ''' </summary>
        Private _Constituent As CRecord
        ''' <summary>
        ''' True when the transaction carries no positive record ID. It makes SetFieldValue skip
        ''' empty values and makes CheckDirtyAddress report no change.
        ''' </summary>
        Private _addNewRecord As Boolean
        ''' <summary>
        ''' Cache filled by the PrimaryBusiness property and cleared by FinalizeTransaction.
        ''' </summary>
        Private _primaryBusiness As COrganization2
        Private _Transaction As ConstituentTransaction
        Private _sc As IBBSessionContext
        Private _options As Options
        Private _ProcessorOptions As ConstituentProcessorOptions
        Private _cts As CCodeTablesServer
        Private _cc As CCommonCode
        Private _attributeTypeServer As CAttributeTypeServer
        ''' <summary>
        ''' Set once in the constructor as the negation of the user's USEDESC preference. True
        ''' selects short code-table descriptions.
        ''' </summary>
        Private _useShortDescription As Boolean
        ''' <summary>
        ''' Key handed to Common.DecryptString for the stored API credentials. It stays Nothing when
        ''' the one-argument constructor is used.
        ''' </summary>
        Private _encryptionKey As String

#End Region

#Region " Public Properties "
        Public Property Constituent() As CRecord
            Get
                Return _Constituent
            End Get
            Set(ByVal value As CRecord)
                _Constituent = value
            End Set
        End Property

        ''' <summary>
        ''' The record ID, read through the record's default field indexer, or 0 when no record is
        ''' held (for example after FinalizeTransaction).
        ''' </summary>
        Public ReadOnly Property ConstituentID() As Int32
            Get
                If Not Me.Constituent Is Nothing Then
                    Return Me.Constituent(ERECORDSFields.RECORD_fld_ID)
                Else
                    Return 0
                End If
            End Get
        End Property

        Public ReadOnly Property AddNewRecord() As Boolean
            Get
                Return _addNewRecord
            End Get
        End Property

        ''' <summary>
        ''' Return primary business. If the primary business does not exist, but an organization ID is provided, create the business using 
        ''' the ID. Otherwise, return nothing.
        ''' </summary>

        Private ReadOnly Property PrimaryBusiness() As COrganization2
            Get
                ' Only the first access loads the business. Later accesses reuse the cached object
                ' and re-initialise it only if it reports itself uninitialised.
                If _primaryBusiness Is Nothing Then
                    'Load from constituent's primary business only if the primary business is not currently loaded in the processor
                    Dim orgId As Int32
                    Dim orgs As COrganizations2 = New COrganizations2()
                    ' The primary-business filter limits the list. The loop below still checks
                    ' IS_PRIMARY and keeps the ID of the first organization that has it.
                    orgs.Init(SessionContext, Constituent(ERECORDSFields.RECORD_fld_ID), TopViewFilter_Organization2.tvf_Org2_PrimaryBusiness)
                    For Each org As COrganization2 In orgs
                        If CBool(org(EORGANIZATION2FIELDS.ORGANIZATION2_fld_IS_PRIMARY)) Then
                            orgId = CInt(org(EORGANIZATION2FIELDS.ORGANIZATION2_fld_ID))
                        End If
                        ' Each list entry is a separate COM object, so it is closed and released
                        ' before the loop moves on or exits. Only the ID survives, and a fresh
                        ' object is loaded from it below.
                        If org IsNot Nothing Then
                            org.CloseDown()
                            ReleaseComObject(org)
                            org = Nothing
                        End If
                        If orgId > 0 Then
                            Exit For
                        End If
                    Next
                    orgs.CloseDown()
                    ReleaseComObject(orgs)
                    orgs = Nothing
                    ' With no primary organization found, orgId stays 0, the cache stays Nothing
                    ' and the property returns Nothing. UpdateEmploymentFields relies on that to
                    ' decide whether to create a business.
                    If orgId > 0 Then
                        _primaryBusiness = New COrganization2()
                        _primaryBusiness.Init(SessionContext)
                        _primaryBusiness.Load(orgId, False)
                    End If
                ElseIf Not CType(_primaryBusiness, IBBDataObject).Initialized Then
                    _primaryBusiness.Init(SessionContext)
                    _primaryBusiness.ReadOnlyMode = False
                End If
                Return _primaryBusiness
            End Get
        End Property

        Public Property Transaction() As ConstituentTransaction
            Get
                Return _Transaction
            End Get
            Set(ByVal value As ConstituentTransaction)
                _Transaction = value
            End Set
        End Property
#End Region

#Region " Private Properties "
        Private ReadOnly Property SessionContext() As IBBSessionContext
            Get
                Return _sc
            End Get
        End Property

        Private ReadOnly Property Options() As Options
            Get
                ' Loaded lazily from the session once, then cached for later calls.
                If _options Is Nothing Then
                    _options = Options.Load(SessionContext)
                End If
                ' This runs on every access, but DecryptOptions clears IsEncrypted after the first
                ' pass, so the credentials are decrypted only once.
                DecryptOptions(_options, _encryptionKey)
                Return _options
            End Get
        End Property

        Private Property ProcessorOptions() As ConstituentProcessorOptions
            Get
                Return _ProcessorOptions
            End Get
            Set(ByVal value As ConstituentProcessorOptions)
                _ProcessorOptions = value
            End Set
        End Property

        Private ReadOnly Property CodeTablesServer() As CCodeTablesServer
            Get
                ' The code-tables server is created and initialised on first use and reused for
                ' every lookup afterwards. CommonCode and AttributeTypeServer below follow the
                ' same lazy pattern.
                If _cts Is Nothing Then
                    _cts = New CCodeTablesServer
                    _cts.Init(SessionContext)
                End If
                Return _cts
            End Get
        End Property

        Private ReadOnly Property CommonCode() As CCommonCode
            Get
                If _cc Is Nothing Then
                    _cc = New CCommonCode
                    _cc.Init(SessionContext)
                End If
                Return _cc
            End Get
        End Property

        Private ReadOnly Property AttributeTypeServer() As CAttributeTypeServer
            Get
                If _attributeTypeServer Is Nothing Then
                    _attributeTypeServer = New CAttributeTypeServer
                    _attributeTypeServer.Init(SessionContext)
                End If
                Return _attributeTypeServer
            End Get
        End Property

        Private ReadOnly Property UseShortDescription() As Boolean
            Get
                Return _useShortDescription
            End Get
        End Property
#End Region

#Region " Constructors "

        ''' <summary>
        ''' Constructor for ConstituentProcessor
        ''' </summary>
        ''' <param name="sc">Session Context</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal sc As IBBSessionContext)
            ' _sc must be assigned first, because the next line goes through the lazy CommonCode
            ' property, which initialises its server with SessionContext.
            _sc = sc
            ' A user who prefers descriptions (USEDESC true) gets long descriptions, so the stored
            ' flag is the negation of that preference.
            _useShortDescription = Not CBool(CommonCode.Users_GetUserPref(EUSERFields.USERS_fld_USEDESC))
        End Sub

        Public Sub New(ByVal sc As IBBSessionContext, ByVal encryptionKey As String)
            ' Chains to the one-argument constructor so the session and the description preference
            ' are set before the key is stored.
            Me.New(sc)
            _encryptionKey = encryptionKey
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Must follow ProcessTransaction, which sets Constituent. After this call Constituent is
        ''' Nothing, so ConstituentID returns 0 until the next ProcessTransaction.
        ''' </summary>
        Public Function FinalizeTransaction() As Boolean
            ' Runs while the record is still open, before it is closed down and released below.
            UpdateLuminateRecordFields()
            Me.Constituent.CloseDown()
            ReleaseComObject(Me.Constituent)
            Me.Constituent = Nothing

            'Release the primary business (if it was loaded)
            If _primaryBusiness IsNot Nothing Then
                ' Errors from closing or releasing the business are swallowed. The cached field is
                ' cleared either way, so the next PrimaryBusiness access loads it again.
                Try
                    _primaryBusiness.CloseDown()
                    ReleaseComObject(_primaryBusiness)
                Catch ex As Exception
                    _primaryBusiness = Nothing
                Finally
                    _primaryBusiness = Nothing
                End Try
            End If

            Return True
        End Function

        Public Sub ProcessTransaction(ByVal trans As ConstituentTransaction, Optional ByVal procOptions As ConstituentProcessorOptions = Nothing)
            ' Each transaction starts from a fresh CRecord. It is only initialised later, either
            ' by CreateNewConstituent or by the Init and Load in the else branch.
            Constituent = New CRecord
            Transaction = trans
            ' IIf evaluates both arguments, so DefaultProcessorOptions is built even when options
            ' are passed. Only the chosen value is kept.
            ProcessorOptions = IIf(procOptions Is Nothing, DefaultProcessorOptions(), procOptions)

            ' A zero or negative RERecordID means add mode. This flag then drives SetFieldValue
            ' and CheckDirtyAddress for the rest of the transaction.
            _addNewRecord = (Transaction.RERecordID <= 0)

            If _addNewRecord Then
                CreateNewConstituent()
            Else
                Constituent.Init(SessionContext)
                Constituent.Load(trans.RERecordID, False)
            End If

            ' Biographical fields go first so that defaults loaded by CreateNewConstituent are
            ' already present. In add mode, empty incoming values then leave those defaults alone.
            UpdateBiographicalFields()
            UpdateAddressFields()
            UpdateAttributeFields()

            ' The first save gives a new record its ID. Spouse and business objects are linked by
            ' that ID, so they are only updated once it is positive.
            Constituent.Save()

            If CInt(Constituent(ERECORDSFields.RECORD_fld_ID)) > 0 Then
                UpdateSpouseFields()
                UpdateEmploymentFields()
            End If
            ' The second save persists any record changes made by the spouse and employment steps.
            Constituent.Save()
        End Sub

        Private Sub UpdateBiographicalFields()
            Dim bioData As BioData = Transaction.Data.Biographical
            Dim dataObject As IBBDataObject = Constituent

            If Me.Transaction IsNot Nothing Then
                ' The alias is written before any field values so it is present on the record even
                ' if a later field write throws.
                Common.SetLuminateIDAlias(Constituent, Me.Transaction.LuminateID)
            End If

            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_TITLE1, bioData.Title_1)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_SALUTATION1, Transaction.Data.Addressee_Salutation.PrimarySalutation)
            ' The Boolean argument converts to the string "True" or "False", which is never empty.
            ' That string therefore always replaces the value, marking the salutation custom
            ' exactly when a salutation was supplied. The addressee pair below works the same way.
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_SALUTATION1CUSTOM, Transaction.Data.Addressee_Salutation.PrimarySalutation, Not String.IsNullOrEmpty(Transaction.Data.Addressee_Salutation.PrimarySalutation))
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_ADDRESSEE1, Transaction.Data.Addressee_Salutation.PrimaryAddressee)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_ADDRESSEE1CUSTOM, Transaction.Data.Addressee_Salutation.PrimaryAddressee, Not String.IsNullOrEmpty(Transaction.Data.Addressee_Salutation.PrimaryAddressee))
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_FIRST_NAME, bioData.First_Name)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_MIDDLE_NAME, bioData.Middle_Name)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_LAST_NAME, bioData.Last_Name)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_MAIDEN_NAME, bioData.Maiden_name)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_NICKNAME, bioData.Nickname)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_SUFFIX1, bioData.Suffix_1)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_SUFFIX2, bioData.Suffix_2)
            ' The override carries the formatted date. When Birth_date is Nothing, SetFieldValue
            ' returns before the override is used.
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_BIRTH_DATE, bioData.Birth_date, IIf(bioData.Birth_date Is Nothing, String.Empty, Common.FormatBirthDate(CStr(bioData.Birth_date))))
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_TYPE_GENDER, bioData.Gender)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_MARITAL_STATUS, bioData.Marital_status)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_DECEASED, bioData.Deceased)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_ETHNICITY, bioData.Ethnicity)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_RELIGION, bioData.Religion)
            SetFieldValue(dataObject, ERECORDSFields.RECORD_fld_DO_NOT_SHARE_EMAIL, bioData.Requests_no_email)
        End Sub

        Private Sub UpdateAddressFields()
            ' All values come from the transaction's preferred address. They are written either
            ' onto the existing preferred address or onto a new one, as CopyToNewAddress decides.
            Dim addressData As AddressData = Transaction.Data.Address.Preferred_Address
            ' The change check runs against the current preferred address before any copy is made.
            ' A difference can then cause a new address to be added and the old one to be retyped.
            Dim copyAddress As CConstitAddress = CopyToNewAddress(Constituent.PreferredAddress, CheckDirtyAddress(Constituent.PreferredAddress, addressData))
            Dim dataObject As IBBDataObject = copyAddress

            '"Send Mail To This Address" Boolean field indicates if we're supposed to be mailing to this address.
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_USE_IMAIL, addressData.Send_mail_to_this_address)
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_CITY, addressData.City)
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATE, addressData.State)
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ZIP, addressData.ZIP)
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTRY, addressData.CountryLongDescription)
            ' Whether the field is Selected depends on the Address field data, but the value
            ' written is the non-empty lines joined by CRLF. If every line is empty, the override
            ' is empty and the raw Address value is used instead.
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR, addressData.Address, GetAddressLines(addressData))
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTY, addressData.County)

            ' Phones are written to the same address object that just received the field values,
            ' which may be a newly added address.
            UpdateContactFields(copyAddress)

            ReleaseComObject(dataObject)
            dataObject = Nothing
        End Sub

        Private Sub UpdateBusinessAddress(ByVal address As CConstitAddress)
            Dim dataObject As IBBDataObject = address

            ' As for the preferred address, Addrline1 decides whether the field is written, and
            ' the joined address lines supply the value.
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR, Transaction.Data.Primary_Business_information.Address.Addrline1, GetAddressLines(Transaction.Data.Primary_Business_information.Address))
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_CITY, Transaction.Data.Primary_Business_information.Address.City)
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATE, Transaction.Data.Primary_Business_information.Address.State)
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ZIP, Transaction.Data.Primary_Business_information.Address.ZIP)
            SetFieldValue(dataObject, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTRY, Transaction.Data.Primary_Business_information.Address.CountryLongDescription)

            ReleaseComObject(dataObject)
            dataObject = Nothing
        End Sub

        ''' <summary>
        ''' Mutates the cached Options object in place. Clearing IsEncrypted ensures later accesses
        ''' never decrypt an already-decrypted value.
        ''' </summary>
        Private Sub DecryptOptions(ByRef options As Options, encryptionKey As String)
            If options.IsEncrypted Then
                options.ConvioAPIKey = Common.DecryptString(options.ConvioAPIKey, encryptionKey)
                options.ConvioAPIPassword = Common.DecryptString(options.ConvioAPIPassword, encryptionKey)
                options.IsEncrypted = False
            End If
        End Sub

        Private Sub UpdateContactFields(ByVal address As CConstitAddress)

            'Phones
            If Transaction.Data.Address.Preferred_Address.Phones Is Nothing Then
                ' A transaction without a phone list aborts with an exception here.
                ' CheckDirtyPhones, which runs earlier, simply reports no change in that case.
                Throw New ApplicationException("Error Updating Preferred Phones")
            Else

                For Each phone As PhoneData In Transaction.Data.Address.Preferred_Address.Phones
                    ' Phones that are not selected are left untouched, whatever their number.
                    If phone.Selected Then

                        Dim tmpPhoneType As String = phone.phone_type.Trim
                        ' An empty number for a selected type removes or deactivates only the
                        ' first phone of that type on the address, because removeAll is passed as
                        ' False.
                        If String.IsNullOrEmpty(phone.phone_number) Then
                            'Delete Phone
                            ConstituentProcessor.RemoveConstituentPhoneByType(Me.Constituent, address, tmpPhoneType, _sc, False)
                            Continue For
                        End If

                        ' The phone type is added to the code table if it is missing, so the
                        ' assignment that follows refers to a valid entry.
                        EnsureTableEntry(ECodeTableNumbers.CODE_TABLE_CONSTIT_PHONE_TYPE, tmpPhoneType)

                        Dim objConstitAddressPhone As CConstitAddressPhone
                        Dim numberOfPhones As Integer
                        ' Below version value 794, phones are edited directly on the address. At
                        ' or above it, phones are added to the record-level collection through
                        ' AddPhone.
                        If _sc.VersionInfo(BBVersionInfo.bbversioninfo_RenXT) < 794 Then

                            ' With bCreateIfNotFound True, this always returns a phone: the one
                            ' with the same number, else the first of the type, else a new phone
                            ' of that type. Its number is then overwritten.
                            objConstitAddressPhone = ConstituentProcessor.GetConstituentPhoneByType(address, tmpPhoneType, True, phone.Phone_number, numberOfPhones)

                            objConstitAddressPhone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM) = phone.phone_number

                            ReleaseComObject(objConstitAddressPhone)

                        Else

                            Dim ph As CConstitAddressPhone = ConstituentProcessor.GetConstituentPhoneByType(address, tmpPhoneType, False, phone.Phone_number, numberOfPhones)

                            ' The lookup falls back to the first phone of the type, so the number
                            ' comparison is still needed. The incoming phone is added at the top
                            ' only when no phone of that type has the same number, ignoring case.
                            If ph Is Nothing OrElse (UCase(ph.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM)) <> UCase(phone.Phone_number)) Then
                                AddPhone(Me.Constituent, tmpPhoneType, phone.Phone_number, True)
                            End If

                        End If 'Version

                    End If 'Selected
                Next 'Phone

            End If 'Phones
        End Sub

        ''' <summary>
        ''' Shifts every phone down one place to free sequence 1. For example, a phone at "3"
        ''' becomes 4, and a phone with a blank or missing sequence becomes 2.
        ''' </summary>
        Public Shared Sub IncrementPhoneSequence(ByVal phones As CConstitAddressPhones)
            For Each phone As CConstitAddressPhone In phones
                If phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONE_fld_SEQUENCE) IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONE_fld_SEQUENCE)) Then
                    phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONE_fld_SEQUENCE) = CInt(phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONE_fld_SEQUENCE)) + 1
                Else
                    phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONE_fld_SEQUENCE) = 2
                End If
            Next
        End Sub

        Private Sub UpdateSpouseFields()
            Dim indiv2 As CIndividual2 = InitializeSpouse()
            Dim bioData As BioData = Transaction.Data.Spouse.Biographical

            ' True only when a spouse was actually loaded with a positive ID. An unsaved spouse
            ' object made by InitializeSpouse's fallback does not count.
            Dim spouseMode As Boolean = (indiv2 IsNot Nothing AndAlso CInt(indiv2(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_ID)) > 0)

            Try

                ' Deleting a spouse needs no incoming spouse data. RemoveSpouse sets indiv2 to
                ' Nothing through its ByRef parameter, so the Finally block does not close it a
                ' second time.
                If Transaction.DeleteSpouse Then
                    'Delete Spouse if it exists...
                    If spouseMode Then
                        RemoveSpouse(indiv2)
                    End If
                    Exit Sub
                End If

                Dim spouse_last_name As String = bioData.Last_Name

                ' Unless DeleteSpouse is set, an empty spouse last name aborts the whole
                ' transaction with this exception. This happens after the record's first save.
                If Len(spouse_last_name) <= 0 Then
                    Throw New ApplicationException("Spouse Last Name: Required")
                End If

                'At this point, we're set with the assumption that we want to save a spouse.
                'If the different spouse option is selected, the existing spouse is removed and a new spouse is created.

                'Note the values of is_constituent and the relation_id before possibly clearing out the 
                'spouse object.  We'll need these values to update the record.
                Dim isConstituent As Boolean = False
                ' IS_CONSTITUENT and RELATION_ID are read here because RemoveSpouse below releases
                ' indiv2 and sets it to Nothing.
                Dim relationId As Integer = 0

                If indiv2 IsNot Nothing Then
                    isConstituent = CBool(indiv2(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_IS_CONSTITUENT))
                    relationId = CInt(indiv2(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_RELATION_ID))
                End If

                ' With DifferentSpouse set, any current spouse is detached and a new individual is
                ' always created, even if the names match.
                If Transaction.DifferentSpouse Then
                    If spouseMode Then
                        'Unlink existing spouse
                        If isConstituent Then
                            'Delete old spouse rec
                            RemoveSpouse(indiv2)
                        Else 'Is Constituent = False
                            'Unlink old spouse record
                            RemoveSpouse(indiv2)
                        End If
                    ElseIf indiv2 IsNot Nothing Then
                        ' An object that exists but has no saved spouse is only released before
                        ' being replaced with a new one.
                        indiv2.CloseDown()
                        ReleaseComObject(indiv2)
                        indiv2 = Nothing
                    End If

                    'Create new spouse
                    indiv2 = New CIndividual2
                    ' The new spouse is tied to the constituent through CONSTIT_ID and the
                    ' IS_SPOUSE flag. It gets the last name directly because the field updates
                    ' below depend on the Selected flags.
                    With indiv2
                        .Init(SessionContext)
                        .Fields(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_CONSTIT_ID) = Constituent.Fields(ERECORDSFields.RECORD_fld_ID)
                        .Fields(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_IS_SPOUSE) = True
                        .Fields(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_LAST_NAME) = spouse_last_name
                    End With
                    UpdateSpouseRecordFields(indiv2)
                    indiv2.Save()
                Else
                    'Different spouse is not selected.
                    'Either update the related record or save the spouse on the constituent
                    'if the data is denormalized (is_constituent = 0).

                    If isConstituent Then
                        'Update related record (record is a spouse record of the constituent in process.)
                        Dim spouseRec As CRecord = New CRecord
                        ' A linked spouse is a full record loaded by relationId, and its own
                        ' record fields are updated. The Finally block releases it even if loading
                        ' or saving throws.
                        Try
                            spouseRec.Init(SessionContext)
                            spouseRec.Load(relationId)
                            UpdateSpouseRecordFields(spouseRec)
                            spouseRec.Save()
                        Finally
                            spouseRec.CloseDown()
                            ReleaseComObject(spouseRec)
                            spouseRec = Nothing
                        End Try
                    Else
                        'Update denormalized spouse record
                        UpdateSpouseRecordFields(indiv2)
                        ' With no linked record, the spouse data lives on the individual subrecord
                        ' itself. This also creates a spouse when only InitializeSpouse's fallback
                        ' object existed.
                        indiv2.Save()
                    End If
                End If

            Finally
                ' The spouse object is released on every path, including exceptions, unless
                ' RemoveSpouse has already set it to Nothing.
                If indiv2 IsNot Nothing Then
                    indiv2.CloseDown()
                    ReleaseComObject(indiv2)
                    indiv2 = Nothing
                End If
            End Try
        End Sub

        Private Sub UpdateEmploymentFields()
            ' bizOrg is Nothing when the constituent has no primary business.
            ' UpdateOrganizationRecord then creates one, if the transaction names a business.
            Dim bizOrg As COrganization2 = PrimaryBusiness 'Will initialize the business if applicable

            ' Deletion happens only for a business that exists with a positive ID.
            ' OverrideMembershipCheck is set before Delete is called.
            If Transaction.DeletePrimaryBusiness Then
                If bizOrg IsNot Nothing AndAlso CInt(bizOrg(EORGANIZATION2FIELDS.ORGANIZATION2_fld_ID)) > 0 Then
                    bizOrg.OverrideMembershipCheck = True
                    bizOrg.Delete(True)
                End If
            ElseIf bizOrg IsNot Nothing OrElse Not String.IsNullOrEmpty(Transaction.Data.Primary_Business_information.Org_Name) Then
                ' Passed ByRef: when a new organization is created, bizOrg afterwards refers to
                ' that new object, and the field writes below go to it.
                UpdateOrganizationRecord(bizOrg)

                Dim dataObject As IBBDataObject = bizOrg

                SetFieldValue(dataObject, EORGANIZATION2FIELDS.ORGANIZATION2_fld_POSITION, Transaction.Data.Primary_Business_information.Position)
                SetFieldValue(dataObject, EORGANIZATION2FIELDS.ORGANIZATION2_fld_PROFESSION, Transaction.Data.Primary_Business_information.Profession)

                'Update Business Data on the Constituent Address
                UpdateBusinessAddress(bizOrg.Address)
                'Save the constituent address updates for the organization record
                'This must be scheduled before the organization record save,  
                'otherwise it will fail validation because the constituent business name is empty.
                If CType(Constituent, IBBDataObject).Dirty Then
                    ' Saves the record only when something is pending, so an unchanged record is
                    ' not written a third time.
                    Constituent.Save()
                End If

                'Always save the business
                bizOrg.Save()

                'At this point we have an ID to pass back up the line.
                Transaction.Data.Primary_Business_information.System_ID = bizOrg(EORGANIZATION2FIELDS.ORGANIZATION2_fld_ID)

            End If

            ' The object is released here, but _primaryBusiness still holds the same reference.
            ' FinalizeTransaction therefore wraps its own release of the business in a Try.
            If bizOrg IsNot Nothing Then
                bizOrg.CloseDown()
                ReleaseComObject(bizOrg)
                bizOrg = Nothing
            End If

        End Sub

        ''' <summary>
        ''' For each incoming attribute, the outcome is as follows. If no matching attribute exists,
        ''' one is added. If one matches and the incoming value is non-empty, its comment is
        ''' updated. If one matches and the incoming value is empty, it is removed. For a non-unique
        ''' type, an empty incoming value matches an existing attribute with an empty comment, so
        ''' that attribute is removed.
        ''' </summary>
        Private Sub UpdateAttributeFields()
            For Each attr As AttributeData In Transaction.Data.Attributes
                Dim attributeMustBeUnique As Boolean = AttributeTypeServer.AttributeMustBeUnique(attr.AttributeTypeID)
                Dim newAttr As IBBAttribute = Nothing

                Dim existingAttr As IBBAttribute = GetExistingAttribute(attr.AttributeTypeID, attr.Value, attributeMustBeUnique)
                If existingAttr Is Nothing Then
                    ' A new attribute gets its type first, then its comment through SetFieldValue,
                    ' so the comment goes through the usual Selected and code-table handling.
                    newAttr = Constituent.Attributes.Add()
                    newAttr.Fields(EattributeFields.attr__fld_ATTRIBUTE_TYPEID) = attr.AttributeTypeID
                    SetFieldValue(newAttr, EattributeFields.attr__fld_COMMENT, attr.Value)
                ElseIf Len(CStr(attr.Value)) > 0 Then
                    SetFieldValue(existingAttr, EattributeFields.attr__fld_COMMENT, attr.Value)
                Else
                    Constituent.Attributes.Remove(existingAttr)
                End If

                If newAttr IsNot Nothing Then
                    ReleaseComObject(newAttr)
                    newAttr = Nothing
                End If
                If existingAttr IsNot Nothing Then
                    ReleaseComObject(existingAttr)
                    existingAttr = Nothing
                End If
            Next
        End Sub

        ''' <summary>
        ''' Gets appropriate attribute object.  Null if it doesn't exist or multiples exist.
        ''' </summary>
        ''' <param name="typeID">The Attribute Type ID</param>
        ''' <param name="value">The Attribute Value</param>
        ''' <param name="isUnique">Flag indicating if the attribute type is a unique type
        ''' (A unique type may only exist once on a constituent record.  A non-unique type may
        ''' exist multiple times on a constituent record.</param>
        ''' <returns>An existing attribute object if it exists, null if the attribute does not exist</returns>
        ''' <remarks>
        ''' Since unique types may only exist once, the method knows to always use them when it finds them.
        ''' When there are multiple non-unique types, the attribute's value must match in order for the attribute 
        ''' to be used.  This means that users will need to know how to format the value in luminate, as it will need
        ''' to match what is used in 360Connect.
        ''' </remarks>
        Private Function GetExistingAttribute(ByVal typeID As Integer, ByVal value As String, ByVal isUnique As Boolean) As IBBAttribute

            ' The attribute collection is indexed from 1 to Count.
            Dim attributes As IBBAttributesAPI = Constituent.Attributes
            If attributes IsNot Nothing AndAlso attributes.Count > 0 Then
                For i As Integer = 1 To attributes.Count
                    Dim att As IBBAttribute = attributes.Item(i)
                    If CInt(att.Fields(EattributeFields.attr__fld_ATTRIBUTE_TYPEID)) = typeID Then
                        If isUnique Then    'Types flagged as unique only allow one attribute per constituent.
                            ' For a unique type, the first attribute of that type is returned
                            ' whatever its value.
                            Return att      'Replace the value with the most current transaction value
                        End If

                        'If not unique, check if the current value matches previous value (If not, add new att)
                        Dim attVal As String
                        If att.Fields(EattributeFields.attr__fld_COMMENT) Is Nothing Then
                            attVal = String.Empty
                        Else
                            attVal = att.Fields(EattributeFields.attr__fld_COMMENT)
                        End If
                        ' The comparison ignores case. For example, existing non-unique comments
                        ' "Red" and "Blue" with incoming "blue" return the second attribute, while
                        ' incoming "Green" matches neither and leads to a new attribute.
                        If String.Compare(attVal, value, True) = 0 Then
                            Return att
                        End If
                    End If
                Next

            End If

            'No matching attribute: a new attribute must be added
            Return Nothing
        End Function

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' Copy from the incoming address into new record (used if adding a new address to the constituent, or if the address is shared)
        ''' </summary>
        ''' <param name="address">Leverages the existing address if the updating transaction is allowed to affect shared addresses.</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Private Function CopyToNewAddress(ByVal address As CConstitAddress, ByVal dirtyAddress As Boolean) As CConstitAddress
            Dim ap As CConstitAddressPhones = Nothing
            Dim newAddress As CConstitAddress

            ' A new address is added when there is no preferred address, or when the options ask
            ' for a new address and the incoming data differs. In add mode, CheckDirtyAddress
            ' returns False, so an existing preferred address is reused.
            If address Is Nothing OrElse (ProcessorOptions.AddNewAddress AndAlso dirtyAddress) Then
                'Source:
                If address IsNot Nothing Then
                    ap = address.Phones
                End If

                'Destination:
                newAddress = Constituent.Addresses.Add()
                ' Copying the old fields means that any incoming field that is not Selected keeps
                ' its old value on the new address.
                If address IsNot Nothing Then
                    'Copy the existing address fields into the new address:
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR)
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_CITY) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_CITY)
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTRY) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTRY)
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTY) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTY)
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_FORMERADDR) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_FORMERADDR)
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ZIP) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ZIP)
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATE) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATE)
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATPROVDSCR) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATPROVDSCR)
                    newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_USE_IMAIL) = address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_USE_IMAIL)
                End If

                'Set the former address type on the old preferred address
                If address IsNot Nothing Then Constituent.PreferredAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_TYPE) = FormatUpdatedValueToUserPrefs(address, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_TYPE, ProcessorOptions.PreviousAddressType)

                'Create the phone objects
                If _sc.VersionInfo(BBVersionInfo.bbversioninfo_RenXT) < 794 AndAlso ap IsNot Nothing Then
                    For Each p As CConstitAddressPhone In ap
                        Dim objNewPhone2 As CConstitAddressPhone = newAddress.Phones.Add()

                        objNewPhone2.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE) = p.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE) 'Phone Type
                        objNewPhone2.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM) = p.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM) 'Phone Number
                        objNewPhone2.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_DONOTSHARE) = p.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_DONOTSHARE) 'Do Not Share
                        objNewPhone2.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_DO_NOT_CALL) = p.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_DO_NOT_CALL) 'Do Not Call
                        ReleaseComObject(p)
                        ReleaseComObject(objNewPhone2)
                        p = Nothing
                    Next
                End If

                ' Whether the copy becomes the preferred address is decided by the processor
                ' options, not by this method.
                newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ISPREFERRED) = ProcessorOptions.MakeNewAddressPreferred
            Else
                ' The existing preferred address is edited in place. If it is shared through links
                ' and shared updates are not allowed, a changed address is unlinked first, so only
                ' this constituent sees the edit.
                newAddress = address
                If newAddress.Links.Count > 0 AndAlso Not ProcessorOptions.UpdateSharedAddress Then
                    'Unlink the address:
                    If dirtyAddress Then
                        newAddress.Links.BreakLink(newAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_LINK_GROUP))
                    End If
                End If
            End If

            Return newAddress
        End Function

        Private Function GetAddressLines(addressData As AddressData) As String
            Return GetAddressLines({addressData.Addrline1, addressData.Addrline2, addressData.Addrline3})
        End Function

        Private Function GetAddressLines(addressData As IndOrgAddressData) As String
            Return GetAddressLines({addressData.Addrline1, addressData.Addrline2, addressData.Addrline3})
        End Function

        ''' <summary>
        ''' Joins the non-empty lines with CRLF and skips blanks. For example, {"12 Main St", "",
        ''' "Apt 4"} gives "12 Main St" + CRLF + "Apt 4", and all-empty lines give an empty string.
        ''' </summary>
        Private Function GetAddressLines(addressData As String()) As String
            Dim addressBuilder As New StringBuilder()

            For Each line As String In addressData
                If Not String.IsNullOrEmpty(line) Then
                    If addressBuilder.Length > 0 Then
                        addressBuilder.Append(vbCrLf)
                    End If
                    addressBuilder.Append(line)
                End If
            Next

            Return addressBuilder.ToString
        End Function

        ''' <summary>
        ''' Returns the value unchanged unless the field is backed by a code table. For a
        ''' table-backed field, the value is added to the table if missing and replaced by the
        ''' entry's stored short or long description.
        ''' </summary>
        Private Function FormatUpdatedValueToUserPrefs(ByVal metaField As IBBMetaField, ByVal fieldConstant As Integer, ByVal value As String) As String
            Dim nTableNumber As Integer
            Dim nTableEntryID As Integer
            ' Starts from the user preference. Organization types override it and always use short
            ' descriptions.
            Dim useShort As Boolean = UseShortDescription

            If Not metaField Is Nothing AndAlso fieldConstant > 0 AndAlso Len(value) > 0 Then
                nTableNumber = metaField.TableNumber(fieldConstant)

                ' Fields without a system table may still use a user-defined lookup table, which
                ' takes its place.
                If nTableNumber <= 0 AndAlso metaField.UserLookup(fieldConstant) Then
                    nTableNumber = metaField.UserTableNumber(fieldConstant)
                Else
                    Select Case CType(nTableNumber, ECodeTableNumbers)
                        Case ECodeTableNumbers.CODE_TABLE_CONSTIT_ORG_TYPE
                            'Org. Types can only be SHORT
                            useShort = True
                        Case Else
                    End Select
                End If

                If nTableNumber > 0 Then
                    ' The first lookup either finds the entry's ID or leads to the entry being
                    ' added. The second lookup confirms the entry and fills nTableEntryID before
                    ' the description is read.
                    If Not IsTableEntry(nTableNumber, value, useShort, nTableEntryID) Then
                        nTableEntryID = EnsureTableEntry(nTableNumber, value, useShort)
                    End If

                    If IsTableEntry(nTableNumber, value, useShort, nTableEntryID) Then
                        ' The branch checks the stored preference rather than useShort. A short
                        ' description is used only when the table actually has one, so long
                        ' descriptions are the fallback.
                        If nTableNumber = ECodeTableNumbers.CODE_TABLE_CONSTIT_ORG_TYPE OrElse (UseShortDescription AndAlso CodeTablesServer.TableHasShortDescription(nTableNumber)) Then
                            value = CodeTablesServer.GetTableEntryShortDescription(nTableEntryID)
                        Else
                            value = CodeTablesServer.GetTableEntryLongDescription(nTableEntryID)
                        End If
                    End If
                End If
            End If

            Return value
        End Function

        Private Function IsTableEntry(ByVal codeNum As ECodeTableNumbers, ByRef sEntry As String, ByVal useShort As Boolean, Optional ByRef tableEntryID As Integer = Nothing) As Boolean
            Return Common.IsTableEntry(SessionContext, CodeTablesServer, codeNum, sEntry, useShort, tableEntryID)
        End Function

        Private Function EnsureTableEntry(ByVal codeTableNumber As ECodeTableNumbers, ByRef value As String, Optional ByVal useShort As Boolean = False, Optional ByVal PromptToAdd As Boolean = False, Optional ByVal checkSecurity As Boolean = True) As Integer
            Return Common.EnsureTableEntry(SessionContext, CodeTablesServer, codeTableNumber, value, useShort, PromptToAdd, checkSecurity)
        End Function

        ''' <summary>
        ''' Returns static code table strings corresponding to the phone share status using
        '''     the language of the current user
        ''' </summary>
        Private Function SharedPhoneStatus(ByVal status As EST_PhoneShareStatus) As String
            Return CodeTablesServer.StaticTableTranslation(EStaticTableNumbers.STATIC_TABLE_PHONE_SHARESTATUS, status)
        End Function

        ''' <summary>
        ''' Matches phone types ignoring case. The result is the phone of that type whose number
        ''' equals incomingPhone; if several match, the last one wins. Otherwise the first phone of
        ''' the type is returned, then a newly added phone when bCreateIfNotFound is set, else
        ''' Nothing. numberOfPhones is increased by the count of phones of that type, starting from
        ''' the caller's value. Example: Home 555-1, Home 555-2, Work 555-3, searching Home with
        ''' 555-9, returns Home 555-1 and adds 2.
        ''' </summary>
        Public Shared Function GetConstituentPhoneByType(ByVal oAddress As CConstitAddress, ByVal sPhoneTypeToSearch As String, Optional ByVal bCreateIfNotFound As Boolean = False, Optional incomingPhone As String = "", Optional ByRef numberOfPhones As Integer = Nothing) As CConstitAddressPhone

            Dim phone As CConstitAddressPhone = Nothing
            If oAddress IsNot Nothing AndAlso oAddress.Phones IsNot Nothing Then
                Dim firstMatchingPhone As CConstitAddressPhone = Nothing 'The first phone of the searched type

                If oAddress.Phones.Count > 0 Then
                    For Each p As CConstitAddressPhone In oAddress.Phones
                        If UCase(CStr(p.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE))) = UCase(sPhoneTypeToSearch) Then
                            numberOfPhones = numberOfPhones + 1
                            If UCase(CStr(p.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM))) = UCase(incomingPhone) Then
                                phone = p
                            Else
                                If firstMatchingPhone Is Nothing Then
                                    firstMatchingPhone = p
                                End If
                            End If
                        End If
                    Next
                End If

                If phone IsNot Nothing Then
                    Return phone
                End If

                If firstMatchingPhone IsNot Nothing Then
                    Return firstMatchingPhone
                End If

                If bCreateIfNotFound Then
                    Dim phone2 As CConstitAddressPhone = oAddress.Phones.Add()
                    ' Only the type is set on a created phone. The caller fills in the number.
                    phone2.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE) = sPhoneTypeToSearch
                    Return phone2
                End If
            End If
            Return Nothing
        End Function

        Private Function DefaultProcessorOptions() As ConstituentProcessorOptions
            Return New ConstituentProcessorOptions(True, True, DEFAULT_FORMER_ADDRESS, True, False, False, True)
        End Function

        Private Function CheckDirtyAddress(ByVal address As CConstitAddress, ByVal preferredAddressData As AddressData) As Boolean
            ' In add mode the address is never treated as changed, so CopyToNewAddress reuses the
            ' existing preferred address instead of adding one.
            If _addNewRecord Then
                Return False
            Else
                Dim metaField As IBBMetaField = address
                Dim preferredAddress As String

                Dim isDirty As Boolean = False

                ' The incoming value goes through the same code-table formatting used when
                ' writing, so equal values do not count as a change.
                Dim addr_email As String = FormatUpdatedValueToUserPrefs(metaField, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_USE_IMAIL, preferredAddressData.Send_mail_to_this_address)
                ' On both sides, an empty send-mail value is read as True before the two Booleans
                ' are compared.
                isDirty = (String.IsNullOrEmpty(address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_USE_IMAIL)) OrElse address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_USE_IMAIL)) <> (String.IsNullOrEmpty(addr_email) OrElse addr_email)
                isDirty = isDirty OrElse Not CStr(address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_CITY)) = FormatUpdatedValueToUserPrefs(metaField, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_CITY, preferredAddressData.City)
                isDirty = isDirty OrElse Not CStr(address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATE)) = FormatUpdatedValueToUserPrefs(metaField, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATE, preferredAddressData.State)
                isDirty = isDirty OrElse Not CStr(address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ZIP)) = FormatUpdatedValueToUserPrefs(metaField, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ZIP, preferredAddressData.ZIP)
                isDirty = isDirty OrElse Not CStr(address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTRY)) = FormatUpdatedValueToUserPrefs(metaField, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTRY, preferredAddressData.CountryLongDescription)
                ' The joined address lines are compared with the stored address field, matching
                ' how UpdateAddressFields writes them.
                preferredAddress = GetAddressLines(preferredAddressData)
                isDirty = isDirty OrElse Not CStr(address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR)) = FormatUpdatedValueToUserPrefs(metaField, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR, preferredAddress)
                isDirty = isDirty OrElse Not CStr(address.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTY)) = FormatUpdatedValueToUserPrefs(metaField, ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTY, preferredAddressData.County)

                If Not isDirty Then
                    ' Phones are checked only when no address field differs.
                    isDirty = CheckDirtyPhones(address)
                End If

                Return isDirty
            End If
        End Function

        ''' <summary>
        ''' Returns True at the first selected, non-empty incoming phone that has no phone of its
        ''' type on the address, or whose number differs from the phone found. The number comparison
        ''' here is case-sensitive. A missing phone list means no change.
        ''' </summary>
        Private Function CheckDirtyPhones(ByVal address As CConstitAddress) As Boolean
            If Transaction.Data.Address.Preferred_Address.Phones IsNot Nothing Then
                For Each phone As PhoneData In Transaction.Data.Address.Preferred_Address.Phones
                    If (phone.Selected AndAlso Not String.IsNullOrEmpty(phone.Phone_number)) Then
                        ' A missing phone of that type differs from the incoming one and counts
                        ' as a change.
                        Dim existingPhone = GetConstituentPhoneByType(address, phone.Phone_type.Trim, False, phone.Phone_number)
                        If existingPhone Is Nothing OrElse Not (CStr(existingPhone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM)) = phone.Phone_number) Then
                            Return True
                        End If
                        ReleaseComObject(existingPhone)
                        existingPhone = Nothing
                    End If
                Next

                Return False
            Else
                Return False
            End If
        End Function

        Private Sub CreateNewConstituent()
            With Constituent
                .Init(SessionContext)
                ' New records are always created as individuals.
                .Fields(ERECORDSFields.RECORD_fld_RECORDTYPE) = bbKeyIndicator.RecordType_Individual

                ' Defaults are loaded before any transaction field is written. SetFieldValue then
                ' avoids blanking them with empty values in add mode.
                If Options.IndDefaultsEnabled Then
                    LoadConstituentDefaults()
                End If

                ' A positive entry ID in the options adds a constituent code with today's date,
                ' formatted as a short date. An ID of 0 or less adds none.
                If Options.SignupConstitCodeTableEntryID > 0 Then
                    Dim constitCode As CConstituentCode = .ConstituentCodes.Add()
                    constitCode.Fields(ECONSTITUENT_CODEFields.CONSTITUENT_CODE_fld_CODE) = CodeTablesServer.GetTableEntryDescription(Options.SignupConstitCodeTableEntryID, ECodeTableNumbers.CODE_TABLE_CONSTIT_CONSTIT_CODE, UseShortDescription)
                    constitCode.Fields(ECONSTITUENT_CODEFields.CONSTITUENT_CODE_fld_DATE_FROM) = FormatDateTime(Now, DateFormat.ShortDate)
                End If
            End With
        End Sub

        Private Sub LoadConstituentDefaults()
            Dim FieldDefaultServer As CFieldDefaultServer = New CFieldDefaultServerClass()
            FieldDefaultServer.Init(Me.SessionContext)
            ' The default set ID comes from the options. The server is closed down and released
            ' right after applying it.
            FieldDefaultServer.LoadDataObjectWithDefaults(CType(Me.Constituent, IBBDataObject), Me.Options.IndDefaultSetID)
            FieldDefaultServer.CloseDown()
            ReleaseComObject(FieldDefaultServer)
        End Sub

        Private Sub LoadOrganizationDefaults(ByRef orgRec As COrganization2)
            Dim FieldDefaultServer As CFieldDefaultServer = New CFieldDefaultServerClass()
            FieldDefaultServer.Init(Me.SessionContext)
            ' Applied to a newly created organization after its name and flags are set.
            ' UpdateOrganizationRecord calls this only when organization defaults are enabled.
            FieldDefaultServer.LoadDataObjectWithDefaults(CType(orgRec, IBBDataObject), Me.Options.OrgDefaultSetID)
            FieldDefaultServer.CloseDown()
            ReleaseComObject(FieldDefaultServer)
        End Sub

        ''' <summary>
        ''' Detaches a spouse. For a linked constituent spouse, it breaks the link group on the
        ''' preferred address of the record loaded by RELATION_ID and saves that record. It then
        ''' clears the spouse flag, turns shared-owner phones into owned phones, breaks the spouse
        ''' address links and saves. The object is closed down, released and set to Nothing through
        ''' the ByRef parameter whether or not the save succeeds, so the caller must not use it
        ''' afterwards.
        ''' </summary>
        Private Sub RemoveSpouse(ByRef _spouse As CIndividual2)
            If CBool(_spouse(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_IS_CONSTITUENT)) Then

                Dim linkedSpouse As CRecord
                linkedSpouse = New CRecord
                linkedSpouse.Init(SessionContext)
                linkedSpouse.Load(_spouse(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_RELATION_ID))
                ' The linked spouse's preferred address is separated from its link group before
                ' that record is saved.
                linkedSpouse.PreferredAddress.Links.BreakLink(CInt(linkedSpouse.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_LINK_GROUP)))
                Try
                    linkedSpouse.Save()

                Catch theException As Exception
                    theException.Source = " (Spouse) "
                    Throw
                Finally
                    linkedSpouse.CloseDown()
                    ReleaseComObject(linkedSpouse)
                    linkedSpouse = Nothing
                End Try
            End If

            With _spouse
                'Set the spouse flag back to its default value:
                .Fields(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_IS_SPOUSE) = False
                Dim objAddress As CConstitAddress
                objAddress = .Address

                'Handle all phones: 
                Dim spouse_phone As CConstitAddressPhone
                For Each spouse_phone In objAddress.Phones
                    ' Share status is stored as translated text, so the comparison uses the
                    ' static-table string for the current user's language.
                    If CStr(spouse_phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_SHARESTATUS)) = SharedPhoneStatus(EST_PhoneShareStatus.PHONE_SHARESTATUS_SHARED_OWNER) Then
                        'When we remove a spouse, ideally we want to switch the primary phone(s) to OWN,
                        'instead of just removing the SO status.

                        spouse_phone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_SHARESTATUS) = SharedPhoneStatus(EST_PhoneShareStatus.PHONE_SHARESTATUS_OWN)

                        ReleaseComObject(spouse_phone)
                    End If
                Next

                'Delete all address links:
                objAddress.Links.BreakLink(CInt(objAddress.Fields(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_LINK_GROUP)))

                objAddress = Nothing

                'Save:
                Try
                    ' Errors from saving are rethrown with Source set to " (Spouse) ". The Finally
                    ' block still releases the object and sets the caller's variable to Nothing.
                    _spouse.Save()
                Catch theException As Exception
                    theException.Source = " (Spouse) "
                    Throw
                Finally
                    _spouse.CloseDown()
                    ReleaseComObject(_spouse)
                    _spouse = Nothing
                End Try
            End With
        End Sub

        ''' <summary>
        ''' Adds a phone to a constituent address.  If incoming phone is preferred, maintains consistency
        ''' in phone ordering and also the IsPreferred flag
        ''' </summary>
        ''' <param name="phoneType">The incoming phone type</param>
        ''' <param name="phoneNum">The incoming phone number</param>
        ''' <param name="addToTop">Indicates if incoming phone is preferred</param>
        ''' <remarks>If the incoming phone is preferred (addToTop = true), increments the phone
        ''' sequence of all other phones, sets the incoming phone as the first in sequence, and
        ''' re-assigns the isPreferred flag if both old phone and incoming phone match the phone type
        ''' of the incoming phone
        '''</remarks>
        Public Shared Sub AddPhone(ByVal record As CRecord, ByVal phoneType As String, ByVal phoneNum As String, ByVal addToTop As Boolean)
            ' The new phone is added to the record-level phone collection, not to an address.
            Dim phones As CConstitPhones = CType(CType(record, IBBPhonesParent).Phones, CConstitPhones)
            Dim newPhone As IBBDataObject = phones.Add()
            newPhone.Fields(EPhoneFields.phone_fld_NUM) = phoneNum
            newPhone.Fields(EPhoneFields.phone_fld_PHONETYPE) = phoneType

            If addToTop Then
                ' Sequences are shifted on the preferred address's phones so the new phone can
                ' take sequence 1.
                IncrementPhoneSequence(record.PreferredAddress.Phones)
                newPhone.Fields(EPhoneFields.phone_fld_SEQUENCE) = 1
                ' The new phone takes over the preferred flag only if its type already had a
                ' preferred phone. The old preferred phones of that type are cleared first, so one
                ' preferred phone per type remains.
                If IsPrimaryPhoneType(record, phoneType) Then
                    For Each oldPhone As IBBDataObject In phones
                        If oldPhone.Fields(EPhoneFields.phone_fld_ISPREFERRED) AndAlso CStr(oldPhone.Fields(EPhoneFields.phone_fld_PHONETYPE)) = phoneType Then
                            oldPhone.Fields(EPhoneFields.phone_fld_ISPREFERRED) = False
                        End If
                    Next
                    newPhone.Fields(EPhoneFields.phone_fld_ISPREFERRED) = True
                End If
            Else
                newPhone.Fields(EPhoneFields.phone_fld_SEQUENCE) = (phones.Count + 1)
            End If
        End Sub

        ''' <summary>
        ''' True when any record-level phone of the given type, compared exactly, has its preferred
        ''' flag set.
        ''' </summary>
        Private Shared Function IsPrimaryPhoneType(ByVal record As CRecord, ByVal phoneType As String) As Boolean
            Dim phones As CConstitPhones = CType(CType(record, IBBPhonesParent).Phones, CConstitPhones)
            For Each phone As IBBDataObject In phones
                If CStr(phone.Fields(EPhoneFields.phone_fld_PHONETYPE)) = phoneType AndAlso phone.Fields(EPhoneFields.phone_fld_ISPREFERRED) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Removes phone from constituent
        ''' </summary>
        ''' <param name="address"></param>
        ''' <param name="sPhoneTypeToSearch"></param>
        ''' <param name="removeAll">
        ''' Use with caution -- Indicates if all matching phones should be removed vs. just the first phone.</param>
        ''' <remarks>
        ''' The use of the all flag should only be used for phones that should be unique by type (no secondary phones of the same type)
        ''' </remarks>
        Public Shared Sub RemoveConstituentPhoneByType(ByVal record As CRecord, ByVal oAddress As CConstitAddress, ByVal sPhoneTypeToSearch As String, ByVal _sc As IBBSessionContext, Optional ByVal removeAll As Boolean = False)
            ' Phone types are compared ignoring case. Below version value 794 a matching phone is
            ' removed from the address; at or above it, the matching record-level phone is marked
            ' inactive instead. Without removeAll, only the first match is affected.
            If oAddress IsNot Nothing AndAlso oAddress.Phones IsNot Nothing AndAlso oAddress.Phones.Count > 0 Then
                For Each p As CConstitAddressPhone In oAddress.Phones
                    If UCase(CStr(p.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE))) = UCase(sPhoneTypeToSearch) Then
                        If _sc.VersionInfo(BBVersionInfo.bbversioninfo_RenXT) < 794 Then
                            oAddress.Phones.Remove(p)
                        Else
                            MarkPhoneInactive(record, p)
                        End If

                        If Not removeAll Then
                            Exit For
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Takes the type and number from the address phone and marks the matching record-level
        ''' phones inactive.
        ''' </summary>
        Public Shared Sub MarkPhoneInactive(ByVal record As CRecord, ByVal constitAddressPhone As CConstitAddressPhone)
            MarkPhoneInactive(record, constitAddressPhone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE), constitAddressPhone.Fields(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM))
        End Sub

        Public Shared Sub MarkPhoneInactive(ByVal record As CRecord, ByVal phoneType As String, ByVal phoneNumber As String)
            Dim phones As CConstitPhones = CType(CType(record, IBBPhonesParent).Phones, CConstitPhones)
            For Each phone As IBBDataObject In phones
                ' Type and number must both match as strings. Every phone that matches is marked
                ' inactive, not just the first.
                If CStr(phone.Fields(EPhoneFields.phone_fld_PHONETYPE)) = phoneType AndAlso CStr(phone.Fields(EPhoneFields.phone_fld_NUM)) = phoneNumber Then
                    phone.Fields(EPhoneFields.phone_fld_IsInActive) = True
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes nothing when the field data is Nothing or not Selected. A non-empty valueOverride
        ''' replaces fieldData.Value, and the result is always mapped through
        ''' FormatUpdatedValueToUserPrefs.
        ''' </summary>
        Private Sub SetFieldValue(ByVal dataObject As IBBDataObject, ByVal fieldConstant As Integer, ByVal fieldData As FieldData, Optional ByVal valueOverride As String = "")
            If fieldData IsNot Nothing AndAlso fieldData.Selected Then
                'Don't set value to empty string in Add mode:
                If Not (String.IsNullOrEmpty(fieldData) AndAlso _addNewRecord) Then
                    dataObject.Fields(fieldConstant) = FormatUpdatedValueToUserPrefs(dataObject, fieldConstant, IIf(String.IsNullOrEmpty(valueOverride), fieldData.Value, valueOverride))
                End If
            End If
        End Sub

        ''' <summary>
        ''' ByRef: when a new organization is created, the caller's variable is replaced with it.
        ''' Example: an existing non-constituent business "North Shop" with incoming "North Shop
        ''' Ltd" and both Add and MakePrimary options off gives nameDiff True and createNewOrg
        ''' False, so only the subrecord's name changes.
        ''' </summary>
        Private Sub UpdateOrganizationRecord(ByRef newOrganization As COrganization2)
            Dim incomingOrgName As String = Transaction.Data.Primary_Business_information.Org_Name
            ' A business created when none existed always becomes primary. Otherwise the
            ' MakeNewBusinessPrimary option decides.
            Dim makeOrgPrimary As Boolean = newOrganization Is Nothing OrElse ProcessorOptions.MakeNewBusinessPrimary
            Dim existingOrgIsConstituent As Boolean = newOrganization IsNot Nothing AndAlso CBool(newOrganization(EORGANIZATION2FIELDS.ORGANIZATION2_fld_IS_CONSTITUENT))
            ' An empty incoming name never counts as a difference, so it never clears an existing
            ' name.
            Dim nameDiff As Boolean = Not String.IsNullOrEmpty(incomingOrgName) AndAlso newOrganization IsNot Nothing AndAlso Not incomingOrgName = CStr(newOrganization(EORGANIZATION2FIELDS.ORGANIZATION2_fld_NAME))
            Dim createNewOrg As Boolean

            'Update the employer name (and possibly consolidate)
            If ProcessorOptions.AddNewBusiness Then
                createNewOrg = True
            ElseIf newOrganization Is Nothing Then
                createNewOrg = True
            ElseIf ProcessorOptions.MakeNewBusinessPrimary Then
                If existingOrgIsConstituent AndAlso Not ProcessorOptions.UpdateSharedBusinessName Then
                    If nameDiff Then
                        createNewOrg = True
                    End If
                End If
            End If

            'If there is a name difference, update/create, otherwise, do nothing
            If createNewOrg Or nameDiff Then

                If createNewOrg Then
                    'Create a new organization record
                    newOrganization = New COrganization2
                    With newOrganization
                        ' The new organization is initialised with a bypass context that skips
                        ' security checks, validations and volatile data, instead of the normal
                        ' session.
                        .Init(CommonCode.GetBypassContext(BYPASS_FLAG.DV_BYPASS_SECURITY_CHECKS + BYPASS_FLAG.DV_BYPASS_VALIDATIONS + BYPASS_FLAG.DV_BYPASS_VOLATILEDATA, REContext.SDLICKEY))

                        .Fields(EORGANIZATION2FIELDS.ORGANIZATION2_fld_CONSTIT_ID) = Constituent.Fields(ERECORDSFields.RECORD_fld_ID)
                        .Fields(EORGANIZATION2FIELDS.ORGANIZATION2_fld_NAME) = incomingOrgName
                        .Fields(EORGANIZATION2FIELDS.ORGANIZATION2_fld_IS_EMPLOYEE) = True
                        .Fields(EORGANIZATION2FIELDS.ORGANIZATION2_fld_IS_CONTACT) = True

                        If Options.OrgDefaultsEnabled Then
                            LoadOrganizationDefaults(newOrganization)
                        End If

                        If makeOrgPrimary Then
                            .Fields(EORGANIZATION2FIELDS.ORGANIZATION2_fld_IS_PRIMARY) = True
                        End If

                    End With

                ElseIf existingOrgIsConstituent Then
                    If Not newOrganization Is Nothing AndAlso Len(incomingOrgName) > 0 Then
                        'Only update the linked organization record (with a name change) if the employer actually exists on the record.  If it doesn't exist we take no action.
                        Dim linkedOrg As CRecord
                        linkedOrg = New CRecord
                        linkedOrg.Init(SessionContext)
                        linkedOrg.Load(newOrganization(EORGANIZATION2FIELDS.ORGANIZATION2_fld_RELATION_ID))
                        ' The name on the linked organization record is cut to the maximum length
                        ' of the subrecord's name field before it is saved.
                        linkedOrg.Fields(ERECORDSFields.RECORD_fld_ORG_NAME) = Left(incomingOrgName, CType(newOrganization, IBBMetaField).MaxFieldLength(EORGANIZATION2FIELDS.ORGANIZATION2_fld_NAME))
                        linkedOrg.Save()
                        linkedOrg.CloseDown()
                        ReleaseComObject(linkedOrg)
                        linkedOrg = Nothing
                    End If
                Else
                    'Update the name on the demographic subrecord
                    newOrganization(EORGANIZATION2FIELDS.ORGANIZATION2_fld_NAME) = incomingOrgName
                End If
            End If
        End Sub

        Private Sub UpdateSpouseRecordFields(ByVal spouseRecord As CRecord)
            spouseRecord.ReadOnlyMode = False
            ' The record's own IS_CONSTITUENT flag chooses which field constants
            ' DoUpdateSpouseRecord uses.
            DoUpdateSpouseRecord(spouseRecord, spouseRecord, CBool(spouseRecord.Fields(ERECORDSFields.RECORD_fld_IS_CONSTITUENT)))
        End Sub

        Private Sub UpdateSpouseRecordFields(ByVal spouseRecord As CIndividual2)
            spouseRecord.ReadOnlyMode = False
            DoUpdateSpouseRecord(spouseRecord, spouseRecord, CBool(spouseRecord.Fields(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_IS_CONSTITUENT)))
        End Sub

        ''' <summary>
        ''' Individual subrecords and full records use different field constants for the same data.
        ''' The record set is used when isConstituent is True, and only these six spouse fields are
        ''' written.
        ''' </summary>
        Private Sub DoUpdateSpouseRecord(ByVal dataObject As IBBDataObject, ByVal metaField As IBBMetaField, ByVal isConstituent As Boolean)
            Dim bioData As BioData = Transaction.Data.Spouse.Biographical

            Dim spouseTitle As Integer = EINDIVIDUAL2Fields.INDIVIDUAL2_fld_TITLE1
            Dim spouseFirstName As Integer = EINDIVIDUAL2Fields.INDIVIDUAL2_fld_FIRST_NAME
            Dim spouseMiddleName As Integer = EINDIVIDUAL2Fields.INDIVIDUAL2_fld_MIDDLE_NAME
            Dim spouseLastName As Integer = EINDIVIDUAL2Fields.INDIVIDUAL2_fld_LAST_NAME
            Dim spouseSuffix As Integer = EINDIVIDUAL2Fields.INDIVIDUAL2_fld_SUFFIX1
            Dim spouseGender As Integer = EINDIVIDUAL2Fields.INDIVIDUAL2_fld_GENDER

            If isConstituent Then
                spouseTitle = ERECORDSFields.RECORD_fld_TITLE1
                spouseFirstName = ERECORDSFields.RECORD_fld_FIRST_NAME
                spouseMiddleName = ERECORDSFields.RECORD_fld_MIDDLE_NAME
                spouseLastName = ERECORDSFields.RECORD_fld_LAST_NAME
                spouseSuffix = ERECORDSFields.RECORD_fld_SUFFIX1
                spouseGender = ERECORDSFields.RECORD_fld_TYPE_GENDER
            End If

            SetFieldValue(dataObject, spouseTitle, bioData.Title_1)
            SetFieldValue(dataObject, spouseFirstName, bioData.First_Name)
            SetFieldValue(dataObject, spouseMiddleName, bioData.Middle_Name)
            SetFieldValue(dataObject, spouseLastName, bioData.Last_Name)
            SetFieldValue(dataObject, spouseSuffix, bioData.Suffix_1)
            SetFieldValue(dataObject, spouseGender, bioData.Gender)
        End Sub

        ''' <summary>
        ''' Returns a spouse object.  If the constituent does not have a spouse, returns an empty spouse object.
        ''' </summary>
        ''' <remarks></remarks>
        Private Function InitializeSpouse() As CIndividual2
            ' Returns Nothing when there is no record or no positive ID. UpdateSpouseFields runs
            ' only after the record has an ID, so it receives an object there.
            If Constituent IsNot Nothing AndAlso CInt(Constituent.Fields(ERECORDSFields.RECORD_fld_ID)) > 0 Then
                Dim spouse As CIndividual2 = New CIndividual2
                With spouse
                    .Init(SessionContext)
                    Try
                        .LoadSpouse(Constituent.Fields(ERECORDSFields.RECORD_fld_ID))
                    Catch ex As Exception
                        ' A failed LoadSpouse is treated as having no spouse. The empty object is
                        ' preset to link to this constituent as its spouse, so saving it creates
                        ' one.
                        .Fields(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_CONSTIT_ID) = Constituent.Fields(ERECORDSFields.RECORD_fld_ID)
                        .Fields(EINDIVIDUAL2Fields.INDIVIDUAL2_fld_IS_SPOUSE) = True
                    End Try
                End With
                Return spouse
            Else
                'Constituent record is a new record or otherwise does not have an ID.
                Return Nothing
            End If
        End Function

#End Region

    End Class

End Namespace
