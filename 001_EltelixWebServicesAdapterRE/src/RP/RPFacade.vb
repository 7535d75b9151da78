' Gives callers one static entry point that turns their user credentials into request objects and
' hands each operation to them. The operations cover individual and constituent lookups,
' synchronization, notes, solicitors, spouses, code tables and saved queries. Every method except
' CleanLockConnections wraps the credentials in a ContextCredentials tagged with
' CallerContext.RPContext, creates the matching request type inside a Using block, forwards the
' call, and lets the block dispose the request. No request outlives one call and the facade has no
' fields, so consecutive calls share nothing except values the caller passes back in. The two
' imports let the spouse section use UserCredentials and the RP DTO types unqualified.
Imports Eltelix.WebServices.DTO.RE.RP
Imports Eltelix.WebServices.DTO

Namespace RP

  NotInheritable Partial Class IndividualRequest
    Inherits ConstituentRequest

    ''' <summary>
    ''' Declared inside this part of the partial IndividualRequest class, so being Private it is
    ''' visible only to IndividualRequest code. Members take implicit values from declaration order,
    ''' as the trailing comments record: RecordID is 0, Business is 7 and SpouseId is 37. Inserting
    ''' or reordering a member shifts every later value, so any code that stores or compares these
    ''' as integers must change with it.
    ''' </summary>
    Private Enum SearchFields
      RecordID                     ' 0
      Title1                       ' 1
      FirstName                    ' 2
      MiddleName                   ' 3
      MaidenName                   ' 4
      LastName                     ' 5
      Suffix1                      ' 6
      Business                     ' 7
      BusinessAddress_AddressLine1 ' 8
      BusinessAddress_AddressLine2 ' 9
      BusinessAddress_AddressLine3 ' 10
      BusinessAddress_City         ' 11
      BusinessAddress_State        ' 12
      BusinessAddress_Zip          ' 13
      Birthdate                    ' 14
      Nickname                     ' 15
      SpouseTitle1                 ' 16
      SpouseFirstName              ' 17
      SpouseMiddleName             ' 18
      SpouseMaidenName             ' 19
      SpouseLastName               ' 20
      SpouseSuffix1                ' 21
      SpouseBusiness               ' 22
      SpouseBusinessAddressLine1   ' 23
      SpouseBusinessAddressLine2   ' 24
      SpouseBusinessAddressLine3   ' 25
      SpouseBusinessAddressCity    ' 26
      SpouseBusinessAddressState   ' 27
      SpouseBusinessAddressZip     ' 28
      SpousePreferredAddressLine1  ' 29
      SpousePreferredAddressLine2  ' 30
      SpousePreferredAddressLine3  ' 31
      SpousePreferredAddressCity   ' 32
      SpousePreferredAddressState  ' 33
      SpousePreferredAddressZip    ' 34
      SpouseBirthdate              ' 35
      SpouseNickname               ' 36
      SpouseId                     ' 37
    End Enum

  End Class

  ''' <summary>
  ''' Holds only Shared members and a private constructor, so it cannot be instantiated or
  ''' subclassed; callers use it as RPFacade.MethodName(...).
  ''' </summary>
  Public NotInheritable Class RPFacade

    ''' <summary>
    ''' Private and empty so that no instance can ever be created; all behavior lives in the Shared
    ''' methods.
    ''' </summary>
    Private Sub New()

    End Sub
#Region "General functions for RP"
    ''' <summary>
    ''' Returns nothing, so any authentication outcome reaches the caller only through what
    ''' UserRequest.AuthenticateUser itself does.
    ''' </summary>
    Public Shared Sub AuthenticateUser(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials)
      ' The Using block disposes the request when it ends, including when AuthenticateUser throws.
      Using request As UserRequest = New UserRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        request.AuthenticateUser()
      End Using
    End Sub

    Public Shared Function GetIndividualsSyncInformationDateChanged(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal individualIds As List(Of Integer)) As List(Of Eltelix.WebServices.DTO.RE.RP.IndividualLastDateChanged)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        ' A Return inside Using evaluates the result first and disposes the request afterwards, so
        ' the list is obtained while the request is still alive.
        Return request.GetIndividualsSyncInformationDateChanged(individualIds)
      End Using
    End Function

    ''' <summary>
    ''' The five Boolean flags and giftsFilter are forwarded unchanged and in the same order;
    ''' because syncBio through syncPhones share one type, swapping two of them would still compile
    ''' but sync the wrong sections.
    ''' </summary>
    Public Shared Function GetIndividualsSyncInformation(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal constituentIds As List(Of Integer), _
                                                         ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, ByVal syncPreferredBusiness As Boolean, _
                                                         ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, _
                                                         ByVal giftsFilter As Eltelix.WebServices.DTO.RE.RP.GiftFilter) As List(Of Eltelix.WebServices.DTO.RE.RP.ConstituentSyncInformation)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetIndividualsSyncInformation(constituentIds, syncBio, syncPreferredAddress, syncPreferredBusiness, syncGifts, syncPhones, giftsFilter)
      End Using
    End Function

    ''' <summary>
    ''' constituentWealthInfo is ByRef here, so a replacement list assigned by the callee (when its
    ''' own parameter is ByRef) reaches the caller's variable; changes to the list's contents are
    ''' visible to the caller either way, since List is a reference type.
    ''' </summary>
    Public Shared Function SyncConstituents(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByRef constituentWealthInfo As List(Of Eltelix.WebServices.DTO.RE.RP.WealthInformation), ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, ByVal syncPreferredBusiness As Boolean, ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, ByVal giftsFilter As Eltelix.WebServices.DTO.RE.RP.GiftFilter) As List(Of Eltelix.WebServices.DTO.RE.RP.ConstituentSyncInformation)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.SyncConstituents(constituentWealthInfo, syncBio, syncPreferredAddress, syncPreferredBusiness, syncGifts, syncPhones, giftsFilter)
      End Using
    End Function

    ''' <summary>
    ''' Single-constituent counterpart of SyncConstituents: instead of one wealth-information list
    ''' it takes separate rating, financial, attribute, link and contribution lists plus a URL, all
    ''' forwarded positionally with the sync flags and giftsFilter.
    ''' </summary>
    Public Shared Function SyncConstituent(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal constituentId As Integer, _
                                           ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, ByVal syncPreferredBusiness As Boolean, _
                                           ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, _
                                           ByVal ratingValues As List(Of Eltelix.WebServices.DTO.RE.RP.ProspectValue), _
                                           ByVal financialValues As List(Of Eltelix.WebServices.DTO.RE.RP.ProspectValue), _
                                           ByVal attributeValues As List(Of Eltelix.WebServices.DTO.RE.RP.ProspectValue), _
                                           ByVal linkValues As List(Of Eltelix.WebServices.DTO.RE.RP.LinkValue), _
                                           ByVal contributions As List(Of Eltelix.WebServices.DTO.RE.RP.WealthContribution), _
                                           ByVal constituentURL As String, _
                                           ByVal giftsFilter As Eltelix.WebServices.DTO.RE.RP.GiftFilter) As Eltelix.WebServices.DTO.RE.RP.ConstituentSyncInformation
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.SyncConstituent(constituentId, syncBio, syncPreferredAddress, syncPreferredBusiness, syncGifts, syncPhones, ratingValues, financialValues, attributeValues, linkValues, contributions, constituentURL, giftsFilter)
      End Using
    End Function

    ''' <summary>
    ''' Takes only ids, with none of the sync flags; the id list is forwarded as is.
    ''' </summary>
    Public Shared Function GetIndividualsSearchInformation(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, _
                                                           ByVal constituentIds As List(Of Integer)) As List(Of Eltelix.WebServices.DTO.RE.RP.ConstituentSearchInformation)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetIndividualsSearchInformation(constituentIds)
      End Using
    End Function

    ''' <summary>
    ''' Returns an IndividualInformation rather than a status, so the caller receives the record
    ''' exactly as IndividualRequest.AddConstituent hands it back.
    ''' </summary>
    Public Shared Function AddConstituent(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal individualInfo As Eltelix.WebServices.DTO.RE.RP.IndividualInformation) As Eltelix.WebServices.DTO.RE.RP.IndividualInformation
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.AddConstituent(individualInfo)
      End Using
    End Function
#End Region

#Region "Get individuals information"
    ''' <summary>
    ''' Nineteen search arguments are forwarded positionally. Several adjacent parameters share a
    ''' type, for example lastName through nickName, or ageMinimum and ageMaximum, so a reorder here
    ''' would compile yet search the wrong fields. constituentID is a String in this search, unlike
    ''' the Integer ids used elsewhere in this class.
    ''' </summary>
    Public Shared Function GetConstituents(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal lastName As String, _
                                           ByVal firstName As String, ByVal middleName As String, ByVal nickName As String, _
                                           ByVal ageMinimum As Integer, ByVal ageMaximum As Integer, _
                                           ByVal spouseLastName As String, ByVal spouseFirstName As String, _
                                           ByVal businessName As String, ByVal streetAddress As String, ByVal city As String, _
                                           ByVal state As String, ByVal zipCode As String, _
                                           ByVal classOf As Integer, ByVal constituentID As String, _
                                           ByVal exactMatch As Boolean, _
                                           ByVal includeInactive As Boolean, ByVal includeDeceased As Boolean, ByVal limit As Integer) As List(Of Eltelix.WebServices.DTO.RE.RP.IndividualInformation)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetConstituents(lastName, firstName, middleName, nickName, ageMinimum, ageMaximum, spouseLastName, spouseFirstName, businessName, streetAddress, city, state, zipCode, classOf, constituentID, exactMatch, includeInactive, includeDeceased, limit)
      End Using
    End Function

    Public Shared Function GetIndividualsInformation(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal individualIds As List(Of Integer)) As List(Of Eltelix.WebServices.DTO.RE.RP.IndividualInformation)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetIndividualsInformation(individualIds)
      End Using
    End Function

    ''' <summary>
    ''' fullDetails is passed straight through; the facade adds no loading of its own.
    ''' </summary>
    Public Shared Function GetIndividualInformation(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal individualId As Integer, ByVal fullDetails As Boolean) As Eltelix.WebServices.DTO.RE.RP.IndividualInformation
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetIndividualInformation(individualId, fullDetails)
      End Using
    End Function
#End Region

#Region "Get individual attributes, rating, addresses, etc."

    ''' <summary>
    ''' Looks up addresses by the individual's integer id, filtered by addressType and capped by
    ''' limit, whereas GetIndividualAddress below takes a string import id and returns a single
    ''' AddressDetails.
    ''' </summary>
    Public Shared Function GetIndividualAddresses(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal individualId As Integer _
                                                  , ByVal addressType As Integer, ByVal limit As Integer) As List(Of Eltelix.WebServices.DTO.RE.RP.AddressDetails)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetIndividualAddresses(individualId, addressType, limit)
      End Using
    End Function
    Public Shared Function GetIndividualAddress(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal addressImportId As String) As Eltelix.WebServices.DTO.RE.RP.AddressDetails
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetIndividualAddress(addressImportId)
      End Using
    End Function

    ''' <summary>
    ''' Same (id, type, limit) shape as GetIndividualSolicitorInfo below; only the request method
    ''' and result type differ.
    ''' </summary>
    Public Shared Function GetIndividualContactInfo(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal constituentId As Integer, ByVal type As Integer, ByVal limit As Integer) As List(Of Eltelix.WebServices.DTO.RE.RP.ContactInfo)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetIndividualContactInfo(constituentId, type, limit)
      End Using
    End Function

    Public Shared Function GetIndividualSolicitorInfo(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal constituentId As Integer, ByVal type As Integer, ByVal limit As Integer) As List(Of Eltelix.WebServices.DTO.RE.RP.SolicitorInfo)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetIndividualSolicitorInfo(constituentId, type, limit)
      End Using
    End Function
#End Region

#Region "Notes"
    ''' <summary>
    ''' The notes methods create the base ConstituentRequest instead of IndividualRequest, since
    ''' GetConstituentNotes and SetConstituentNote are called on ConstituentRequest here.
    ''' </summary>
    Public Shared Function GetConstituentNotes(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of Eltelix.WebServices.DTO.RE.Note)
      Using request As ConstituentRequest = New ConstituentRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetConstituentNotes(constituentId, favoritesOnly, limit)
      End Using
    End Function

    Public Shared Function SetConstituentNote(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal noteImportId As String, ByVal constituentId As Integer, ByVal type As String, ByVal title As String, ByVal [date] As DateTime, ByVal description As String, ByVal note As String) As Eltelix.WebServices.DTO.ServiceCallResponse
      Using request As ConstituentRequest = New ConstituentRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        ' Packs the separate arguments into a new Note DTO, with noteImportId becoming ImportID;
        ' the parameter is written [date] because Date is a Visual Basic keyword.
        Return request.SetConstituentNote(New Eltelix.WebServices.DTO.RE.Note() With {.ImportID = noteImportId, .ConstituentID = constituentId, .Type = type, .Title = title, .Date = [date], .Description = description, .Note = note})
      End Using
    End Function
#End Region

#Region "Solicitors"
    ''' <summary>
    ''' hasManySolicitors is ByRef, so the value set by IndividualRequest.SyncSolicitorInformation
    ''' comes back to the caller alongside the returned SolicitorSyncInformation.
    ''' </summary>
    Public Shared Function SyncSolicitorInformation(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal constituentId As Integer, ByVal solicitorType As Integer, ByRef hasManySolicitors As Boolean) As Eltelix.WebServices.DTO.RE.RP.SolicitorSyncInformation
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.SyncSolicitorInformation(constituentId, solicitorType, hasManySolicitors)
      End Using
    End Function

    ''' <summary>
    ''' Group form of SyncSolicitorInformation: takes identifier records instead of one id, has no
    ''' ByRef flag, and returns one wrapper per result in a list.
    ''' </summary>
    Public Shared Function SyncGroupSolicitorInformation(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal constituentInfo As List(Of Eltelix.WebServices.DTO.RE.RP.ConstituentIdentifierInfo), ByVal solicitorType As Integer) As List(Of Eltelix.WebServices.DTO.RE.RP.SolicitorSyncInformationWrapper)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.SyncGroupSolicitorInformation(constituentInfo, solicitorType)
      End Using
    End Function

#End Region

#Region "Spouse Information"

    ''' <summary>
    ''' Extracts spouse information for a group of constituents.
    ''' </summary>
    ''' <param name="credentials">Current user.</param>
    ''' <param name="constituentInfo">List containing individual identification information.</param>
    ''' <returns>List of spouse syncronization information wrappers.</returns>
    Public Shared Function SyncGroupSpouseInformation(ByVal credentials As UserCredentials, ByVal constituentInfo As List(Of ConstituentIdentifierInfo)) As List(Of SpouseSyncInformationWrapper)
      Using request As IndividualRequest = New IndividualRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.SyncGroupSpouseInformation(constituentInfo)
      End Using
    End Function

#End Region

#Region "Get ojbects information"

    ''' <summary>
    ''' Goes through CommonRequest and forwards to GetCodeTableEntriesEx, not to a method named
    ''' GetCodeTableEntries.
    ''' </summary>
    Public Shared Function GetCodeTableEntries(ByVal credentials As UserCredentials, ByVal tableNumber As Integer) As List(Of Eltelix.WebServices.DTO.TableEntry)
      Using request As CommonRequest = New CommonRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetCodeTableEntriesEx(tableNumber)
      End Using
    End Function

#End Region

#Region "Clean lock connections => removing a call to the database"
    ''' <summary>
    ''' Unlike every other method here, it takes no credentials and creates no request object; it
    ''' calls REContext directly with the given database number.
    ''' </summary>
    Public Shared Sub CleanLockConnections(ByVal databaseNumber As Integer)
      Try
        ' Any exception from this call is caught and discarded, so the caller gets no signal of
        ' whether the cleanup ran.
        REContext.CleanLockConnections(databaseNumber)
      Catch Ex As Exception

      End Try
    End Sub
#End Region

#Region "Query"

    ''' <summary>
    ''' isUsed is forwarded unchanged to QueryRequest.GetQueryTypes.
    ''' </summary>
    Public Shared Function GetQueryTypes(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal isUsed As Boolean) As List(Of Eltelix.WebServices.DTO.RE.QueryType)
      Using request As QueryRequest = New QueryRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetQueryTypes(isUsed)
      End Using
    End Function

    ''' <summary>
    ''' Lives in the query region but is served by UserRequest, not QueryRequest.
    ''' </summary>
    Public Shared Function GetUsersWhoCreatedQueries(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials) As List(Of Eltelix.WebServices.DTO.User)
      Using request As UserRequest = New UserRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetUsersWhoCreatedQueries()
      End Using
    End Function

    ''' <summary>
    ''' Uses QuerySearchRequest rather than QueryRequest; the ten filter arguments and limit are
    ''' forwarded in declaration order.
    ''' </summary>
    Public Shared Function GetQueries(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal type As Integer, ByVal format As Integer, ByVal name As String, ByVal description As String, ByVal createdOn As DateTime, ByVal createdBy As Integer, ByVal onlyMergedQueries As Boolean, ByVal onlyExactMatches As Boolean, ByVal onlyQueryLists As Boolean, ByVal limit As Integer) As List(Of Eltelix.WebServices.DTO.Query)
      Using request As QuerySearchRequest = New QuerySearchRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetQueries(type, format, name, description, createdOn, createdBy, onlyMergedQueries, onlyExactMatches, onlyQueryLists, limit)
      End Using
    End Function

    ''' <summary>
    ''' queryResultId is ByRef, so it is sent in and, if the request sets it, returned to the
    ''' caller. The facade keeps no copy between page calls.
    ''' </summary>
    Public Shared Function GetPagedQueryResults(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal queryId As Integer, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByRef queryResultId As Integer) As Integer()
      Using request As QueryRequest = New QueryRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        ' Adds a fixed 120 as the last argument, which callers of the facade cannot change.
        Return request.GetPagedQueryResults(queryId, pageNumber, pageSize, queryResultId, 120)
      End Using
    End Function

    ''' <summary>
    ''' Same signature as GetPagedQueryResults, but it forwards to the system-record-id variant and
    ''' passes no extra fixed argument.
    ''' </summary>
    Public Shared Function GetPagedQueryResultsBySystemRecordID(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal queryId As Integer, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByRef queryResultId As Integer) As Integer()
      Using request As QueryRequest = New QueryRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.GetPagedQueryResultsBySystemRecordID(queryId, pageNumber, pageSize, queryResultId)
      End Using
    End Function

    ''' <summary>
    ''' Returns the ServiceCallResponse from QueryRequest.DeleteQuery unchanged, so success or
    ''' failure is reported only through that object.
    ''' </summary>
    Public Shared Function DeleteQuery(ByVal credentials As Eltelix.WebServices.DTO.UserCredentials, ByVal queryId As Integer) As Eltelix.WebServices.DTO.ServiceCallResponse
      Using request As QueryRequest = New QueryRequest(New ContextCredentials(credentials, CallerContext.RPContext))
        Return request.DeleteQuery(queryId)
      End Using
    End Function

#End Region


  End Class

End Namespace
