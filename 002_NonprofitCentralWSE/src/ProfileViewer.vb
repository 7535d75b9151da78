' Fetches one organization's profile HTML from a web service search list, using an EIN taken from
' the record's attributes as the only filter. RetrieveProfile first runs Validate. Validate
' rejects anything that is not an organization, opens the options dialog when settings are
' missing, and requires an EIN. Only after that is the search sent through the lazily built proxy.
' Every failure goes through RaiseException, which sets a shared flag that later steps check, then
' either raises ExceptionOccurred or throws, depending on EnableEvents.
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.BBInterfaces

Friend NotInheritable Class ProfileViewer
    Implements IDisposable

#Region "Events"
    ''' <summary>
    ''' Raised instead of throwing when EnableEvents is True. It fires on whatever thread ran the
    ''' retrieval, so handlers must marshal to their own thread.
    ''' </summary>
    Friend Event ExceptionOccurred(ByVal exception As String)

    Private Sub OnExceptionOccurred(ByVal exception As String)
        RaiseEvent ExceptionOccurred(exception)
    End Sub

    Friend Event HtmlRetrieved(ByVal html As String)

    Private Sub OnHtmlRetrieved(ByVal html As String)
        RaiseEvent HtmlRetrieved(html)
    End Sub
#End Region

#Region "Private Member Variables"
    Private _sessionContext As IBBSessionContext
    Private _organization As CRecord
    ''' <summary>
    ''' Supplies credentials, the EIN attribute type and the proxy settings. Validate replaces it
    ''' after the options dialog so that newly saved values are read.
    ''' </summary>
    Private _bag As NonprofitCentralPropertyBag
    Private _disposed As Boolean = False
    ''' <summary>
    ''' Once set, the remaining validation steps are skipped and no success event is raised.
    ''' </summary>
    Private _exceptionOccurred As Boolean = False
    Private _einNumber As String = String.Empty
    Private _proxy As NonprofitCentralServiceProxy.AppFxWebService
#End Region

#Region "Private Properties"
    Private ReadOnly Property EinNumber() As String
        Get
            ' The first matching attribute is cached. For example, if EinAttribute is 5 and an
            ' attribute's label converts to 5, that attribute's detail text becomes the EIN. With
            ' no match the value stays empty, and the scan runs again on the next read.
            If String.IsNullOrEmpty(_einNumber) AndAlso Me._organization IsNot Nothing Then
                Dim attribute As IBBAttribute
                Dim numAttributes As Integer = _organization.Attributes.Count
                For i As Integer = 1 To numAttributes
                    attribute = _organization.Attributes.Item(i)
                    Dim attributeType As Int64 = Convert.ToInt64(attribute.Fields(EattributeFields.attributes_DA_Label))
                    If attributeType = Me._bag.EinAttribute Then
                        'We have an EIN
                        _einNumber = attribute.Fields(EattributeFields.attributes_DA_Detail).ToString()
                        Exit For
                    End If
                Next
            End If

            Return _einNumber
        End Get
    End Property

    ''' <summary>
    ''' Built on first use from the bag current at that moment. RetrieveProfile reaches it only
    ''' after Validate, so a bag rebuilt there is the one that is used.
    ''' </summary>
    Private ReadOnly Property Proxy() As NonprofitCentralServiceProxy.AppFxWebService
        Get
            If _proxy Is Nothing Then
                Me._proxy = Utility.GetProxy(Me._bag)
            End If
            Return Me._proxy
        End Get
    End Property
#End Region

#Region "Internal Properties"
    Private _enableEvents As Boolean
    ''' <summary>
    ''' Must be set before RetrieveProfile is called. When it is False, every failure surfaces to
    ''' the caller as an exception.
    ''' </summary>
    Public Property EnableEvents() As Boolean
        Get
            Return _enableEvents
        End Get
        Set(ByVal value As Boolean)
            _enableEvents = value
        End Set
    End Property
#End Region

#Region "Ctor"
    Friend Sub New(ByVal sessionContext As IBBSessionContext, ByVal dataobject As IBBDataObject)
        _sessionContext = sessionContext
        _bag = New NonprofitCentralPropertyBag(_sessionContext)

        Me._organization = TryCast(dataobject, CRecord)
    End Sub
#End Region

#Region "Internal Methods"
    Friend Function RetrieveProfile() As String
        Try
            ' In event mode, failures only set the flag checked on the next line. In throwing
            ' mode, a validation exception lands in the Catch below.
            Validate()
            If _exceptionOccurred = False Then
                'Retrieve profile details
                Dim searchList As New NonprofitCentralServiceProxy.SearchListLoadRequest
                With searchList
                    .SearchListID = New Guid("d22a972a-9485-405b-92ed-c7d732888a0a")
                    .ClientAppInfo = Utility.GetClientAppInfo()
                End With

                Dim filter As New NonprofitCentralServiceProxy.DataFormFieldValue
                With filter
                    .ID = "EIN"
                    .Value = EinNumber
                End With

                Dim filters As New List(Of NonprofitCentralServiceProxy.DataFormFieldValue)
                filters.Add(filter)

                searchList.Filter = New NonprofitCentralServiceProxy.DataFormItem
                searchList.Filter.Values = filters.ToArray()

                Dim reply As NonprofitCentralServiceProxy.SearchListLoadReply = Proxy.SearchListLoad(searchList)
                ' Success requires exactly one matching row. Zero rows or several rows both report
                ' that the organization was not found.
                If reply.Output.RowCount = 1 Then
                    ' Column index 1 of the row holds the HTML that the form writes into its page
                    ' body.
                    Return reply.Output.Rows(0).Values(1)
                Else
                    RaiseException(String.Format(My.Resources.Errors.OrganizationNotInNPC, Me.EinNumber))
                End If
            End If
        Catch ex As Threading.ThreadAbortException
            'Do nothing, page is just navigating to whatever it's going to load next.
        Catch ex As Exception
            ' With events disabled, this call throws again from inside the Catch, so the caller
            ' receives a new exception with the same message.
            RaiseException(ex.Message)
        End Try

        Return String.Empty
    End Function

    Friend Sub RetrieveProfileBackground()
        Dim html As String = RetrieveProfile()
        If _exceptionOccurred = False Then
            OnHtmlRetrieved(html)
        End If
    End Sub
#End Region

#Region "Private Methods"
    Private Sub Validate()
        If Me._organization Is Nothing OrElse Me._organization.Fields(ERECORDSFields.records_DA_KeyIndicator) <> bbKeyIndicator.bbKeyDefinitelyYes Then
            RaiseException(String.Format(My.Resources.Errors.OrganizationsOnly, My.Resources.Content.WebServiceName))
        End If

        ' An EinAttribute of 0 counts as unconfigured, just like an empty user name or password.
        If _exceptionOccurred = False AndAlso (String.IsNullOrEmpty(Me._bag.UserName) OrElse String.IsNullOrEmpty(Me._bag.Password) OrElse Me._bag.EinAttribute = 0) Then
            'Login details not configured, path to options dialog and then continue
            Using form As New OptionsForm(Me._sessionContext)
                form.ShowDialog()
                If form.DialogResult = System.Windows.Forms.DialogResult.OK Then
                    ' The bag is rebuilt so the settings just saved are read. Cancelling the
                    ' dialog leaves them incomplete and fails.
                    Me._bag.Dispose()
                    Me._bag = New NonprofitCentralPropertyBag(Me._sessionContext)
                Else
                    RaiseException(My.Resources.Errors.UserSettingsNotFilledIn)
                End If
            End Using
        End If

        ' This check runs last because finding the EIN depends on EinAttribute, which the dialog
        ' may have just set.
        If _exceptionOccurred = False AndAlso String.IsNullOrEmpty(EinNumber) Then
            RaiseException(My.Resources.Errors.OrganizationHasNoEinNumber)
        End If
    End Sub

    Private Sub RaiseException(ByVal message As String)
        _exceptionOccurred = True
        If _enableEvents Then
            OnExceptionOccurred(message)
        Else
            Throw New Exception(message)
        End If
    End Sub
#End Region

#Region "IDisposable Members"
    Private Sub Dispose(ByVal disposing As Boolean)
        If Not Me._disposed AndAlso Me._bag IsNot Nothing Then
            Me._bag.Dispose()
        End If
        Me._disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
