' Exposes operations for individual constituents: details, profile, relationship details, name or
' query searches, and lookup by alias. Each one hands ProcessRequest a fresh wrapper and a lambda
' that copies one facade result into it. ProcessRequest builds the credentials and handles errors
' for all of them. Details and relationship details share the same wrapper type, and so do profile
' and alias lookups.
Imports Eltelix.Mobile.Adapter.RE
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO

Partial Public Class EltelixService
	Implements IEltelixService

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetIndividualDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As IndividualDetailsListWrapper Implements IEltelixService.GetIndividualDetails
		' individualId, favoritesOnly and limit travel in the lambda's closure, while
		' ProcessRequest turns the login values into creds.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New IndividualDetailsListWrapper, Sub(creds, response) response.Details = Facade.GetIndividualDetails(creds, individualId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetIndividualProfile(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As IndividualProfileListWrapper Implements IEltelixService.GetIndividualProfile
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New IndividualProfileListWrapper, Sub(creds, response) response.Profiles = Facade.GetIndividualProfile(creds, individualId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetIndividualRelationshipDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualId As Integer, ByVal relationshipId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As IndividualDetailsListWrapper Implements IEltelixService.GetIndividualRelationshipDetails
		' Returns the same wrapper type as GetIndividualDetails, narrowed by relationshipId.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New IndividualDetailsListWrapper, Sub(creds, response) response.Details = Facade.GetIndividualRelationshipDetails(creds, individualId, relationshipId, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetIndividuals(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal queryId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As IndividualListWrapper Implements IEltelixService.GetIndividuals
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New IndividualListWrapper, Sub(creds, wrappedResponse)
																												' name and queryId are both forwarded, and the
																												' facade decides how they combine.
																												wrappedResponse.Individuals = Facade.GetIndividuals(creds, name, queryId, favoritesOnly, limit)
																											End Sub)
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetIndividualsByAlias(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal alias_type As String, ByVal [alias] As String) As IndividualProfileListWrapper Implements IEltelixService.GetIndividualsByAlias
		' Calls the facade's constituent alias lookup with [alias] before alias_type, the reverse
		' of this method's parameter order. The limit is fixed at 100, so callers cannot raise or
		' lower the cap. The profiles found fill an IndividualProfileListWrapper.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag,
				New IndividualProfileListWrapper,
				Sub(creds, wrappedResponse) wrappedResponse.Profiles = Facade.GetConstituentsByAlias(creds, [alias], alias_type, 100))
	End Function
End Class
