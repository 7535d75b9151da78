' Builds a dialog that shows whether a web services feature is active for the current database and
' lets the user activate it, deactivate it and, for the custom application, pick which LMS vendors
' may access its data. Build passes Body's markup and the Save callback to the base Modal. Body
' registers handlers for the commands that its links carry in cmd attributes. Status refreshes
' _databaseIsStamped, which the later markup, ServiceUrl and Save all read. Activate and
' Deactivate rewrite the stored key, reload the feature usage list and ask for the modal to be
' rebuilt.
Imports Eltelix.WebServices.CommonComponents
Imports Eltelix.WebServices.CommonComponents.DTO.Settings
Imports Eltelix.WebServices.Plugin.EE.Setup
Imports Eltelix.WebServices.Plugin.EE.Setup.Wizard

Partial Public Class FeatureModal
    Inherits Modal

    Public Event FeatureUpdated()

    ''' <summary>
    ''' The application whose feature this dialog shows; used to look up feature info and its entry
    ''' in Common.Settings.Apps.
    ''' </summary>
    Private _service As Application
    Private _serviceIsInstalledLocally As Boolean
    ''' <summary>
    ''' Cached stamping state, set by Status on each build and overwritten by Activate and
    ''' Deactivate; Save uses it to decide whether to delete access tokens.
    ''' </summary>
    Private _databaseIsStamped As Boolean
    ''' <summary>
    ''' Needed by DBNumber and by the FeatureUsageFactory reloads, so those paths only work when the
    ''' three-argument constructor was used.
    ''' </summary>
    Private _sc As PIA.FE7.AFNInterfaces.IBBSessionContext
    Public Const FEATURE_MODAL_ID As String = "dlgFeature"
    ''' <summary>
    ''' Set only by the three-argument constructor; with the two-argument one it stays Nothing when
    ''' used as the confirmation and progress dialog title.
    ''' </summary>
    Private MODAL_TITLE As String

    ''' <summary>
    ''' Prefix of each vendor checkbox name; Save strips it to get the vendor id back, e.g.
    ''' "featuremodal_chk_42" gives "42".
    ''' </summary>
    Private Const FLD_CHK_FEATURE As String = "featuremodal_chk_"

    ''' <summary>
    ''' Source of the FeatureVendorAccess entries used for checkboxes and saving; replaced after a
    ''' successful activate or deactivate.
    ''' </summary>
    Private _featureUsage As List(Of FeatureUsageEntry)

    Friend Overrides ReadOnly Property Id As String
        Get
            Return FEATURE_MODAL_ID
        End Get
    End Property

    Friend Sub New(service As Application, featureUsage As List(Of FeatureUsageEntry))
        _service = service
        _featureUsage = featureUsage
    End Sub

    ''' <summary>
    ''' Chains to the two-argument constructor, then adds the title and the context used for the
    ''' database number and feature reloads.
    ''' </summary>
    Friend Sub New(service As Application, featureUsage As List(Of FeatureUsageEntry), sc As PIA.FE7.AFNInterfaces.IBBSessionContext)
        Me.New(service, featureUsage)
        MODAL_TITLE = My.Resources.Content.DisplayName
        _sc = sc
    End Sub

    Friend Overrides Function Build() As ModalData
        ' The "OK" button is bound to Save; the final lambda yields a return that asks for a
        ' dashboard refresh.
        Build = MyBase.Build(FEATURE_MODAL_ID, Features.Feature.Get(_service).Name, Body(), True, "OK", AddressOf Save, Nothing, Function(x) New ModalReturn With {.RefreshDashboard = True})
    End Function

    ''' <summary>
    ''' Re-queries stamping on every call and stores it, so Body must call this before it reads
    ''' _databaseIsStamped for the toggle link and the vendor section.
    ''' </summary>
    Friend Function Status() As XElement
        Dim ns = XNamespace.Get("")
        Dim span = ns.GetName("span")
        Dim style = ns.GetName("style")
        _databaseIsStamped = Common.DatabaseIsStamped(_service)

        Status = New XElement(span)
        Status.Add(New XAttribute(style, "color:" & If(_databaseIsStamped, "green", "red")))
        Status.Add(If(_databaseIsStamped, My.Resources.Content.Status_Active, My.Resources.Content.Status_Inactive))
    End Function

    Private ReadOnly Property ServiceUrl As String
        Get
            ' Avoids asking for a service URL when the database is not stamped, and returns a
            ' placeholder for the snippet instead.
            If Not _databaseIsStamped Then Return "<Unknown>"
            Return Common.WebServiceUrl(_service)
        End Get
    End Property

    Private Function Body() As ModalData
        Dim ns = XNamespace.Get("")
        Dim p = ns.GetName("p")
        Dim [style] = ns.GetName("style")
        Dim [br] = ns.GetName("br")
        Dim div = ns.GetName("div")
        Dim class_ = ns.GetName("class")
        Dim a = ns.GetName("a")
        Dim href = ns.GetName("href")
        Dim cmd = ns.GetName("cmd")

        Dim result = New ModalData
        Dim featureInfo = Features.Feature.Get(_service)

        ' Command names must match the cmd attributes written into the markup below, or the links
        ' do nothing.
        result.Handlers.Add(New ModalHandler With {.Command = "featureform_activate", .Handler = AddressOf Activate, .Modal = Me})
        result.Handlers.Add(New ModalHandler With {.Command = "featureform_deactivate", .Handler = AddressOf Deactivate, .Modal = Me})
        result.Handlers.Add(New ModalHandler With {.Command = "featureform_copysnippet", .Handler = AddressOf CopySnippet, .Modal = Me})

        ' Status() is evaluated before the toggle link's arguments, so the link shows "Deactivate"
        ' when stamped and "Activate" otherwise; the vendor panels are added only when stamped and
        ' the service is EECustom, otherwise an empty paragraph.
        result.Markup = New XElement(p, New XAttribute([style], "margin-top:0; margin-bottom:0;"), featureInfo.Description, New XElement([br]), New XElement(div, New XAttribute(class_, "panel panel-primary"), New XElement(div, New XAttribute(class_, "panel-body"), _
                                New XElement(div, New XAttribute(class_, "container-non-responsive"), _
                             New XElement(div, New XAttribute(class_, "row"), _
                                New XElement(div, New XAttribute(class_, "col-xs-6"), _
                                                        vbLf & "                                            Status: ", Status()), _
                                New XElement(div, New XAttribute(class_, "col-xs-6"), _
                                   New XElement(a, New XAttribute(href, "#"), New XAttribute(cmd, "featureform_" & If(_databaseIsStamped, "deactivate", "activate")), If(_databaseIsStamped, "Deactivate", "Activate"))))))), _
        If(_databaseIsStamped AndAlso (_service = Application.EECustom), VendorBody(), New XElement(p, "")))
        Body = result
    End Function

    Private Function VendorBody() As XElement
        Dim ns = XNamespace.Get("")
        Dim p = ns.GetName("p")
        Dim div = ns.GetName("div")
        Dim [class] = ns.GetName("class")
        Dim [strong] = ns.GetName("strong")
        Dim [br] = ns.GetName("br")
        Dim [label] = ns.GetName("label")
        Dim [input] = ns.GetName("input")
        Dim [type] = ns.GetName("type")
        Dim [name] = ns.GetName("name")
        Dim a = ns.GetName("a")
        Dim href = ns.GetName("href")
        Dim cmd = ns.GetName("cmd")
        Dim pre = ns.GetName("pre")

        ' Only vendor-access entries become checkboxes; each is pre-checked from HasAccess and
        ' named with the prefix plus the vendor id, matching what Save parses.
        Dim visibleFeatures = From x In _featureUsage Where TypeOf x Is FeatureVendorAccess Select DirectCast(x, FeatureVendorAccess)
        VendorBody = New XElement(p, _
                            New XElement(div, New XAttribute([class], "panel panel-primary"), _
                                New XElement(div, New XAttribute([class], "panel-heading"), New XElement(div, New XAttribute([class], "panel-title"), _
                           vbLf & "                               LMS access" & vbLf & "                           ")), _
                                New XElement(div, New XAttribute([class], "panel-body"), _
                                    New XElement([strong], New XAttribute([class], ""), "Select which LMS solutions may access your Education Edge data:"), _
                                                New XElement([br]), _
                                                From info In visibleFeatures Select _
                                                    New XElement([label], New XAttribute([class], "checkbox-inline"), New XElement([input], New XAttribute([type], "checkbox"), If(info.HasAccess, New XAttribute("checked", ""), Nothing), New XAttribute([name], FLD_CHK_FEATURE & info.Vendor.Id.Value)), info.Vendor.Name))), _
                                                                    New XElement([br]), _
                            New XElement(div, New XAttribute([class], "panel panel-primary"), _
                                New XElement(div, New XAttribute([class], "panel-heading"), New XElement(div, New XAttribute([class], "panel-title"), _
                           vbLf & "                               Information for LMS" & vbLf & "                           ")), _
                                New XElement(div, New XAttribute([class], "panel-body"), _
                                    New XElement([strong], New XAttribute([class], ""), vbLf & "                                Give the selected LMS this information" & vbLf & "                            "), _
                                                 New XElement(a, New XAttribute(href, "#"), New XAttribute([class], "pull-right"), New XAttribute(cmd, "featureform_copysnippet"), "Copy to clipboard"), _
                                                New XElement([br]), _
                                    New XElement(pre, VendorSnippet()))))
    End Function

    Private Function VendorSnippet() As String
        ' {2} is the URL, {0} the stored key, {1} the database number and {3} a CRLF, so the URL
        ' is followed by a blank line before the two key lines.
        Dim s = "Feature URL: {2}{3}{3}database_key: {0}{3}database_number: {1}"
        VendorSnippet = String.Format(s, Common.Settings.Apps.First(Function(x) x.App = _service).Key, DBNumber, ServiceUrl, vbCrLf)
    End Function

    Private ReadOnly Property DBNumber As String
        Get
            ' Takes the second underscore-separated part of RegRoot, e.g. "XYZ_5" gives "5";
            ' RegRoot needs at least one underscore or the index throws.
            Return _sc.RegRoot.Split("_"c)(1)
        End Get
    End Property

    Private Function Save(formValues As Specialized.NameValueCollection) As ModalReturn
        Dim keys As New List(Of String)
        If formValues IsNot Nothing AndAlso formValues.Keys IsNot Nothing Then
            ' Every posted key is treated as a checkbox name and has the prefix length cut off; in
            ' HTML forms unchecked boxes are not submitted, so the list holds only granted vendor
            ' ids.
            keys.AddRange(formValues.Keys.Cast(Of Object).Select(Function(key) key.ToString.Substring(FLD_CHK_FEATURE.Length)))
        End If

        Dim vendors = From x In _featureUsage Where TypeOf x Is FeatureVendorAccess Select DirectCast(x, FeatureVendorAccess)
        ' Every vendor entry is written, checked or not, so clearing a box revokes access both in
        ' the provisioning service and in local settings.
        For Each f In vendors
            Dim t = New DTO.Vendor With {.VendorID = f.Vendor.Id, .DataSourceID = f.DataSourceID}
            Dim isChecked = keys.Contains(f.Vendor.Id)
            Common.ProvisioningService.SetVendorDataSource(
                f.Vendor.Id,
                f.DataSourceID.ToString,
                isChecked,
                True,
                Common.ProvisioningSDLK
            )
            Common.Settings.SetVendor(Application.EECustom, t, isChecked)

            ' Tokens are deleted only for revoked vendors on a stamped database; the Async Sub is
            ' not awaited, so Save continues before the deletion finishes.
            If _databaseIsStamped AndAlso Not isChecked Then
                DeleteVendorAccessTokenAsync(f.Vendor.Id.ToString)
            End If
        Next

        ' Settings are saved once after all vendors are updated.
        WebServicesSettings.Save(Common.Settings, Common.SessionContext)
        Return New ModalReturn With {.RefreshDashboard = True}
    End Function

    Private Async Sub DeleteVendorAccessTokenAsync(vendorId As String)
        Dim svc = GetBBAuthService()
        Await svc.DeleteAccessTokenAsync(vendorId)
    End Sub

    Private Function CopySnippet(formValues As Specialized.NameValueCollection) As ModalReturn
        ' Rebuilds the snippet from current settings, not from the displayed markup; the empty
        ' return asks for no refresh.
        Clipboard.SetText(VendorSnippet())
        CopySnippet = New ModalReturn
    End Function

    Private Function Activate(formValues As Specialized.NameValueCollection) As ModalReturn
        ' Without rights, the empty return leaves the modal as it is.
        If Not Common.HasRights Then Return New ModalReturn()

        Using wizard As New SetupForm()
            wizard.Options.Action = Options.ActionType.Activate
            wizard.Options.Application = _service

            If wizard.ShowDialog() = DialogResult.OK Then
                ' Only an OK result with a non-empty key counts as activation; the key is saved
                ' before the flag is set and listeners are told.
                If Not String.IsNullOrEmpty(wizard.Options.Key) Then
                    Common.Settings.Apps.First(Function(x) x.App = _service).Key = wizard.Options.Key
                    WebServicesSettings.Save(Common.Settings, Common.SessionContext)
                    _databaseIsStamped = True
                    RaiseEvent FeatureUpdated()

                    ' The usage list is reloaded so that vendors available after activation appear
                    ' when the modal rebuilds.
                    Dim factory = New FeatureUsageFactory(_sc)
                    _featureUsage = factory.FeatureUsage

                    Features.Feature.Get(_service).OnAfterActivate()
                End If
            End If
        End Using

        ' RefreshModal is returned even if the wizard was cancelled, so Body rebuilds and Status
        ' re-reads the real stamping state.
        Return New ModalReturn() With {.RefreshModal = True}
    End Function

    Private Function Deactivate(formValues As Specialized.NameValueCollection) As ModalReturn
        If Not Common.HasRights Then Return New ModalReturn()

        Dim message = String.Format(My.Resources.Content.DeactivateConfirmation, My.Resources.Content.DisplayName)
        ' Answering No stops before any progress dialog or settings change.
        If MessageBox.Show(message, MODAL_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Return New ModalReturn()

        ' The current stored key is passed to the progress form; it is cleared in settings only
        ' after the form returns OK.
        Dim progressOptions As New MainFormProgress With {.Action = MainFormProgress.ActionType.Deactivate, .Key = Common.Settings.Apps.First(Function(x) x.App = _service).Key, .Application = _service}
        Using form As New ProgressForm(progressOptions) With {.Title = MODAL_TITLE}
            If form.ShowDialog() = DialogResult.OK Then
                Common.Settings.Apps.First(Function(x) x.App = _service).Key = String.Empty
                WebServicesSettings.Save(Common.Settings, Common.SessionContext)
                _databaseIsStamped = False

                ' Unlike Activate, the usage list is reloaded here before FeatureUpdated is
                ' raised.
                Dim factory = New FeatureUsageFactory(_sc)
                _featureUsage = factory.FeatureUsage

                RaiseEvent FeatureUpdated()
            End If
        End Using

        Return New ModalReturn() With {.RefreshModal = True}
    End Function

End Class
