Namespace My.Resources
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Content
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("NonprofitCentralWSE.Content", GetType(Content).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property ConnectionSuccessful() As String
            Get
                Return ResourceManager.GetString("ConnectionSuccessful", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MenuCaption() As String
            Get
                Return ResourceManager.GetString("MenuCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceDatabase() As String
            Get
                Return ResourceManager.GetString("WebServiceDatabase", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceDescription() As String
            Get
                Return ResourceManager.GetString("WebServiceDescription", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceEndPoint() As String
            Get
                Return ResourceManager.GetString("WebServiceEndPoint", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceInformationUrl() As String
            Get
                Return ResourceManager.GetString("WebServiceInformationUrl", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceName() As String
            Get
                Return ResourceManager.GetString("WebServiceName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WebServiceUrlRegistryLocation() As String
            Get
                Return ResourceManager.GetString("WebServiceUrlRegistryLocation", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
