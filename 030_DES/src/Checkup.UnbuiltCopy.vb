''' <summary>
''' Defines a data service that asks for business, email, giving-history and phone data and has
''' fixed labels and help context IDs, and it does not itself offer a checkup (SupportsCheckup is
''' False). Two counters work out how many submissions remain this quarter and this year from the
''' current request's status and creation date. The row import, table load, parsing and row-ID hooks
''' throw NotSupportedException.
''' </summary>
Friend Class Checkup
    Inherits Service

    ''' <summary>
    ''' Returns 0 only for a pending request created at or after EndOfLastQuarter(); a pending
    ''' request created earlier, or a request in any other status, counts as 1 remaining.
    ''' </summary>
    Public ReadOnly Property NumberRemainingThisQuarter() As Integer
        Get
            If Me.CurrentRequest.Status = Request.ResponseStatus.Pending Then
                If Me.CurrentRequest.CreatedOn < EndOfLastQuarter() Then
                    Return 1
                Else
                    Return 0
                End If
            Else
                Return 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same rule per year, except that the comparison is inclusive. A pending request created
    ''' exactly at EndOfLastYear() still counts 1, while one created exactly at EndOfLastQuarter()
    ''' counts 0 in NumberRemainingThisQuarter.
    ''' </summary>
    Public ReadOnly Property NumberRemainingThisYear() As Integer
        Get
            If Me.CurrentRequest.Status = Request.ResponseStatus.Pending Then
                If Me.CurrentRequest.CreatedOn <= EndOfLastYear() Then
                    Return 1
                Else
                    Return 0
                End If
            Else
                Return 1
            End If
        End Get
    End Property
    Public Sub New(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        MyBase.New(sc)
    End Sub

    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "CK"
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportValueName() As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
        Get
            Return "You can expect results within approximately 5 days."
        End Get
    End Property

    ''' <summary>
    ''' Only three contexts map to constants here; RunReport, UpdateDatabase and every other context
    ''' return 0.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property HelpContextId(ByVal context As HelpContext) As Integer
        Get
            Select Case context
                Case HelpContext.CreateRequest
                    Return HCI_CREATE_REQUEST
                Case HelpContext.IndividualAddresses
                    Return HCI_INDIVIDUAL_ADDRESSES
                Case HelpContext.OrganizationAddresses
                    Return HCI_ORGANIZATION_ADDRESSES
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    Public Overrides ReadOnly Property Id() As ServiceId
        Get
            Return ServiceId.Checkup
        End Get
    End Property

    ''' <summary>
    ''' Like LoadTable, ParseResponseData and RowId in this class, this hook throws
    ''' NotSupportedException on any call.
    ''' </summary>
    Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
        Throw New NotSupportedException()
    End Sub

    ''' <summary>
    ''' Every Include flag here returns True, whereas AddressFinder returns False for email and
    ''' phone.
    ''' </summary>
    Protected Overrides ReadOnly Property IncludeBusiness() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property IncludeEmail() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property IncludeGivingHistory() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property IncludePhone() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
        Get
            Return 12
        End Get
    End Property

    Protected Overrides Sub LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)
        Throw New NotSupportedException()
    End Sub

    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return "http://www.eltelix.com"
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Data Health Checkup"
        End Get
    End Property

    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean
        Throw New NotSupportedException()
    End Function

    Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
        Throw New NotSupportedException()
    End Function

    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property ShowDeceased() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property SupportsCheckup() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property Text() As String
        Get
            Return "This is a description of the Data Health Checkup. You may submit data for a free Data Health Checkup once per year."
        End Get
    End Property

    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return ""
        End Get
    End Property

End Class
