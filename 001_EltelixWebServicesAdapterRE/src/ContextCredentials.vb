''' <summary>
''' Holds a user's credentials together with the caller context that a request runs under. Both
''' values are set only by the constructor and exposed through read-only properties, so the pair
''' cannot change after it is created.
''' </summary>
Friend NotInheritable Class ContextCredentials
    Private _callerContext As CallerContext
    Private _userCredentials As Dto.UserCredentials

    Public ReadOnly Property CallerContext() As CallerContext
        Get
            Return _callerContext
        End Get
    End Property

    Public ReadOnly Property UserCredentials() As Dto.UserCredentials
        Get
            Return _userCredentials
        End Get
    End Property

    Public Sub New(userCredentials As Dto.UserCredentials, callerContext As CallerContext)
        _userCredentials = userCredentials
        _callerContext = callerContext
    End Sub

End Class
