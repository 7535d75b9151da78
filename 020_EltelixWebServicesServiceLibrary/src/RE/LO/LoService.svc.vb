Imports System.ServiceModel
Imports System.ServiceModel.Web
Imports Eltelix.WebServices.ServiceLibrary.ServiceModel
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO.RE.Events
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Adapter.RE
Imports Eltelix.WebServices.Adapter.RE.Events
Imports Eltelix.WebServices.DTO.RE.LO
Imports Eltelix.WebServices.Adapter.RE.LO

Namespace RE.LO

  ''' <summary>
  '''   Provides the implementation of <see cref="ILoService"/>.
  ''' </summary>
  <ServiceBehavior(AddressFilterMode:=AddressFilterMode.Any, Namespace:="http://eltelix.com/")>
  <BindingNamespaceBehavior("http://eltelix.com/")>
  Public Class LoService : Inherits ServiceBase : Implements ILoService

    ''' <summary>
    '''   Returns a set of changed records to process.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <returns>A <see cref="RecordDetailsListWrapper"/> object.</returns>
    <STAOperationBehavior()>
    Public Function GetChangedRecords(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal recordType As RecordType,
      ByVal batchSize As Integer
    ) As RecordDetailsListWrapper _
    Implements ILoService.GetChangedRecords

      ' Every operation follows this pattern. ProcessRequest gets the raw user, password, database
      ' number and tag plus a fresh wrapper. The callback receives creds and that wrapper, and
      ' fills the wrapper from one facade call.
      Return Me.ProcessRequest(
        Of RecordDetailsListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New RecordDetailsListWrapper(),
        Sub(creds, response)
          ' batchSize is passed to the facade unchanged. This method applies no range check for
          ' zero or negative values.
          response.RecordDetails = LoFacade.GetChangedRecords(creds, recordType, batchSize)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Bulk sets record details for a given set of records.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="recordType">The type of record to retrieve details for.</param>
    ''' <param name="records">An array of <see cref="RecordDetails"/> objects.</param>
    <STAOperationBehavior()>
    Public Function BulkSetRecordDetails(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal recordType As RecordType,
      ByVal records As List(Of RecordDetails)
    ) As BulkResponseListWrapper _
    Implements ILoService.BulkSetRecordDetails

      Return Me.ProcessRequest(
        Of BulkResponseListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New BulkResponseListWrapper(),
        Sub(creds, response)
          ' BulkSetRecordDetails returns one set of response details for the batch, so callers
          ' read per-record outcomes from ResponseDetails and not from Response.
          response.ResponseDetails = LoFacade.BulkSetRecordDetails(creds, recordType, records)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Sets record details for a given set of records.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="recordType">The type of record to retrieve details for.</param>
    ''' <param name="fields">A collection of <see cref="Field"/> objects.</param>
    ''' <param name="attributes">A collection of attribute objects.</param>
    ''' <param name="universalVersion">The universal version of the record.</param>
    ''' <param name="localVersion">The local version of the record.</param>
    <STAOperationBehavior()>
    Public Function SetRecordDetails(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal recordType As RecordType,
      ByVal fields As List(Of Field),
      ByVal attributes As List(Of Global.Eltelix.WebServices.DTO.RE.Attribute),
      ByVal universalVersion As Integer,
      ByVal localVersion As Integer
    ) As ServiceCallResponseWrapper _
    Implements ILoService.SetRecordDetails

      Return Me.ProcessRequest(
        Of ServiceCallResponseWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New ServiceCallResponseWrapper(),
        Sub(creds, response)
          ' The facade's result is not copied into the wrapper. The caller sees only what
          ' ProcessRequest itself puts in the ServiceCallResponseWrapper.
          LoFacade.SetRecordDetails(
            creds, recordType, fields, attributes, universalVersion, localVersion
          )
        End Sub
      )

    End Function

    ''' <summary>
    '''   Confirms the addition/update of records to the LO.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="recordType">The type of record to retrieve details for.</param>
    ''' <param name="records">An array of <see cref="RecordStatus"/> objects.</param>
    <STAOperationBehavior()>
    Public Function ConfirmChangedRecords(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal recordType As RecordType,
      ByVal records As List(Of RecordStatus)
    ) As ServiceCallResponseWrapper _
    Implements ILoService.ConfirmChangedRecords

      Return Me.ProcessRequest(
        Of ServiceCallResponseWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New ServiceCallResponseWrapper(),
        Sub(creds, response)
          ' As with SetRecordDetails, no facade result is assigned. The response reflects only
          ' ProcessRequest's own handling.
          LoFacade.ConfirmChangedRecords(creds, recordType, records)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets the record information for the given records.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="records">An array of <see cref="MatchedRecordInformation"/> objects.</param>
    <STAOperationBehavior()>
    Public Function GetMatchedRecords(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal records As List(Of MatchedRecordInformation)
    ) As MatchedRecordInformationWrapper _
    Implements ILoService.GetMatchedRecords

      Return Me.ProcessRequest(
        Of MatchedRecordInformationWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New MatchedRecordInformationWrapper(),
        Sub(creds, response)
          ' The matched records replace the wrapper's Records. The input list is handed to the
          ' facade as is.
          response.Records = LoFacade.GetMatchedRecords(creds, records)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets the attribute type information.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="recordType">The type of record to retrieve details for.</param>
    <STAOperationBehavior()>
    Public Function GetAttributeTypes(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal recordType As AttributeRecordType
    ) As AttributeTypeListWrapper _
    Implements ILoService.GetAttributeTypes

      Return Me.ProcessRequest(
        Of AttributeTypeListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New AttributeTypeListWrapper(),
        Sub(creds, response)
          ' recordType here is an AttributeRecordType, a different enumeration from the RecordType
          ' used by the record operations.
          response.AttributeTypes = LoFacade.GetAttributeTypes(
            creds, recordType
          )
        End Sub
      )

    End Function

    ''' <summary>
    '''   Sets the attribute type mapping.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="attributeTypeIds">The add and update attribute type data.</param>
    <STAOperationBehavior()>
    Public Function SetAttributeTypeMapping(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal attributeTypeIds As List(Of Integer)
    ) As ServiceCallResponseWrapper _
    Implements ILoService.SetAttributeTypeMapping

      Return Me.ProcessRequest(
        Of ServiceCallResponseWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New ServiceCallResponseWrapper(),
        Sub(creds, response)
          response.Response = LoFacade.SetAttributeTypeMapping(creds, attributeTypeIds)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets the phone types.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    <STAOperationBehavior()>
    Public Function GetPhoneTypes(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String
    ) As PhoneTypeListWrapper _
    Implements ILoService.GetPhoneTypes

      Return Me.ProcessRequest(
        Of PhoneTypeListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New PhoneTypeListWrapper(),
        Sub(creds, response)
          ' The phone types come straight from the facade, with no filtering at this layer.
          response.PhoneTypes = LoFacade.GetPhoneTypes(creds)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Bulk sets phone type mappings.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="phoneTypes">The phone types.</param>
    <STAOperationBehavior()>
    Public Function SetPhoneTypeMappings(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal phoneTypes As List(Of TableEntryMapping)
    ) As ServiceCallResponseWrapper _
    Implements ILoService.SetPhoneTypeMappings

      Return Me.ProcessRequest(
        Of ServiceCallResponseWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New ServiceCallResponseWrapper(),
        Sub(creds, response)
          ' The facade's return value replaces Response, as in SetAttributeTypeMapping.
          response.Response = LoFacade.SetPhoneTypeMappings(creds, phoneTypes)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets the email types.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    <STAOperationBehavior()>
    Public Function GetEmailTypes(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String
    ) As EmailTypeListWrapper _
    Implements ILoService.GetEmailTypes

      Return Me.ProcessRequest(
        Of EmailTypeListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New EmailTypeListWrapper(),
        Sub(creds, response)
          ' The email types come straight from the facade. DBPing also calls this method, for
          ' timing.
          response.EmailTypes = LoFacade.GetEmailTypes(creds)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Bulk sets email type mappings.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="emailTypes">The email types.</param>
    <STAOperationBehavior()>
    Public Function SetEmailTypeMappings(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal emailTypes As List(Of TableEntryMapping)
    ) As ServiceCallResponseWrapper _
    Implements ILoService.SetEmailTypeMappings

      Return Me.ProcessRequest(
        Of ServiceCallResponseWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New ServiceCallResponseWrapper(),
        Sub(creds, response)
          ' The facade's return value replaces Response, as in SetPhoneTypeMappings.
          response.Response = LoFacade.SetEmailTypeMappings(creds, emailTypes)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets the entries for a given code table.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="tableNumber">The number of the table.</param>
    <STAOperationBehavior()>
    Public Function GetCodeTableEntries(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal tableNumber As Integer
    ) As TableEntryListWrapper _
    Implements ILoService.GetCodeTableEntries

      Return Me.ProcessRequest(
        Of TableEntryListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New TableEntryListWrapper(),
        Sub(creds, response)
          ' tableNumber is passed unchanged; there is no range check here.
          response.TableEntries = LoFacade.GetCodeTableEntries(creds, tableNumber)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets the static entries for a given code table.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="tableNumber">The number of the table.</param>
    <STAOperationBehavior()>
    Public Function GetStaticCodeTableEntries(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal tableNumber As Integer
    ) As TableEntryListWrapper _
    Implements ILoService.GetStaticCodeTableEntries

      Return Me.ProcessRequest(
        Of TableEntryListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New TableEntryListWrapper(),
        Sub(creds, response)
          ' Same inputs as GetCodeTableEntries, but the static entries come from a separate facade
          ' method.
          response.TableEntries = LoFacade.GetStaticCodeTableEntries(creds, tableNumber)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets a collection of queries by category.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="category">The category of the queries to get.</param>
    <STAOperationBehavior()>
    Public Function GetQueries(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal category As String
    ) As QueryListWrapper _
    Implements ILoService.GetQueries


      Return Me.ProcessRequest(
        Of QueryListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New QueryListWrapper(),
        Sub(creds, response)
          ' category is passed as received, including null or empty strings.
          response.Queries = LoFacade.GetQueries(creds, category)
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets the IDs in a given query.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="queryId">The ID of the query to execute.</param>
    ''' <param name="pageNumber">The page number of the results.</param>
    ''' <param name="pageSize">The page size of the results.</param>
    ''' <param name="queryResultId">The ID of the query result.</param>
    <STAOperationBehavior()>
    Public Function GetPagedQueryResults(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal queryId As Integer,
      ByVal pageNumber As Integer,
      ByVal pageSize As Integer,
      ByVal queryResultId As Integer
    ) As PagedQueryResultsWrapper _
    Implements ILoService.GetPagedQueryResults

      Return Me.ProcessRequest(
        Of PagedQueryResultsWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New PagedQueryResultsWrapper(),
        Sub(creds, response)
          ' queryId, pageNumber, pageSize and queryResultId reach the facade unchanged. Paging
          ' bounds, such as a zero page size, are decided there.
          response.IDs = LoFacade.GetPagedQueryResults(
            creds, queryId, pageNumber, pageSize, queryResultId
          )
          ' The queryResultId parameter is copied into the response after the facade call. The
          ' caller receives the result ID together with the page of IDs, whatever the facade did
          ' with it.
          response.QueryResultId = queryResultId
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets a collection of campaigns.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="fundId">The ID of the fund.</param>
    <STAOperationBehavior()>
    Public Function GetCampaigns(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal fundId As Integer,
      ByVal appealId As Integer
    ) As CampaignListWrapper _
    Implements ILoService.GetCampaigns

      Return Me.ProcessRequest(
        Of CampaignListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New CampaignListWrapper(),
        Sub(creds, response)
          ' The facade takes fundId before appealId. Both are plain Integers, so swapping them
          ' compiles and silently filters by the wrong ID.
          response.Campaigns = LoFacade.GetCampaigns(
            creds, fundId, appealId
          )
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets a collection of funds.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="campaignId">The ID of the campaign.</param>
    <STAOperationBehavior()>
    Public Function GetFunds(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal campaignId As Integer,
      ByVal appealId As Integer
    ) As FundListWrapper _
    Implements ILoService.GetFunds

      Return Me.ProcessRequest(
        Of FundListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New FundListWrapper(),
        Sub(creds, response)
          ' The facade takes campaignId before appealId. A swap would compile without error.
          response.Funds = LoFacade.GetFunds(
            creds, campaignId, appealId
          )
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets a collection of appeals.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="campaignId">The ID of the campaign.</param>
    ''' <param name="fundId">The ID of the fund.</param>
    <STAOperationBehavior()>
    Public Function GetAppeals(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal campaignId As Integer,
      ByVal fundId As Integer
    ) As AppealListWrapper _
    Implements ILoService.GetAppeals

      Return Me.ProcessRequest(
        Of AppealListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New AppealListWrapper(),
        Sub(creds, response)
          ' The facade takes campaignId before fundId. A swap would compile without error.
          response.Appeals = LoFacade.GetAppeals(
            creds, campaignId, fundId
          )
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets a collection of packages.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="appealId">The ID of the appeal.</param>
    <STAOperationBehavior()>
    Public Function GetPackages(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal tag As String,
      ByVal appealId As Integer
    ) As PackageListWrapper _
    Implements ILoService.GetPackages

      Return Me.ProcessRequest(
        Of PackageListWrapper
      )(
        user,
        password,
        databaseNumber,
        tag,
        New PackageListWrapper(),
        Sub(creds, response)
          ' appealId is passed unchanged, with no check for zero or negative IDs at this layer.
          response.Packages = LoFacade.GetPackages(
            creds, appealId
          )
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets a collection of events.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="key">The license key associated with the solution.</param>
    ''' <param name="deviceId">An identifier used to uniquely specify the requesting device.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="name">The name of the record to search for.</param>
    ''' <param name="upcomingEvents">Indicates if only upcoming events should be returned.</param>
    <STAOperationBehavior()>
    Public Function GetEvents(
     ByVal user As String,
     ByVal password As String,
     ByVal databaseNumber As Integer,
     ByVal key As String,
     ByVal deviceId As String,
     ByVal tag As String,
     ByVal name As String,
     ByVal upcomingEvents As Boolean,
     ByVal limit As Integer
  ) As EventListWrapper _
  Implements ILoService.GetEvents

      ' The event operations use the ProcessRequest overload that also takes key and deviceId,
      ' unlike the LO operations above. The argument order user, password, databaseNumber, key,
      ' deviceId, tag must match that overload.
      Return Me.ProcessRequest(
        Of EventListWrapper
      )(
        user,
        password,
        databaseNumber,
        key,
        deviceId,
        tag,
        New EventListWrapper(),
        Sub(creds, response)
          ' name, upcomingEvents and limit pass through unchanged, so any limit of zero or less is
          ' handled by the facade.
          response.Events = EventFacade.GetEventsUnlock(
            creds, name, upcomingEvents, limit
          )
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets a collection of events with price data and campaign details.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="key">The license key associated with the solution.</param>
    ''' <param name="deviceId">An identifier used to uniquely specify the requesting device.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="name">The name of the record to search for.</param>
    ''' <param name="upcomingEvents">Indicates if only upcoming events should be returned.</param>
    <STAOperationBehavior()>
    Public Function GetEventsPriceCampaignDetails(
     ByVal user As String,
     ByVal password As String,
     ByVal databaseNumber As Integer,
     ByVal key As String,
     ByVal deviceId As String,
     ByVal tag As String,
     ByVal name As String,
     ByVal upcomingEvents As Boolean,
     ByVal limit As Integer
  ) As EventPriceCampaignDetailsListWrapper _
  Implements ILoService.GetEventsPriceCampaignDetails

      Return Me.ProcessRequest(
        Of EventPriceCampaignDetailsListWrapper
      )(
        user,
        password,
        databaseNumber,
        key,
        deviceId,
        tag,
        New EventPriceCampaignDetailsListWrapper(),
        Sub(creds, response)
          ' Same arguments as GetEvents, but the result type carries price and campaign details
          ' per event.
          response.Events =
            EventFacade.GetEventsPriceCampaignDetailsUnlock(
              creds, name, upcomingEvents, limit
            )
        End Sub
      )

    End Function

    ''' <summary>
    '''   Gets a collection of prices for an event.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="key">The license key associated with the solution.</param>
    ''' <param name="deviceId">An identifier used to uniquely specify the requesting device.</param>
    ''' <param name="tag">A tag for tracking purposes.</param>
    ''' <param name="eventId">The id of the event.</param>
    ''' <param name="includeParticipantCount">Indicates whether to include participant counts.</param>
    <STAOperationBehavior()>
    Public Function GetEventPrices(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal key As String,
      ByVal deviceId As String,
      ByVal tag As String,
      ByVal eventId As Integer,
      ByVal includeParticipantCount As Boolean
    ) As EventPriceWrapper _
    Implements ILoService.GetEventPrices

      Return Me.ProcessRequest(
        Of EventPriceWrapper
      )(
        user,
        password,
        databaseNumber,
        key,
        deviceId,
        tag,
        New EventPriceWrapper(),
        Sub(creds, response)
          ' includeParticipantCount is forwarded, so the facade decides whether to compute counts.
          response.Prices =
            EventFacade.GetEventPricesUnlock(
              creds, eventId, includeParticipantCount
            )
          ' The number format is fetched by a separate call after the prices. It is written into
          ' the Response object of the wrapper, not into Prices. If GetEventPricesUnlock throws,
          ' this line never runs.
          response.Response.NumberFormatInfo =
            EventFacade.GetNumberFormatInfo(creds)
        End Sub
      )

    End Function


    ''' <summary>
    '''   Gets the campaigns for a given event.
    ''' </summary>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <param name="key">The license key.</param>
    ''' <param name="deviceId">The ID of the calling device.</param>
    ''' <param name="tag">An optional tag associated with the call.</param>
    ''' <param name="eventId">The event id for the requested campaigns.</param>
    <STAOperationBehavior()>
    Public Function GetCampaignForEvent(
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer,
      ByVal key As String,
      ByVal deviceId As String,
      ByVal tag As String,
      ByVal eventID As Integer
    ) As CampaignListWrapper _
    Implements ILoService.GetCampaignForEvent

      Return Me.ProcessRequest(
        Of CampaignListWrapper
      )(
        user,
        password,
        databaseNumber,
        key,
        deviceId,
        tag,
        New CampaignListWrapper(),
        Sub(creds, response)
          ' The event ID goes straight to the facade. An unknown ID is handled there, not here.
          response.Campaigns =
            EventFacade.GetCampaignForEventUnlock(
              creds, eventID
            )
        End Sub
      )

    End Function


    ''' <summary>
    '''   Pings the service.
    ''' </summary>
    ''' <param name="value">The value to ping back.</param>
    ''' <returns>The ping value.</returns>
    Public Overrides Function Ping(
  ByVal value As String
) As String _
    Implements ILoService.Ping

      ' Ping goes through neither ProcessRequest nor any facade. No credentials are involved and
      ' no database is reached. It only echoes value, shaped by the Accept header.
      Dim acceptHeader As String = WebOperationContext.Current.IncomingRequest.Headers("Accept")
      ' Contains is case-sensitive, and a null or empty header skips this branch. Only a header
      ' holding "text/html" exactly switches the content type.
      If (Not String.IsNullOrEmpty(acceptHeader) AndAlso
                 acceptHeader.Contains("text/html")) Then
        WebOperationContext.Current.OutgoingResponse.ContentType = "text/html"
        ' The echoed input is HTML-encoded whenever the response is served as text/html, so markup
        ' in value is shown as text.
        Return System.Net.WebUtility.HtmlEncode(value)
      End If

      ' On the non-HTML path the value is returned exactly as received, with the content type left
      ' to the binding's default.
      Return value

    End Function

    ''' <summary>
    '''   Performs a ping action against a given database.
    ''' </summary>
    ''' <param name="value">The value to ping back.</param>
    ''' <param name="user">The user name.</param>
    ''' <param name="password">The password.</param>
    ''' <param name="databaseNumber">The ID of the database to operate against.</param>
    ''' <returns>A string reprsenting the ping information for a system.</returns>
    Public Overrides Function DBPing(
      ByVal value As String,
      ByVal user As String,
      ByVal password As String,
      ByVal databaseNumber As Integer
    ) As String _
    Implements ILoService.DBPing

      Dim isHtml As Boolean = False
      ' The content type is chosen before the database call, so the HTML decision depends only on
      ' the Accept header. String.Contains is case-sensitive, so "TEXT/HTML" does not match. A
      ' header such as "application/xhtml+xml" does not contain "text/html" either. A missing or
      ' empty header takes the plain-text path.
      Dim acceptHeader As String = WebOperationContext.Current.IncomingRequest.Headers("Accept")
      If (Not String.IsNullOrEmpty(acceptHeader) AndAlso
                 acceptHeader.Contains("text/html")) Then
        WebOperationContext.Current.OutgoingResponse.ContentType = "text/html"
        isHtml = True
      End If

      Me.ProcessRequest(Of EmailTypeListWrapper)(user,
      password,
      databaseNumber,
      "",
      New EmailTypeListWrapper(),
      Sub(creds, response)
        ' This first value of finish is always overwritten in both the success and the exception
        ' branch. Only start fixes the beginning of the timed span.
        Dim finish = DateTime.Now
        Dim start As Date = DateTime.Now
        ' Failures inside GetEmailTypes are caught here and written into value instead of
        ' propagating. ProcessRequest therefore never sees an exception from this call. For
        ' example, "abc" becomes "abc-exception:<message>, time in seconds :1.5".
        Try
          response.EmailTypes = LoFacade.GetEmailTypes(creds)
          finish = DateTime.Now
          ' Only the GetEmailTypes call is timed, not the credential handling in ProcessRequest.
          ' For example, "abc" with a 0.25 second call becomes "abc-success , time in seconds:
          ' 0.25".
          value += "-success , time in seconds: " + (finish - start).TotalSeconds.ToString()
        Catch ex As Exception
          finish = DateTime.Now
          value += "-exception:" + ex.Message + ", time in seconds :" + (finish - start).TotalSeconds.ToString()
        End Try
      End Sub
      )
      ' The whole string, including any exception message appended above, is HTML-encoded.
      ' Characters such as < and & then display as text in the page rather than being parsed as
      ' markup.
      If isHtml Then
        Return System.Net.WebUtility.HtmlEncode(value)
      End If
      Return value
    End Function

    ''' <summary>
    ''' Answered directly, without credentials, ProcessRequest or a database call. The number only
    ''' changes when this literal is edited.
    ''' </summary>
    Public Function GetVersion() As Integer _
    Implements ILoService.GetVersion
      Return 4
    End Function

  End Class

End Namespace
