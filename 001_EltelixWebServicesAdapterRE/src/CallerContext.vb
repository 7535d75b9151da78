''' <summary>
''' Stands for the kind of caller a request comes from. Four shared properties each create their
''' caller kind's context on first read through that kind's CreateContext, then keep returning the
''' same instance. A subclass must supply its Application and may override the module description,
''' the license flag and the connection-lock flag. By default these are the web-services
''' description, True and True.
''' </summary>
Friend MustInherit Class CallerContext

	Public Shared ReadOnly Property EventsContext() As CallerContext
		Get
			If (_eventsContext Is Nothing) Then
				_eventsContext = Events.CallerContext.CreateContext
			End If
			Return _eventsContext
		End Get
	End Property
	Private Shared _eventsContext As CallerContext

	Public Shared ReadOnly Property MobileContext() As CallerContext
		Get
			If (_mobileContext Is Nothing) Then
				_mobileContext = Mobile.CallerContext.CreateContext
			End If
			Return _mobileContext
		End Get
	End Property
	Private Shared _mobileContext As CallerContext

	Public Shared ReadOnly Property LoContext() As CallerContext
		Get
			If (_loContext Is Nothing) Then
				_loContext = LO.CallerContext.CreateContext
			End If
			Return _loContext
		End Get
	End Property
	Private Shared _loContext As CallerContext

	Public Shared ReadOnly Property RPContext() As CallerContext
		Get
			If (_rpContext Is Nothing) Then
				_rpContext = RP.CallerContext.CreateContext
			End If
			Return _rpContext
		End Get
	End Property
	Private Shared _rpContext As CallerContext

	Public MustOverride ReadOnly Property Application() As Application

	Public Overridable ReadOnly Property ModuleDescription() As String
		Get
			Return "The Raiser's Edge - Web Services"
		End Get
	End Property

	Public Overridable ReadOnly Property UsesLicense() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' REContext reads this to decide whether a session records its lock through the lock manager
	''' (AddToLock) or writes the lock row directly.
	''' </summary>
	Public Overridable ReadOnly Property LockConnection() As Boolean
		Get
			Return True
		End Get
	End Property

End Class
