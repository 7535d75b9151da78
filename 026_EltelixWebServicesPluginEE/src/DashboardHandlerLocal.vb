' Builds the plugin dashboard page and routes clicks on its elements to actions. On load, and
' after any action that asks for it, RefreshUI rebuilds the usage data, redraws the feature table
' and switches the service link between install and configure. Clicks carry a cmd attribute: three
' commands are handled directly, and any other is looked up among the handlers returned by the
' most recently opened modals. A handler gets the modal's form data as parsed query-string pairs
' and may ask for the modal or the whole dashboard to be redrawn.
Imports Eltelix.WebServices.CommonComponents
Imports Eltelix.WebServices.Plugin.EE.Features
Imports Eltelix.WebServices.Plugin.EE.Setup
Imports Eltelix.WebServices.Revisions.EE

Partial Public Class DashboardHandler
  Inherits FormHandlerLocal
  ''' <summary>
  ''' Handlers from the modals opened here. Opening a modal replaces any earlier handlers with the
  ''' same command, so the lookup finds the one from the latest modal.
  ''' </summary>
  Private _customHandlers As New List(Of ModalHandler)
  Private _apps As New List(Of Application)({Application.EECustom})
  ''' <summary>
  ''' Set by RefreshUI, so it must run before a LAUNCH_FEATURE click reads FeatureUsage from it.
  ''' OnFormLoaded makes sure it has.
  ''' </summary>
  Private _usageFactory As FeatureUsageFactory

  Public Event FeatureUpdated(feature As Features.Feature)

  Friend Sub New(initialLoad As Boolean)
    MyBase.New(initialLoad)
  End Sub

  Public Overrides ReadOnly Property FormPath As String
    Get
      Return "Dashboard.html"
    End Get
  End Property

  Public Overrides Sub OnFormLoaded(doc As mshtml.HTMLDocument)
    MyBase.OnFormLoaded(doc)
    RefreshUI()
  End Sub

  Protected Friend Overrides Function HandleDocumentClick(e As mshtml.IHTMLEventObj) As Boolean
    If MyBase.HandleDocumentClick(e) Then
      Dim eventCmd As String = ""
      Dim element As mshtml.IHTMLElement = Nothing
      If TryGetEventElementCommand(element, eventCmd) Then
        Try
          Select Case eventCmd.ToUpper
            Case "LAUNCH_FEATURE"
              'triggers feature modal
              Dim strApp As String = GetAttrib(element, "data-app")
              ' Enum.Parse accepts either the member name or its numeric text. An unknown value
              ' throws, and the Catch below reports it in a message box.
              Dim intApp As Application = CType([Enum].Parse(GetType(Application), strApp), Application)
              Dim mdlFeature As New FeatureModal(intApp, _usageFactory.FeatureUsage, moPlugin.SessionContext)
              Dim modalHandlers = SetModal("dlgFeature", mdlFeature.Build())
              ' For example, if a modal returns a handler for "save" and an older one for "SAVE"
              ' exists, the older one is removed before the new one is added.
              _customHandlers.RemoveAll(Function(h) modalHandlers.Any(Function(n) n.Command.ToUpper = h.Command.ToUpper))
              _customHandlers.AddRange(modalHandlers)
              ShowModal("dlgFeature")
              Return True

            Case "INSTALL_SERVICE"
              'triggers installation process if accepted
              Dim install As Boolean = True
              ' Installing is offered without asking unless the database is already stamped. In
              ' that case the user must answer Yes to go on.
              If (Common.DatabaseIsStamped) Then
                install = MessageBox.Show(String.Format(My.Resources.Content.DatabaseAlreadyStamped, vbCrLf & vbCrLf),
                                          My.Resources.Content.Install_InstallName,
                                          MessageBoxButtons.YesNo,
                                          MessageBoxIcon.Exclamation) = DialogResult.Yes
              End If

              If (install) Then
                Using frm As New SetupForm
                  'force install
                  frm.Options.Action = Setup.Options.ActionType.Install

                  frm.ShowDialog()

                  ' Service properties and the dashboard are reloaded whatever the dialog result.
                  ' Only the return value reflects whether the dialog ended with OK.
                  Common.LoadServiceProps()
                  RefreshUI()
                  Return (frm.DialogResult = DialogResult.OK)
                End Using
              End If

            Case "CONFIGURE_SERVICE"
              'triggers configuration modal
              Dim mdlConfig As New ConfigurationModal
              Dim modalHandlers = SetModal("dlgConfiguration", mdlConfig.Build())
              _customHandlers.RemoveAll(Function(h) modalHandlers.Any(Function(n) n.Command.ToUpper = h.Command.ToUpper))
              _customHandlers.AddRange(modalHandlers)
              ShowModal("dlgConfiguration")
              Return True

          End Select

          ' Reached for any command not handled above, including INSTALL_SERVICE when the user
          ' answers No.
          If _customHandlers IsNot Nothing Then
            Dim customHandler As ModalHandler = _customHandlers.FirstOrDefault(Function(h) (h.Command.ToUpper = eventCmd.ToUpper))
            If customHandler IsNot Nothing AndAlso customHandler.Handler IsNot Nothing Then
              ' The modal's callback script runs before the hidden field is read, so whatever that
              ' script writes into the field is what gets parsed.
              _htmlDoc.parentWindow.execScript(Modal.ModalFormCallbackScript(customHandler.Modal.Id), "JScript")

              Dim hidDataField As mshtml.HTMLInputElement = _htmlDoc.getElementById(Modal.GetHiddenFieldId(customHandler.Modal.Id))
              ' ParseQueryString turns text such as "name=a&id=3" into key/value pairs. A null
              ' field value passes Nothing to the handler.
              Dim data = (If(hidDataField.value Is Nothing, Nothing, System.Web.HttpUtility.ParseQueryString(hidDataField.value)))
              Dim handlerReturn As ModalReturn = customHandler.Handler.Invoke(data)
              If handlerReturn.RefreshModal Then
                RefreshModal(customHandler.Modal)
              End If
              If handlerReturn.RefreshDashboard Then
                RefreshUI()
              End If
            End If
          End If
        Catch ex As Exception
          ' Any exception from the branches above, including one thrown inside a modal handler,
          ' ends here, and the method returns False.
          MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return False
      End If
    End If

    ' The base call returned False, so no command lookup was attempted.
    Return True
  End Function

  Private Sub RefreshUI()
    ' A new factory is created on every refresh so the table and later feature modals see current
    ' usage. It has to be assigned before ShowFeatures reads it.
    _usageFactory = New FeatureUsageFactory(moPlugin.SessionContext)
    Me.ShowFeatures()
    Me.ShowSystemInfo()
  End Sub

  Private Sub ShowFeatures()
    Dim featureTable = GetFeatureTable()

    Dim divFeatures As mshtml.HTMLDivElement = CType(_htmlDoc.getElementById("divFeatures"), mshtml.HTMLDivElement)
    Dim lineCount As Integer = 1

    For Each app In _apps
      featureTable.Add(GetFeatureRow(app, _usageFactory.FeatureUsage))
    Next

    divFeatures.innerHTML = featureTable.ToString

    Dim spanConfigureService = _htmlDoc.getElementById("spanConfigureService")

    ' Hosted mode shows the table and leaves the link unchanged. Otherwise the link text and its
    ' cmd attribute follow whether the service is installed locally, and that attribute decides
    ' which branch of HandleDocumentClick the next click reaches.
    If Common.BBHosting Then
      ToggleFeaturesTable(_htmlDoc, True)
    ElseIf Common.ServiceIsInstalledLocally Then
      spanConfigureService.innerText = "Configure the service"
      spanConfigureService.setAttribute("cmd", "CONFIGURE_SERVICE")
      ToggleFeaturesTable(_htmlDoc, True)
    Else
      spanConfigureService.innerText = "Install the service"
      spanConfigureService.setAttribute("cmd", "INSTALL_SERVICE")
      ToggleFeaturesTable(_htmlDoc, False)
    End If

  End Sub

  Private Function GetFeatureTable() As XElement
    Dim table = <table class="table table-striped table-bordered" id="tblFeatures">
                    <thead>
                      <tr>
                        <th>Feature</th>
                        <th>Description</th>
                        <!--<th>Activity</th>-->
                      </tr>
                    </thead>
                  </table>

    Return table
  End Function

  Private Function GetVendorAccessDetails(vendorInfo As IEnumerable(Of FeatureVendorAccess)) As XElement
    ' Only vendors with HasAccess are listed. When none qualify, the list is left empty.
    Dim div = <div style="padding-left:10px;"><strong>Allowed LMS: </strong><ul style="display: inline-block;" class="list-inline">
                  <%= From vendor In vendorInfo
                      Where vendor.HasAccess
                      Select <li style="color:green;"><%= vendor.Vendor.Name %></li>
                  %>
                </ul></div>

    Return div
  End Function

  Private Function GetFeatureRow(app As Application, featureUsages As List(Of FeatureUsageEntry)) As XElement
    Dim appFeature = Features.Feature.Get(app)
    Dim stat As FeatureStatistics = featureUsages.Where(Function(x) (TypeOf (x) Is FeatureStatistics AndAlso x.Feature = app)).FirstOrDefault
    Dim vendorCfg As XElement = Nothing
    Dim vendorInfo = From info In featureUsages
                     Where TypeOf (info) Is FeatureVendorAccess AndAlso info.Feature = app

    ' Only EECustom gets the vendor list. Every other app gets a line break in its description
    ' cell instead.
    If (app = Application.EECustom) Then
      'Add vendor configuration
      vendorCfg = GetVendorAccessDetails(vendorInfo.Select(Function(info) CType(info, FeatureVendorAccess)))
    End If

    Dim mdlFeature As New FeatureModal(app, vendorInfo.ToList)

    ' The data-app attribute is what LAUNCH_FEATURE parses back into an Application value. The
    ' status paragraph comes from a FeatureModal built only from the vendor entries.
    Dim tr = <tr>
                 <td>
                   <span cmd="LAUNCH_FEATURE" data-app=<%= app %>><%= appFeature.Name %></span>
                   <p style="padding-left:10px;"><%= mdlFeature.Status %></p>
                 </td>

                 <td>
                   <%= appFeature.Description %>
                   <%= If(vendorCfg Is Nothing, <br/>, vendorCfg) %>
                 </td>

                 <!--<td>Active users: <%= If(stat Is Nothing, "0", stat.TokenCount.ToString) %><br/><span cmd="">Usage details</span></td>-->
               </tr>

    Return tr
  End Function

End Class
