' Exposes the constituent operations of the service: actions, code tables, constituent searches,
' per-constituent lists, recent notes and a few write calls. Every operation follows one pattern.
' It creates an empty wrapper of its own result type and passes it to ProcessRequest, together
' with the login values, device ID, tag and a lambda. ProcessRequest turns the login values into
' UserCredentials, runs the lambda to copy the Facade result into the wrapper, and sets the return
' code and message. As a result, none of these methods handles errors itself. Each wrapper type
' must convert to ServiceCallResponseWrapper, because ProcessRequest reads its Response before the
' lambda runs.
Imports Eltelix.Mobile.Adapter.RE
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO

Partial Public Class EltelixService
	Implements IEltelixService

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituentActions(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ActionListWrapper Implements IEltelixService.GetConstituentActions
		' Only constituentId, favoritesOnly and limit reach the facade, through the lambda's
		' closure. The login parameters go to ProcessRequest, which builds the creds the lambda
		' receives.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ActionListWrapper, Sub(creds, response) response.Actions = Facade.GetConstituentActions(creds, constituentId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetNearbyConstituentActions(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal futureActions As Boolean, ByVal limit As Integer) As ActionListWrapper Implements IEltelixService.GetNearbyConstituentActions
		' There is no constituent ID here. futureActions and limit are the only values besides
		' creds passed to the facade.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ActionListWrapper, Sub(creds, response) response.Actions = Facade.GetNearbyConstituentActions(creds, futureActions, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function RemoveActionSolicitor(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal solicitorId As Integer, ByVal actionId As Integer) As ServiceCallResponseWrapper Implements IEltelixService.RemoveActionSolicitor
		' Write operations return a ServiceCallResponseWrapper, and the facade's result goes into
		' its Response property instead of a list property.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper, Sub(creds, response) response.Response = Facade.RemoveActionSolicitor(creds, solicitorId, actionId))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function SetConstituentAction(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal actionId As Integer, ByVal constituentId As Integer, ByVal category As String, ByVal type As String, ByVal solicitor As String, ByVal complete As Boolean, ByVal [date] As Date, ByVal note As String) As ServiceCallResponseWrapper Implements IEltelixService.SetConstituentAction
		' Every action field is forwarded unchanged, and nothing here checks category, type,
		' solicitor or date. [date] is bracketed because Date is a Visual Basic keyword.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper, Sub(creds, response) response.Response = Facade.SetConstituentAction(creds, actionId, constituentId, category, type, solicitor, complete, [date], note))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetCodeTableEntries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal tableNumber As Integer) As TableEntryWrapper Implements IEltelixService.GetCodeTableEntries
		' tableNumber passes straight through. If the facade throws, TableEntries stays unset and
		' the wrapper returns with ReturnCode 0 and the exception text.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New TableEntryWrapper, Sub(creds, response) response.TableEntries = Facade.GetCodeTableEntries(creds, tableNumber))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetStaticCodeTableEntries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal tableNumber As Integer) As TableEntryWrapper Implements IEltelixService.GetStaticCodeTableEntries
		' Same shape as GetCodeTableEntries. The two differ only in which facade method fills
		' TableEntries.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New TableEntryWrapper, Sub(creds, response) response.TableEntries = Facade.GetStaticCodeTableEntries(creds, tableNumber))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituents(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal queryId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentListWrapper Implements IEltelixService.GetConstituents
		' The multi-line lambda behaves like the single-line ones. name and queryId are both
		' forwarded, and the facade decides how they combine.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentListWrapper, Sub(creds, wrappedResponse)
																												wrappedResponse.Constituents = Facade.GetConstituents(creds, name, queryId, favoritesOnly, limit)
																											End Sub)
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituentAttributes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentAttributeListWrapper Implements IEltelixService.GetConstituentAttributes
		' Same pattern as the other per-constituent lists: one facade call whose result fills a
		' single list property.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentAttributeListWrapper, Sub(creds, response) response.Attributes = Facade.GetConstituentAttributes(creds, constituentId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituentCodes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentCodeListWrapper Implements IEltelixService.GetConstituentCodes
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentCodeListWrapper, Sub(creds, response) response.Codes = Facade.GetConstituentCodes(creds, constituentId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituentEmailAddresses(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentEmailAddressListWrapper Implements IEltelixService.GetConstituentEmailAddresses
		' Emails is filled only if the facade returns. If it throws, the caller gets the wrapper
		' with the list unset, ReturnCode 0 and the exception message.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentEmailAddressListWrapper, Sub(creds, response) response.Emails = Facade.GetConstituentEmailAddresses(creds, constituentId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituentNotes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As NoteListWrapper Implements IEltelixService.GetConstituentNotes
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New NoteListWrapper, Sub(creds, response) response.Notes = Facade.GetConstituentNotes(creds, constituentId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituentPhoneNumbers(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentPhoneNumberListWrapper Implements IEltelixService.GetConstituentPhoneNumbers
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentPhoneNumberListWrapper, Sub(creds, response) response.PhoneNumbers = Facade.GetConstituentPhoneNumbers(creds, constituentId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituentRelationship(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentRelationshipListWrapper Implements IEltelixService.GetConstituentRelationship
		' The method name is singular, but the wrapper property filled is the Relationships list.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentRelationshipListWrapper, Sub(creds, response) response.Relationships = Facade.GetConstituentRelationship(creds, constituentId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetConstituentSolicitors(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As SolicitorListWrapper Implements IEltelixService.GetConstituentSolicitors
		' Uses the same constituentId, favoritesOnly and limit trio as the other per-constituent
		' lists.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New SolicitorListWrapper, Sub(creds, response) response.Solicitors = Facade.GetConstituentSolicitors(creds, constituentId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetRecentConstituentNotes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal limit As Integer) As NoteListWrapper Implements IEltelixService.GetRecentConstituentNotes
		' Not tied to a constituent: limit is the only filter sent with the credentials.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New NoteListWrapper, Sub(creds, response) response.Notes = Facade.GetRecentConstituentNotes(creds, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function SetConstituentAsFavorite(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favorite As Boolean) As ServiceCallResponseWrapper Implements IEltelixService.SetConstituentAsFavorite
		' One operation serves both values of favorite, and the flag goes to the facade unchanged.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper, Sub(creds, response) response.Response = Facade.SetConstituentAsFavorite(creds, constituentId, favorite))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function SetConstituentNote(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal noteImportId As String, ByVal constituentId As Integer, ByVal type As String, ByVal title As String, ByVal [date] As Date, ByVal description As String, ByVal note As String) As ServiceCallResponseWrapper Implements IEltelixService.SetConstituentNote
		' noteImportId is a string, unlike the integer IDs elsewhere. It goes to the facade
		' unchanged along with the note fields.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper, Sub(creds, response) response.Response = Facade.SetConstituentNote(creds, noteImportId, constituentId, type, title, [date], description, note))
	End Function
End Class
