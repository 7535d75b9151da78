' Exposes organization profile and detail operations, each passing a fresh wrapper and a facade
' lambda to ProcessRequest.
Imports Eltelix.Mobile.Adapter.RE
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO

Partial Public Class EltelixService
	Implements IEltelixService

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetOrganizationProfile(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal organization As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As OrganizationProfileListWrapper Implements IEltelixService.GetOrganizationProfile
		' The organization parameter is the ID forwarded to the facade, together with
		' favoritesOnly and limit.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New OrganizationProfileListWrapper, Sub(creds, response) response.Profiles = Facade.GetOrganizationProfile(creds, organization, favoritesOnly, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetOrganizationDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal organization As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As OrganizationsDetailListWrapper Implements IEltelixService.GetOrganizationDetails
		' Mirrors GetOrganizationProfile but fills the Details list of an
		' OrganizationsDetailListWrapper.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New OrganizationsDetailListWrapper, Sub(creds, response) response.Details = Facade.GetOrganizationDetails(creds, organization, favoritesOnly, limit))
	End Function

End Class
