' Builds the list of feature usage entries shown for this plugin. FeatureUsageFactory fills its
' list by asking FeatureVendorAccess for one entry per provisioned vendor data source of the
' EECustom feature. FeatureStatistics can separately summarize cached access tokens per
' application from the WebServicesCache table. Both entry kinds share the base's Description and
' nullable Feature. Each hides the base Load with a typed Load that swallows errors and returns
' whatever it collected, possibly an empty list.
Imports Eltelix.WebServices.CommonComponents
Imports Eltelix.WebServices.CommonComponents.DTO.Provisioning
Imports Eltelix.WebServices.Plugin.EE.Provisioning
Imports Eltelix.PIA.FE7.AFNInterfaces

Friend Class FeatureUsageFactory

    Friend Sub New(sc As Eltelix.PIA.FE7.AFNInterfaces.IBBSessionContext)
        Refresh(sc)
    End Sub


    Friend Sub Refresh(sc As Eltelix.PIA.FE7.AFNInterfaces.IBBSessionContext)
        Dim db As New EEDatabaseAccess(sc)

        ' Clearing first makes Refresh replace the entries rather than append duplicates to those
        ' from an earlier load.
        FeatureUsage.Clear()
        Load(db)
    End Sub

    ''' <summary>
    ''' The list is created with the instance, so it is never Nothing, even before the first load.
    ''' </summary>
    Friend Property FeatureUsage As New List(Of FeatureUsageEntry)

    Private Sub Load(dbAccess As EEDatabaseAccess)
        ' A List(Of FeatureVendorAccess) can be passed here because IEnumerable(Of T) is covariant
        ' and FeatureVendorAccess inherits FeatureUsageEntry.
        FeatureUsage.AddRange(FeatureVendorAccess.Load(dbAccess))
    End Sub

End Class

Friend MustInherit Class FeatureUsageEntry

    Friend MustOverride ReadOnly Property Description As String

    Friend Property Feature As Nullable(Of CommonComponents.Application)

    ''' <summary>
    ''' Derived classes hide this with Shadows, so a call made through a derived class name gets
    ''' that class's typed list instead of Nothing.
    ''' </summary>
    Friend Shared Function Load(dbAccess As EEDatabaseAccess) As List(Of FeatureUsageEntry)
        Return Nothing
    End Function

End Class

Friend Class FeatureStatistics
    Inherits FeatureUsageEntry

    Friend TokenCount As Integer
    Friend MinExpiry As DateTime
    Friend MaxExpiry As DateTime


    Friend Overrides ReadOnly Property Description As String
        Get
            Return "Active users"
        End Get
    End Property

    Friend Shared Shadows Function Load(dbAccess As EEDatabaseAccess) As List(Of FeatureStatistics)
        Dim stats As New List(Of FeatureStatistics)

        ' Any exception, from the query or from a row, ends the loop and returns the statistics
        ' gathered so far.
        Try
            ' Groups the access-token cache rows by App, giving the distinct key count and the
            ' earliest and latest UTC expiration for each group.
            Dim sql As String = "select [App], count(distinct([CacheKey])) TokenCount, MIN([UTCExpiration]) MinExpiry, MAX([UTCExpiration]) MaxExpiry " & _
                           " from dbo.WebServicesCache where [CacheKey] like 'AccessToken_%' group by [App]"
            Dim ds As DataSet = dbAccess.ExecuteDataset(sql, False)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                Dim feature As Nullable(Of CommonComponents.Application)
                For Each row As DataRow In ds.Tables(0).AsEnumerable
                    Dim stat As New FeatureStatistics
                    feature = Nothing
                    ' If the App column cannot be read as an Integer, for example when it is
                    ' DBNull, Feature stays Nothing and the row is still added.
                    Try
                        feature = CType(row.Field(Of Integer)(0), CommonComponents.Application)
                    Catch ex As Exception

                    End Try
                    stat.Feature = feature
                    stat.TokenCount = row.Field(Of Integer)(1)
                    stat.MinExpiry = row.Field(Of DateTime)(2)
                    stat.MaxExpiry = row.Field(Of DateTime)(3)
                    stats.Add(stat)
                Next
            End If
        Catch ex As Exception

        End Try


        Return stats
    End Function


End Class

Friend Class FeatureVendorAccess
    Inherits FeatureUsageEntry

    Friend Overrides ReadOnly Property Description As String
        Get
            Return "Authorized vendors"
        End Get
    End Property

    Friend Property Vendor As DTO.Provisioning.Vendor

    Friend Property HasAccess As Boolean

    Friend Property DataSourceID As Guid


    Friend Shared Shadows Function Load(dbAccess As EEDatabaseAccess) As List(Of FeatureVendorAccess)
        Dim vendors As New List(Of FeatureVendorAccess)
        ' If the provisioning call or a later step throws, the vendors gathered so far are
        ' returned, or an empty list.
        Try
            Dim vds As Provisioning.VendorDataSource()
            vds = Common.ProvisioningService.GetVendorDataSources(Common.SerialNumber, Features.Feature.Get(CommonComponents.Application.EECustom).ProvisioningApplication, True, Common.ProvisioningSDLK)
            If vds IsNot Nothing Then
                For Each vd As Provisioning.VendorDataSource In vds
                    ' The DTO's Id comes from VendorID, while access is decided from vd.Id below.
                    Dim dtoVendor As New DTO.Provisioning.Vendor With {.Name = vd.Name, .Id = vd.VendorID}
                    Dim vendorId As Guid = Guid.Empty
                    ' TryParse leaves Guid.Empty when the text does not parse, so an Id of ""
                    ' gives HasAccess = False, and any parseable non-empty GUID gives True.
                    Guid.TryParse(vd.Id, vendorId)
                    Dim dataSourceId As Guid = Guid.Empty
                    Guid.TryParse(vd.DataSourceID, dataSourceId)
                    vendors.Add(New FeatureVendorAccess With {.Feature = CommonComponents.Application.EECustom, .HasAccess = Not Guid.Equals(vendorId, Guid.Empty), .Vendor = dtoVendor, .DataSourceID = dataSourceId})
                Next
            End If
        Catch ex As Exception

        End Try

        Return vendors
    End Function

End Class
