' The provisioning SOAP client as the RE adapter (001) calls it: the blocking GetEndpoint of the
' generated client in 004's Provisioning/Service.vb, over this part's provisioning wire types.
Namespace Provisioning

    ''' <summary>
    ''' The client derives from SoapHttpClientProtocol, which serializes the call to SOAP and posts
    ''' it over HTTP. The binding attribute gives the namespace that GetEndpoint's request and
    ''' response elements use.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_IService", [Namespace]:="http://www.eltelix.com/webservices/provisioning")>
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            ' Url is only a default. A caller reaching another host sets Url after construction
            ' and before calling GetEndpoint.
            Me.Url = "http://localhost/MobileProvisioning/Service.svc"
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetEndpoint", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetEndpoint(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> ByVal key As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> GetEndpointReply
            ' Invoke blocks until the reply arrives. results(0) holds the deserialized return
            ' value, and a SOAP fault surfaces as a SoapException instead of a return.
            Dim results() As Object = Me.Invoke("GetEndpoint", New Object() {key, application, applicationSpecified})
            Return CType(results(0), GetEndpointReply)
        End Function
    End Class
End Namespace
