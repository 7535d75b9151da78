''' <summary>
''' Groups the enumerations for request kinds, web and processing states, source applications and
''' systems, and the vendors, statuses and types of service jobs. Some enums set every value, some
''' only the first, and the rest count from zero.
''' </summary>
Module GarveRixConstants

	Public Enum RequestType
		GarveRix = 0
		GarveRixWeb = 1
		ExperianAppends = 2
		ExperianPhoneAppends = 3
	End Enum

	Public Enum WebRequestStatus
		DoesNotExist = 0
		Processing = 1
		Complete = 2
		Failed = 3
	End Enum

   ''' <summary>
   ''' The outcome order varies by stage: LoadFailed is 4 and LoadSucceeded is 5, but
   ''' ProcessThirdPartySucceeded is 11 and its Failed is 12. So test members by name, not by
   ''' numeric range.
   ''' </summary>
   Public Enum RequestStatus
     GeneratingRequest = 0
     GeneratingRequestFailed = 1
     GeneratingRequestSucceeded = 2
     Loading = 3
     LoadFailed = 4
     LoadSucceeded = 5
     Searching = 6
     SearchFailed = 7
     SearchSucceeded = 8
     WaitingForThirdPartyResults = 9
     ProcessingThirdParty = 10
     ProcessThirdPartySucceeded = 11
     ProcessThirdPartyFailed = 12
     Aggregating = 13
     AggregateSucceeded = 14
     AggregateFailed = 15
     AwaitingReport = 16
     ProcessingReport = 17
     ProcessingReportSucceeded = 18
     ProcessingReportFailed = 19
     Complete = 20
     [Detached] = 21
     Deleted = 22
   End Enum

   Public Enum SourceApplication
	  GarveRixClient = 0
	  GarveRixOnline = 1
	  RaisersEdge = 2
   End Enum

   Public Enum DESSourceSystemID

     DESOnlineService = 1
     GarverixOnline = 2
     AdminTool = 3
   End Enum

   ''' <summary>
   ''' Only the first member is set to 1; the rest count up, ending at 13.
   ''' </summary>
   Public Enum DESVendors

     Eltelix = 1
     DandB
     Experian
     NCOA
     FEC
     Foundation
     Guidestar
     Larkspur
     LexisNexis
     Marketguide
     Thomson
     Waltmans
     WhosWho
   End Enum

   ''' <summary>
   ''' Because the values start at 1, a default 0 matches no member.
   ''' </summary>
   Public Enum DESJobStatus

     Complete = 1
     Pending
     RolledBack
     Failed
   End Enum

   ''' <summary>
   ''' Names shared with DESVendors carry different numbers here, such as NCOA at 3 here and 4
   ''' there, so convert between the two by name.
   ''' </summary>
   Public Enum DESJobType

     Garverix = 1
     ProspectPoint
     NCOA
     Bio
     Experian
     FEC
     Foundation
     Guidestar
     Larkspur
     LexisNexis
     Marketguide
     Thomson
     Waltmans
     WhosWho
     Market
     Executive
     MatchFinder
     Ownership
   End Enum

 End Module
