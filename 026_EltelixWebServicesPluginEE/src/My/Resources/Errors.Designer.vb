Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Errors
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Eltelix.WebServices.Plugin.EE.Errors", GetType(Errors).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property ClarifyValidationFailed() As String
            Get
                Return ResourceManager.GetString("ClarifyValidationFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ConnectionUnsuccessful() As String
            Get
                Return ResourceManager.GetString("ConnectionUnsuccessful", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_FieldNotSet() As String
            Get
                Return ResourceManager.GetString("Install_FieldNotSet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_InvalidInstallPath() As String
            Get
                Return ResourceManager.GetString("Install_InvalidInstallPath", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Install_RollingBack() As String
            Get
                Return ResourceManager.GetString("Install_RollingBack", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InsufficientRights() As String
            Get
                Return ResourceManager.GetString("InsufficientRights", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InsufficientWindowsRights() As String
            Get
                Return ResourceManager.GetString("InsufficientWindowsRights", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ServiceAlreadyRunning() As String
            Get
                Return ResourceManager.GetString("ServiceAlreadyRunning", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ServiceAlreadyStopped() As String
            Get
                Return ResourceManager.GetString("ServiceAlreadyStopped", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnableToActivate() As String
            Get
                Return ResourceManager.GetString("UnableToActivate", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
