' Loads cached scorecard service data into a name-keyed table and turns one scorecard's Data text
' into per-field entries. The shared GetScorecardData fetches through GeneratorManager and stores
' the response in the property bag. A later constructor reads that bag to fill InfoTable, so the
' fetch must come first for the table to hold anything. FilteredScorecard and
' FilteredScorecardData save the requested name as the current filter type before looking it up.
' FilteredScorecardData then splits the Data text on commas and colons, attaches
' similar-organization percents to Count fields, and appends a Metadata entry with the record
' total for pricing.
Namespace Utils

''' <summary>
''' Builds a name-keyed table from the scorecards cached in the property bag, and turns one
''' scorecard's Data text into count entries with similar-organization percents. Each instance
''' reads and saves through the bag created by its own constructor.
''' </summary>
<CLSCompliant(False)>
Public Class ScorecardParser 

    ''' <summary>
    ''' Created by the constructor for this instance's session. Cost and filter-type reads and
    ''' writes go to this one.
    ''' </summary>
    Private PropertyBag As ScorecardPropertyBag

    ''' <summary>
    ''' Filled only in the constructor; InfoTable hands out this same dictionary, not a copy.
    ''' </summary>
    Private InfoTableValue As Dictionary(Of String, ScorecardGeneratorReference.Scorecard)

    Public ReadOnly Property InfoTable As Dictionary(Of String, ScorecardGeneratorReference.Scorecard)
        Get
            Return InfoTableValue
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list on each read, so changing it leaves InfoTable untouched.
    ''' </summary>
    Public ReadOnly Property ScorecardNames As List(Of String)
        Get
            Return New List(Of String)(Me.InfoTable.Keys)
        End Get
    End Property

    Public Sub New(ByVal _sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        ' Empty by default, so InfoTable is never Nothing even when the bag holds no scorecard
        ' data.
        Me.InfoTableValue = New Dictionary(Of String, ScorecardGeneratorReference.Scorecard)()
        PropertyBag = New ScorecardPropertyBag(_sc)
        PropertyBag.ReadBag()

        Dim returnData As DES.ScorecardGeneratorReference.GetScorecardDataResponse = PropertyBag.ScorecardData
        If returnData IsNot Nothing Then
            Me.InfoTableValue = New Dictionary(Of String, ScorecardGeneratorReference.Scorecard)()
            For Each sc As DES.ScorecardGeneratorReference.Scorecard In returnData.Scorecards
                ' Dictionary.Add throws ArgumentException if two scorecards share a Name, which
                ' aborts construction.
                Me.InfoTableValue.Add(sc.Name, sc)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fetch-and-cache step that touches no parser instance; existing instances keep their old
    ''' InfoTable until a new one is constructed.
    ''' </summary>
    Public Shared Sub GetScorecardData(ByVal _sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        Dim returnData As DES.ScorecardGeneratorReference.GetScorecardDataResponse = Nothing
        Try
            Dim _generatorManager As New DES.ScorecardGenerator.GeneratorManager()
            returnData = _generatorManager.GetScorecardData(_sc)
        Catch ex As Exception
            ' Any failure leaves returnData Nothing, so the save below is skipped and the bag is
            ' not written.
            Logger.Log("Scorecard data could not be retrieved. Please try again later.")
        End Try

        'Save the scorecard data
        Dim PropertyBag As New ScorecardPropertyBag(_sc)
        ' The bag is read first and only ScorecardData is changed before SaveBag.
        PropertyBag.ReadBag()
        If returnData IsNot Nothing Then
            PropertyBag.ScorecardData = returnData
            PropertyBag.SaveBag()
        End If
    End Sub

    ''' <summary>
    ''' Returns the text between the first and last double quote, e.g. "donorCount" gives
    ''' donorCount, and text without quotes comes back unchanged. With a single quote both indexes
    ''' point at it, so the result is empty.
    ''' </summary>
    Private Function StripQuotes(ByVal value As String) As String
        Dim firstIndexQuote As Double
        Dim secondIndexQuote As Double
        Dim strippedValue As String = value

        firstIndexQuote = strippedValue.IndexOf("""")
        secondIndexQuote = strippedValue.LastIndexOf("""")

        If firstIndexQuote > -1 Then
            If secondIndexQuote > -1 Then
                strippedValue = strippedValue.Substring(firstIndexQuote + 1, secondIndexQuote - firstIndexQuote - 1)
            Else
                strippedValue = strippedValue.Substring(firstIndexQuote + 1)
            End If
        ElseIf secondIndexQuote > -1 Then
            strippedValue = strippedValue.Substring(0, secondIndexQuote - 1)
        End If

        Return strippedValue
    End Function

    Public Function FilteredScorecard(ByVal filterType As String) As DES.ScorecardGeneratorReference.Scorecard
        ' The filter type is saved before the lookup, so it is stored even when filterType is not
        ' a key and the lookup throws KeyNotFoundException.
        UpdateFilterType(filterType)
        Return Me.InfoTable(filterType)
    End Function

    Public Function FilteredScorecardData(ByVal filterType As String) As Dictionary(Of String, Dictionary(Of String, String))
        Dim data As String
        Try
            UpdateFilterType(filterType)
            ' A missing key or a Nothing Data ends the method here with an empty dictionary, after
            ' the filter type has already been saved.
            data = Me.InfoTable(filterType).Data.ToString()
        Catch ex As Exception
            Logger.Log(ex.Message)
            Return New Dictionary(Of String, Dictionary(Of String, String))
        End Try

        Dim similarOrgPercents As New Dictionary(Of String, String)
        For Each similarOrgPercent As ScorecardGeneratorReference.SimilarOrgPercent In Me.InfoTable(filterType).SimilarOrgPercents()
            ' Keyed by Condition, so a later duplicate overwrites an earlier one; CStr formats the
            ' Single with the current culture.
            similarOrgPercents(similarOrgPercent.Condition) = CStr(similarOrgPercent.Percent)
        Next
        Logger.Log("Data received </br>" + data)

        Dim firstIndexBrace As Double
        Dim secondIndexBrace As Double
        Try
            firstIndexBrace = data.IndexOf("{")
            secondIndexBrace = data.LastIndexOf("}")
        Catch ex As Exception
            Logger.Log(ex.Message)
        End Try

        ' Keeps only the text inside the outermost braces, e.g. {"donorCount":12,"name":"x"}
        ' becomes "donorCount":12,"name":"x"; without an opening brace the text is used whole.
        If firstIndexBrace > -1 Then
            If secondIndexBrace > -1 Then
                data = data.Substring(firstIndexBrace + 1, secondIndexBrace - firstIndexBrace - 1)
            Else
                data = data.Substring(firstIndexBrace + 1)
            End If
        End If

        Dim filteredData As New Dictionary(Of String, Dictionary(Of String, String))
        Dim splitData() As String = Nothing
        Try
            splitData = Split(data, ",")

            For Each record As String In splitData
                Dim splitRecord() As String = Split(record, ":")
                ' Only records with exactly one colon are kept, so a value that itself holds a
                ' colon or comma is split apart and skipped.
                If splitRecord.Length = 2 Then
                    Dim splitKey As String = StripQuotes(splitRecord(0))
                    Dim splitValue As String = StripQuotes(splitRecord(1))


                    Dim currentProperty As New Dictionary(Of String, String)
                    currentProperty("count") = splitValue

                    ' For "donorCount":12 the entry is donorCount with count 12. Because the key
                    ' contains Count, the name donor becomes Donor and its percent is taken from
                    ' similarOrgPercents, or left Nothing when absent. Keys without Count get only
                    ' the count.
                    If splitKey.Contains("Count") Then
                        Dim similarOrgPercent As String = Nothing
                        Dim conditionName As String = splitKey.Replace("Count", "")
                        conditionName = Char.ToUpper(conditionName(0)) & Right(conditionName, conditionName.Length - 1)
                        If similarOrgPercents.ContainsKey(conditionName) Then
                            similarOrgPercent = similarOrgPercents.Item(conditionName)
                        End If
                        currentProperty("similarOrgPercent") = similarOrgPercent
                    End If

                    filteredData(splitKey) = currentProperty
                End If
            Next

            ' Handling Metadata
            Dim totalActiveRecordsForPricing As String = "-1"
            ' The total comes from the scorecard named by DHCAllActiveRecordsFilter, whatever
            ' filterType was asked for: its Data is parsed as JSON and totalRecords read,
            ' otherwise the total stays -1.
            If InfoTable.ContainsKey(Services.ServiceConstants.DHCAllActiveRecordsFilter) Then
                Dim dhcAllRecordsData As String = InfoTable.Item(Services.ServiceConstants.DHCAllActiveRecordsFilter).Data
                Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
                Dim jsonData As Object = js.DeserializeObject(dhcAllRecordsData)
                totalActiveRecordsForPricing = jsonData("totalRecords").ToString()
            End If

            Dim metadataProperty As New Dictionary(Of String, String)
            metadataProperty(Services.ServiceConstants.totalActiveRecordsForPricingString) = totalActiveRecordsForPricing
            ' Added after the parsed fields, so a Data field named Metadata is replaced.
            filteredData("Metadata") = metadataProperty
        Catch ex As Exception
            ' Any exception in the block returns the entries built so far, without Metadata if
            ' that step was not reached.
            Logger.Log(ex.Message)
        End Try
        Return filteredData
    End Function

    Public Function FilteredScorecardSimilarOrgData(ByVal filterType As String) As Dictionary(Of String, String)
        ' Throws KeyNotFoundException when filterType is not a key of InfoTable.
        Dim similarOrgData As Array = Me.InfoTable(filterType).SimilarOrgPercents
        Dim similarOrgPercents As New Dictionary(Of String, String)

        Return similarOrgPercents
    End Function

    ''' <summary>
    ''' Uses the bag created by the constructor. The value is saved at
    ''' once.
    ''' </summary>
    Public Sub UpdateCostPer(ByVal validatedCost As Double)
        PropertyBag.Cost = validatedCost
        PropertyBag.SaveBag()
    End Sub

    Public Function GetCostPer() As Double
        ' ReadBag runs only in the constructor, so this returns the value loaded then or set since
        ' through this instance, not one saved later elsewhere.
        Return PropertyBag.Cost
    End Function

    Public Function GetCurrentFilterType() As String
        Return PropertyBag.FilterType
    End Function

    ''' <summary>
    ''' FilteredScorecard and FilteredScorecardData call this before their lookups, so every
    ''' selection is written to the bag at once.
    ''' </summary>
    Public Sub UpdateFilterType(ByVal filterType As String)
        PropertyBag.FilterType = filterType
        PropertyBag.SaveBag()
    End Sub
End Class
End Namespace
