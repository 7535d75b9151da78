Imports Eltelix.WebServices.Adapter.Common

Namespace Mobile
    ''' <summary>
    ''' This exception is thrown when someone tries to login from a mobile device and we have already exhausted the number of configured mobile logins.
    ''' </summary>
    Public NotInheritable Class MobileDevicesExceededException
        Inherits ExpectedException

        ''' <summary>
        ''' The message used by the parameterless constructor.
        ''' </summary>
        Private Const DefaultMessage As String = "Maximum number of mobile devices have already logged in."

        ''' <summary>
        ''' The message states only that the login limit is reached. Use the message overloads to
        ''' say more.
        ''' </summary>
        Public Sub New()
            MyBase.New(DefaultMessage)
        End Sub

        ''' <summary>
        ''' You can override the exception message by passing a string here.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' You can override the exception message by passing a string here.
        ''' You can also provide your own inner exception.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class
End Namespace
