Imports System.ServiceModel
Imports System.ServiceModel.Web
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.Mobile

Namespace RE.Mobile

    <ServiceContract([Namespace]:="http://eltelix.com/")>
    Public Interface IMobileService


        '' <summary>
        '' Get the CRM Actions for a constituent
        '' </summary>
        '' <param name="constituentId">System ID used to identify the constituent</param>
        '' <param name="favoritesOnly">Limit results to a constituent marked as a favorite by the current user</param>
        '' <param name="limit">Maximum number of results to return.</param>
        '' <returns>List of actions</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetConstituentActions?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetConstituentActions(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String,
                             constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ActionListWrapper
        '' <summary>
        '' Get the user's actions for all nearby constituents
        '' </summary>
        '' <param name="futureActions">Limit results to actions that have a date in the future.</param>
        '' <param name="limit">Maximum number of results to return.</param>
        '' <returns>List of actions</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetNearbyConstituentActions?futureActions={futureActions}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetNearbyConstituentActions(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String,
                             futureActions As Boolean, limit As Integer) As ActionListWrapper

        '' <summary>
        '' Set a CRM Actions fo a constituent
        '' </summary>
        '' <param name="actionId">System ID used to identify the action</param>
        '' <param name="constituentId">System ID used to identify the constituent</param>
        '' <param name="category">Name of the action category</param>
        '' <param name="type">Name of the action type</param>
        '' <param name="solicitor">Name of the action solicitor</param>
        '' <param name="complete">Indicates if the action is marked as complete</param>
        '' <param name="date">Date and time of the action</param>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="SetConstituentAction?actionId={actionId}&constituentId={constituentId}&category={category}&type={type}&solicitor={solicitor}&complete={complete}&date={date}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function SetConstituentAction(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String,
                             actionId As Integer, constituentId As Integer, category As String, type As String, solicitor As String, complete As Boolean, [date] As Date, note As String) As ServiceCallResponseWrapper


        '' <summary>
        '' Get the table entries for the corresponding table
        '' </summary>
        '' <param name="tableNumber">System ID used to identify the table</param>
        '' <returns>List of ITableEntry</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetCodeTableEntries?tableNumber={tableNumber}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetCodeTableEntries(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, tableNumber As Integer) As TableEntryWrapper


        '' <summary>
        '' Get the static system table entries for the corresponding table
        '' </summary>
        '' <param name="tableNumber">System ID used to identify the table</param>
        '' <returns>List of ITableEntry</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetStaticCodeTableEntries?tableNumber={tableNumber}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetStaticCodeTableEntries(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, tableNumber As Integer) As TableEntryWrapper


        '' <summary>
        '' Get the Constituent Attributes for a constituent
        '' </summary>
        '' <returns>List of IConstituentAttribute</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetConstituentAttributes?constituentId={constituentId}&favoritesOnly={favoritesOnly}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetConstituentAttributes(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentAttributeListWrapper


        '' <summary>
        '' Get the Constituent Codes for a constituent
        '' </summary>
        '' <returns>List of IConstituentCode</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetConstituentCodes?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetConstituentCodes(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentCodeListWrapper

        '' <summary>
        '' Get the Email Addresses for a constituent
        '' </summary>
        '' <returns>List of IEmailAddress</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetConstituentEmailAddresses?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetConstituentEmailAddresses(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentEmailAddressListWrapper

        '' <summary>
        '' Get the Notes for a constituent
        '' </summary>
        '' <returns>List of INote</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetConstituentNotes?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetConstituentNotes(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As NoteListWrapper

        '' <summary>
        '' Get the Phone Numbers for a constituent
        '' </summary>
        '' <returns>List of IPhoneNumber</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetConstituentPhoneNumbers?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetConstituentPhoneNumbers(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentPhoneNumberListWrapper

        '' <summary>
        '' Get the Relationship for a constituent
        '' </summary>
        '' <returns>List of IRelationship</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetConstituentRelationship?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetConstituentRelationship(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentRelationshipListWrapper

        '' <summary>
        '' Get the CRM Solicitors for constituent
        '' </summary>
        '' <param name="constituentId">System ID used to identify the constituent</param>
        '' <param name="favoritesOnly">Limit results to a constituent marked as a favorite by the current user</param>
        '' <param name="limit">Maximum number of results to return.</param>
        '' <returns>List of solicitors</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetConstituentSolicitors?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetConstituentSolicitors(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As SolicitorListWrapper


        '' <summary>
        ''  Get the most recent notes across all constituents
        '' </summary>
        '' <param name="limit">Maximum number of results to return.</param>
        '' <returns>List of notes</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetRecentConstituentNotes?limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetRecentConstituentNotes(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, limit As Integer) As NoteListWrapper

        '' <summary>
        '' Sets a constituent note
        '' </summary>
        '' <param name="constituentId">System ID used to identify the constituent</param>
        '' <param name="type">Type of note</param>
        '' <param name="title">Note title line</param>
        '' <param name="date">Date of note</param>
        '' <param name="description">Note description</param>
        '' <param name="note">Actual note</param>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="SetConstituentNote?constituentId={constituentId}&noteImportId={noteImportId}&type={type}&title={title}&date={date}&description={description}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function SetConstituentNote(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, noteImportId As String, constituentId As Integer, type As String, title As String, [date] As Date, description As String, note As String) As ServiceCallResponseWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetIndividualDetails?individualId={individualId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetIndividualDetails(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, individualId As Integer, favoritesOnly As Boolean, limit As Integer) As IndividualDetailsListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetIndividualProfile?individualId={individualId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetIndividualProfile(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, individualId As Integer, favoritesOnly As Boolean, limit As Integer) As IndividualProfileListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetIndividualRelationshipDetails?individualId={individualId}&relationshipId={relationshipId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetIndividualRelationshipDetails(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, individualId As Integer, relationshipId As Integer, favoritesOnly As Boolean, limit As Integer) As IndividualDetailsListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetIndividuals?name={name}&queryId={queryId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetIndividuals(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, name As String, queryId As Integer, favoritesOnly As Boolean, limit As Integer) As IndividualListWrapper

        ''' <summary>
        ''' Return giving summary for supplied constituent
        ''' </summary>
        ''' <returns>List of IGivingSummary</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetGivingSummary?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetGivingSummary(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As GivingSummaryListWrapper

        ''' <summary>
        ''' Return recent gifts for supplied constituent
        ''' </summary>
        ''' <returns>List of IGift</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetRecentGifts?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetRecentGifts(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As GiftListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetYTDGiving", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetYtdGiving(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String) As YtdGivingWrapper


        '' <summary>
        '' Get the Mobile Queries
        '' </summary>
        '' <returns>List of Mobile Queries</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetMobileQueries?limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetMobileQueries(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, limit As Integer) As QueryListWrapper


        ''' <summary>
        ''' Authenticate the RE user
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function AuthenticateUser(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String) As ServiceCallResponseWrapper


        ''' <summary>
        ''' Get user details
        ''' </summary>
        ''' <param name="user">System ID used to identify the user</param>
        ''' <returns>User object</returns>
        <OperationContract>
        <WebInvoke(Method:="POST", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetUserDetails(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String) As UserWrapper

        '' <summary>
        '' Set Constituent as Favorite
        '' </summary>
        '' <param name="constituentId">System ID representing the constituent</param>
        '' <param name="favorite">Indicates if constituent is currently favorite</param> 
        '' <returns>Returns true if service call was succesful</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="SetConstituentAsFavorite?constituentId={constituentId}&favorite={favorite}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function SetConstituentAsFavorite(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favorite As Boolean) As ServiceCallResponseWrapper

        '' <summary>
        '' Remove solicitor Action
        '' </summary>
        '' <param name="solicitorId">System ID representing the solicitor</param>
        '' <param name="actionId">System ID representing the action</param> 
        '' <returns>Returns true if service call was succesful</returns>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="RemoveActionSolicitor?solicitorId={solicitorId}&actionId={actionId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function RemoveActionSolicitor(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, solicitorId As Integer, actionId As Integer) As ServiceCallResponseWrapper

        <OperationContract()>
        <WebGet(UriTemplate:="Ping?value={value}")>
        Function Ping(value As String) As String

    End Interface

End Namespace
