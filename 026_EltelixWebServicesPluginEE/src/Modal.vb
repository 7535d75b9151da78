' Builds modal dialog markup as XElements and links the dialog's buttons to handler delegates.
' Each button carries a cmd attribute, modal_save_ or modal_close_ followed by the modal id, and
' the instance Build registers a ModalHandler with the same Command, so a click can be matched to
' its delegate. Subclasses supply Id and a parameterless Build, which
' FormHandlerLocal.RefreshModal places into the page and shows. ModalFormCallbackScript copies the
' serialised form into a hidden field so form values can be read back for a handler.
Imports System.Collections.Specialized

Public MustInherit Class Modal
    Friend MustOverride ReadOnly Property Id As String
    Friend MustOverride Function Build() As ModalData

    ''' <summary>
    ''' Handlers are added to body's list before the shared Build copies that list. For example, id
    ''' "Upd" registers the commands "modal_save_Upd" and "modal_close_Upd".
    ''' </summary>
    Friend Function Build(ByVal id As String, ByVal title As String, ByVal body As ModalData, ByVal includeCloseButton As Boolean, ByVal saveText As String, ByVal saveHandler As ModalHandler.ModalEventHandler, ByVal closeText As String, ByVal closeHandler As ModalHandler.ModalEventHandler) As ModalData
        If saveHandler IsNot Nothing Then body.Handlers.Add(New ModalHandler() With {.Modal = Me, .Handler = saveHandler, .Command = "modal_save_" & id})
        If closeHandler IsNot Nothing Then body.Handlers.Add(New ModalHandler() With {.Modal = Me, .Handler = closeHandler, .Command = "modal_close_" & id})
        Return Build(id, title, body, includeCloseButton, saveText, closeText)
    End Function

    Friend Shared Function Build(ByVal id As String, ByVal title As String, ByVal body As ModalData, ByVal includeCloseButton As Boolean, Optional ByVal saveText As String = Nothing, Optional ByVal closeText As String = Nothing) As ModalData
        Dim data As New ModalData()
        ' A footer appears only when there is save or close text; the header x button depends only
        ' on includeCloseButton.
        Dim footer = (Not String.IsNullOrEmpty(saveText) OrElse Not String.IsNullOrEmpty(closeText))
        If body.Handlers IsNot Nothing Then
            ' Copies the handlers into a new list, so later changes to body.Handlers do not affect
            ' the returned data.
            data.Handlers.AddRange(body.Handlers)
        End If
        Dim x = _
        <div class="modal fade" style="padding-top:0;" id=<%= id %> data-keyboard="false" data-backdrop="static">
                <div class="modal-dialog" style="width:500px;">
                    <div class="modal-content">
                        <div class="modal-header">
                            <%= If(includeCloseButton, <button type="button" class="close" data-dismiss="modal" aria-hidden="true" cmd=<%= "modal_close_" & id %>>x</button>, Nothing) %>
                            <h4 class="modal-title"><%= title %></h4>
                        </div>
                        <div id=<%= GetBodyId(id) %> class="modal-body" style="overflow:hidden;">
                            <form id=<%= GetFormId(id) %>><%= body.Markup %></form>
                        </div>
                        <%= If(footer, BuildModalFooter(id, saveText, closeText), Nothing) %>
                    </div>
                    <!-- /.modal-content -->
                </div>
                <!-- /.modal-dialog -->
            </div>
        data.Markup = x
        Return data
    End Function

    Friend Shared Function GetBodyId(ByVal modalId As String) As String
        Return "modal_body_" & modalId
    End Function

    ''' <summary>
    ''' For example, id "Upd" gives "modal_body_form_hidden_Upd".
    ''' </summary>
    Friend Shared Function GetHiddenFieldId(ByVal modalId As String) As String
        Return "modal_body_form_hidden_" & modalId
    End Function

    Friend Shared Function GetFormId(ByVal modalId As String) As String
        Return "modal_body_form_" & modalId
    End Function

    Private Shared Function BuildModalFooter(ByVal id As String, ByVal saveText As String, ByVal closeText As String) As XElement
        ' Each button is left out when its text is null or empty; data-dismiss closes the dialog
        ' in the page, while cmd carries the command to the host.
        Dim x = <div class="modal-footer" style="margin-top:0;">
                        <%= If(String.IsNullOrEmpty(saveText), Nothing, <button type="button" class="btn btn-primary" data-dismiss="modal" cmd=<%= "modal_save_" & id %>><%= saveText %></button>) %>
                        <%= If(String.IsNullOrEmpty(closeText), Nothing, <button type="button" class="btn btn-default" data-dismiss="modal" cmd=<%= "modal_close_" & id %>><%= closeText %></button>) %>
                    </div>
        Return x
    End Function

    Friend Shared Function ModalFormCallbackScript(ByVal modalId As String) As String
        ' Adds a hidden input to the modal's form and sets its value to jQuery serialize() output,
        ' a URL-encoded name=value string of the form fields.
        Return "$('#" & GetFormId(modalId) & "').append(""<input id='" & GetHiddenFieldId(modalId) & "' type='hidden' />""); $('#" & GetHiddenFieldId(modalId) & "').val($('#" & GetFormId(modalId) & "').serialize());"
    End Function

End Class

Friend Class ModalData
    Friend Property Markup As XElement
    ''' <summary>
    ''' Starts as an empty list, so handlers can be added without a null check.
    ''' </summary>
    Friend Property Handlers As List(Of ModalHandler) = New List(Of ModalHandler)
    Public Sub New()

    End Sub
    Public Sub New(ByVal markup As XElement)
        Me.Markup = markup
    End Sub
End Class

''' <summary>
''' Result flags a ModalEventHandler returns, asking for the modal and/or the dashboard to be
''' refreshed.
''' </summary>
Friend Class ModalReturn
    Friend RefreshModal As Boolean
    Friend RefreshDashboard As Boolean
End Class

Friend Class ModalHandler
    Friend Property Modal As Modal
    ''' <summary>
    ''' Compared with the cmd attribute of the clicked element, such as "modal_save_" plus the modal
    ''' id.
    ''' </summary>
    Friend Property Command As String

    ''' <summary>
    ''' Receives the modal's form values as name/value pairs.
    ''' </summary>
    Friend Delegate Function ModalEventHandler(formValues As NameValueCollection) As ModalReturn
    Friend Property Handler As ModalEventHandler
End Class
