Namespace Services
''' <summary>
''' Contains the collection of ServiceBase derived objects
''' </summary>
Public Class ScorecardServices
    Public totalRecords As Integer
    Private serviceList As New List(Of ServiceBase)
    Private lookupTable As New Dictionary(Of String, ServiceBase)
    Private parsedServices As Integer = 0

    ''' <summary>
    ''' Adds the right service dervied type based on the key of the Data dictionary
    ''' </summary>
    ''' <param name="Data">A dictionary where it's keys are the different types of activeRecords and values are a dictionary <string,string> where their keys and values can be extracted from the Eltelix.PIA.Services.CheckActiveRecords.ActiveRecords</param>
    Sub New(ByVal Data As Dictionary(Of String, Dictionary(Of String, String)))
        totalRecords = 0
        ' Stays -1 only when there is no "Metadata" entry. A failed parse there sets 0, which
        ' prices at the first tier.
        Dim totalRecordsForPricing As Integer = -1

        If Data.ContainsKey("Metadata") Then
            Integer.TryParse(Data("Metadata")(ServiceConstants.totalActiveRecordsForPricingString), totalRecordsForPricing)
        End If

        ' Services are built only when "totalRecords" has a parseable count. Otherwise the list
        ' stays empty and OverallGrade stays Nothing.
        If Data.ContainsKey("totalRecords") AndAlso Integer.TryParse(Data("totalRecords")("count"), totalRecords) Then

            ' The "totalRecords" and "Metadata" entries also pass through this loop. Any entry
            ' with a "count" but no matching case is only logged.
            For Each key As String In Data.Keys
                Dim countValue As Double = 0.0
                Dim similarOrgPercent As Double = 0.0

                If Data.ContainsKey(key) AndAlso _
                    (Data.Item(key).ContainsKey("count") AndAlso Double.TryParse(Data.Item(key).Item("count"), countValue)) Then

                    ' A missing or unparseable similarOrgPercent becomes 0.
                    If Data.Item(key).ContainsKey("similarOrgPercent") Then
                        Double.TryParse(Data.Item(key).Item("similarOrgPercent"), similarOrgPercent)
                    Else
                        similarOrgPercent = 0.0
                    End If

                    Dim service As ServiceBase = Nothing

                    Select Case key
                        Case "wrongAddressCount" : service = New WrongAddress(countValue, totalRecords, totalRecordsForPricing, similarOrgPercent)
                        Case "invalidAddressCount" : service = New InvalidAddress(countValue, totalRecords, totalRecordsForPricing, similarOrgPercent)
                        Case "deceasedCount" : service = New Deceased(countValue, totalRecords, totalRecordsForPricing, similarOrgPercent)
                        Case "missingPhoneNumberCount" : service = New MissingPhoneNumber(countValue, totalRecords, totalRecordsForPricing, similarOrgPercent)
                        Case "missingEmailCount" : service = New MissingEmail(countValue, totalRecords, totalRecordsForPricing, similarOrgPercent)
                        Case "missingGenderCount" : service = New MissingGender(countValue, totalRecords, totalRecordsForPricing, similarOrgPercent)
                        Case "missingBirthdayCount" : service = New MissingBirthday(countValue, totalRecords, totalRecordsForPricing, similarOrgPercent)
                        Case Else : Logger.Log("No service matched for " + key)
                    End Select
                    If (service IsNot Nothing) Then
                        serviceList.Add(service)
                        ' Each service is registered under both its short name and its data key,
                        ' so the indexer accepts either. Dictionary.Add throws if the two are
                        ' equal or either is already present.
                        lookupTable.Add(service.ServiceName, service)
                        lookupTable.Add(key, service)
                    End If
                End If
            Next

            ' Computed once, after every service has been added.
            OverallGrade = ServiceGrader.GetOverallGrade(serviceList)

        End If
    End Sub

    ''' <summary>
    ''' Sorts the internal list of services by grade and then by their service rank
    ''' </summary>
    Public ReadOnly Property SortedServices() As List(Of ServiceBase)
        Get
            ' Sorts the stored list in place, by grade rank then ServiceRank, so callers share one
            ' reordered list.
            serviceList.Sort()
            Return serviceList
        End Get
    End Property

    ''' <summary>
    ''' Searches a particular service based on its name, the key should be a string that matches the service
    ''' </summary>
    ''' <value>
    ''' <example>Example: scorecardServicesObj("Wrong Address") gets the WrongAddress service</example>
    ''' </value>
    Default Public ReadOnly Property GetService(ByVal key As String) As ServiceBase
        Get
            ' An unknown key gives Nothing rather than an exception.
            If lookupTable.ContainsKey(key) Then
                Return lookupTable.Item(key)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets the info URL for service names, no relationship to GetService key (ie it not a short name, full name or classtype)
    ''' </summary>
    ''' <param name="serviceName">The exact name of the service as listed in serviceConstants.bbappfx</param>
    Public Shared Function GetInfoUrlFromServiceName(ByVal serviceName As String) As String
        ' this could be optimized but good enough for now
        Dim constants As New ServiceConstants

        ' Relies on ServiceConstants exposing type + "ServiceName" and type + "InfoUrl" members.
        ' An empty string means no service matched.
        For Each p As String In ServiceConstants.ServiceTypes
            If CallByName(constants, p + "ServiceName", CallType.Get) = serviceName Then
                Return CallByName(constants, p + "InfoUrl", CallType.Get)
            End If
        Next

        Return ""
    End Function

    Public ReadOnly OverallGrade As String
End Class
End Namespace
