' Exposes the giving operations, plus the mobile-query list, the login check and the user-details
' call, all routed through ProcessRequest like the constituent operations. The three giving
' lambdas each make two facade calls. The first fetches the figures, and the second stores the
' number format on the wrapper's Response next to them. The login check returns no data of its own
' and reports its outcome only through the return code and message that ProcessRequest sets.
Imports Eltelix.Mobile.Adapter.RE
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO

Partial Public Class EltelixService
	Implements IEltelixService


	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetGivingSummary(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As GivingSummaryListWrapper Implements IEltelixService.GetGivingSummary
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New GivingSummaryListWrapper, Sub(creds, response)
																													response.GivingSummaries = Facade.GetGivingSummary(creds, constituentId, favoritesOnly, limit)
																													' The format lookup runs second. If the giving query
																													' throws, NumberFormatInfo is never set and the
																													' exception message becomes the reply.
																													response.Response.NumberFormatInfo = Facade.GetNumberFormatInfo(creds)
																												End Sub)
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetRecentGifts(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal numberOfMonths As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As RecentGiftListWrapper Implements IEltelixService.GetRecentGifts
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New RecentGiftListWrapper, Sub(creds, response)
																												   ' numberOfMonths is forwarded as given. The facade
																												   ' computes the window it covers.
																												   response.Gifts = Facade.GetRecentGifts(creds, constituentId, numberOfMonths, favoritesOnly, limit)
																												   response.Response.NumberFormatInfo = Facade.GetNumberFormatInfo(creds)
																											   End Sub)
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetYtdGiving(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As YtdGivingWrapper Implements IEltelixService.GetYtdGiving
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New YtdGivingWrapper, Sub(creds, response)
																											' Only the credentials reach the facade, so nothing
																											' else the caller sends affects the total.
																											response.YTDGiving = Facade.GetYtdGiving(creds)
																											response.Response.NumberFormatInfo = Facade.GetNumberFormatInfo(creds)
																										End Sub)
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetMobileQueries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal limit As Integer) As MobileQueryListWrapper Implements IEltelixService.GetMobileQueries
		' Mobile queries are listed by limit alone. Their IDs can later be passed as queryId to
		' GetConstituents or GetIndividuals.
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New MobileQueryListWrapper, Sub(creds, response) response.Queries = Facade.GetMobileQueries(creds, limit))
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function AuthenticateUser(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As ServiceCallResponseWrapper Implements IEltelixService.AuthenticateUser
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper, Sub(creds, response)
																													' Any value AuthenticateUser returns is ignored.
																													' ProcessRequest signals success by setting
																													' ReturnCode 1 when no exception occurs, and a
																													' rejected login comes back as ReturnCode 0 with one
																													' of its messages.
																													Facade.AuthenticateUser(creds)
																												End Sub)
	End Function

	<ServiceModel.STAOperationBehaviorAttribute()> _
	Public Function GetUserDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As UserWrapper Implements IEltelixService.GetUserDetails
		Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New UserWrapper, Sub(creds, response)
																										  ' The user record fills the wrapper's User property,
																										  ' and the credentials are the only input.
																										  response.User = Facade.GetUserDetails(creds)
																									  End Sub)
	End Function
End Class
