Imports System.Runtime.Serialization.Json
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Dispatcher
Imports System.ServiceModel.Web

''' <summary>
''' The REST endpoints' WebHttpBehavior. Mono's request formatter reads a wrapped JSON body for one
''' parameter only, so operations with WebMessageBodyStyle.WrappedRequest get a formatter that binds
''' each member of the body to the parameter of that name and the UriTemplate's query variables to
''' theirs, as WCF does. Everything else (GET, XML bodies, replies) stays with the inner formatter.
''' </summary>
Friend Class WrappedJsonWebHttpBehavior
    Inherits WebHttpBehavior

    Protected Overrides Function GetRequestDispatchFormatter(operationDescription As OperationDescription, endpoint As ServiceEndpoint) As IDispatchMessageFormatter
        Return New WrappedJsonRequestFormatter(MyBase.GetRequestDispatchFormatter(operationDescription, endpoint), operationDescription, endpoint.Address.Uri, GetQueryStringConverter(operationDescription))
    End Function

    ''' <summary>Mono's own handler answers only an unknown address; its fault for a query value that does not convert can't be written and ends the process.</summary>
    Protected Overrides Sub AddServerErrorHandlers(endpoint As ServiceEndpoint, endpointDispatcher As EndpointDispatcher)
        MyBase.AddServerErrorHandlers(endpoint, endpointDispatcher)
        endpointDispatcher.ChannelDispatcher.ErrorHandlers.Add(New BadRequestErrorHandler())
    End Sub

    ''' <summary>Answers a query value that does not convert with 400 Bad Request, as WCF does.</summary>
    Private Class BadRequestErrorHandler
        Implements IErrorHandler

        Public Sub ProvideFault([error] As Exception, version As MessageVersion, ByRef fault As Message) Implements IErrorHandler.ProvideFault
            If Not TypeOf [error] Is FormatException Then Return
            fault = Message.CreateMessage(version, CStr(Nothing), [error].Message)
            fault.Properties.Add(HttpResponseMessageProperty.Name, New HttpResponseMessageProperty With {.StatusCode = Net.HttpStatusCode.BadRequest, .StatusDescription = [error].Message})
        End Sub

        Public Function HandleError([error] As Exception) As Boolean Implements IErrorHandler.HandleError
            Return False
        End Function
    End Class

    Private Class WrappedJsonRequestFormatter
        Implements IDispatchMessageFormatter

        Private ReadOnly inner As IDispatchMessageFormatter
        Private ReadOnly operation As OperationDescription
        Private ReadOnly baseUri As Uri
        Private ReadOnly converter As QueryStringConverter
        Private ReadOnly template As UriTemplate

        Public Sub New(inner As IDispatchMessageFormatter, operation As OperationDescription, baseUri As Uri, converter As QueryStringConverter)
            Me.inner = inner : Me.operation = operation : Me.baseUri = baseUri : Me.converter = converter
            Dim invoke = operation.Behaviors.Find(Of WebInvokeAttribute)()
            If invoke IsNot Nothing AndAlso (invoke.BodyStyle = WebMessageBodyStyle.WrappedRequest OrElse invoke.BodyStyle = WebMessageBodyStyle.Wrapped) Then
                template = New UriTemplate(If(invoke.UriTemplate, operation.Name))
            End If
        End Sub

        Public Sub DeserializeRequest(message As Message, parameters() As Object) Implements IDispatchMessageFormatter.DeserializeRequest
            Dim format As WebBodyFormatMessageProperty = Nothing
            If message.Properties.ContainsKey(WebBodyFormatMessageProperty.Name) Then format = TryCast(message.Properties(WebBodyFormatMessageProperty.Name), WebBodyFormatMessageProperty)
            If template Is Nothing OrElse format Is Nothing OrElse format.Format <> WebContentFormat.Json Then
                inner.DeserializeRequest(message, parameters)
                Return
            End If
            ' The inner reply formatter removes this context again after the reply.
            OperationContext.Current.Extensions.Add(New WebOperationContext(OperationContext.Current))
            Dim match = template.Match(baseUri, message.Headers.To)
            WebOperationContext.Current.IncomingRequest.UriTemplateMatch = match
            Dim parts = operation.Messages(0).Body.Parts
            If Not message.IsEmpty Then
                Dim reader = message.GetReaderAtBodyContents()
                reader.ReadStartElement("root")
                While reader.IsStartElement()
                    Dim part = parts.FirstOrDefault(Function(p) p.Name = reader.LocalName)
                    If part Is Nothing Then
                        reader.Skip()
                    Else
                        parameters(part.Index) = New DataContractJsonSerializer(part.Type, part.Name).ReadObject(reader)
                    End If
                End While
            End If
            For Each part In parts
                Dim value = If(match Is Nothing, Nothing, match.BoundVariables(part.Name))
                If value IsNot Nothing Then parameters(part.Index) = converter.ConvertStringToValue(value, part.Type)
            Next
        End Sub

        Public Function SerializeReply(messageVersion As MessageVersion, parameters() As Object, result As Object) As Message Implements IDispatchMessageFormatter.SerializeReply
            Return inner.SerializeReply(messageVersion, parameters, result)
        End Function
    End Class

End Class
