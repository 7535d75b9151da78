Namespace My.Resources
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Errors
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("NonprofitCentralWSE.Errors", GetType(Errors).Assembly)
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
        
        
        Friend Shared ReadOnly Property ConnectionUnsuccessful() As String
            Get
                Return ResourceManager.GetString("ConnectionUnsuccessful", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrganizationHasNoEinNumber() As String
            Get
                Return ResourceManager.GetString("OrganizationHasNoEinNumber", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrganizationNotInNPC() As String
            Get
                Return ResourceManager.GetString("OrganizationNotInNPC", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrganizationsOnly() As String
            Get
                Return ResourceManager.GetString("OrganizationsOnly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UserSettingsNotFilledIn() As String
            Get
                Return ResourceManager.GetString("UserSettingsNotFilledIn", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
