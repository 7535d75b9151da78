' Describes the data health checkup to the shared Service framework: fixed descriptive text, a
' help mapping and which kinds of data to send. Business, email, giving history and phone data are
' all included. Row-level import members throw NotSupportedException, and SupportsCheckup is
' False. The two NumberRemaining properties use CurrentRequest's status and creation time to
' return 1 or 0 checkups left in the current quarter or year.
Option Explicit On
Option Strict On
Imports Eltelix.PIA.RE7.BBInterfaces

Friend Class Checkup
    Inherits Service

#Region "[ Public Constructor(s) ]"

    Public Sub New(ByVal sc As IBBSessionContext)
        MyBase.New(sc)
    End Sub

#End Region

#Region "[ Public Properties ]"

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
    ''' Only request creation and the two address-selection contexts are mapped. The update and
    ''' run-report contexts that AddressFinder maps return 0 here.
    ''' </summary>
    Public Overrides ReadOnly Property HelpContextId(ByVal context As HelpContext) As Integer
        Get
            Select Case context
                Case HelpContext.CreateRequest
                    Return HCI_CREATE_REQUEST
                Case HelpContext.IndividualAddressSelection
                    Return HCI_INDIVIDUAL_ADDRESSES
                Case HelpContext.OrganizationAddressSelection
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
    ''' Checkup responses are not imported row by row; calling this raises NotSupportedException.
    ''' </summary>
    Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
        Throw New NotSupportedException
    End Sub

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
            Return Service.KeyIndicators.AddressChanged _
                 Or Service.KeyIndicators.ConsolidatedFlag
        End Get
    End Property

    Protected Overrides Sub LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)
        Throw New NotSupportedException
    End Sub

    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return "http://www.contoso.example"
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Data Health Checkup"
        End Get
    End Property

    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean
        Throw New NotSupportedException
    End Function

    Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
        Throw New NotSupportedException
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
            Return "This is a description of the Data Health Checkup. " & _
                   "You may submit data for a free Data Health Checkup once per year."
        End Get
    End Property

    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "[ Public Properties ]"

    ''' <summary>
    ''' A non-pending request always leaves 1. A pending request leaves 1 only if it was created
    ''' strictly before EndOfLastQuarter. So one created this quarter, or exactly at that boundary,
    ''' gives 0.
    ''' </summary>
    Public ReadOnly Property NumberRemainingThisQuarter() As Integer
        Get
            If CurrentRequest.Status = Request.ResponseStatus.Pending Then
                ' The comparison is a strict less-than, unlike the year check, which uses
                ' less-than-or-equal.
                Return If(CurrentRequest.CreatedOn < Common.EndOfLastQuarter, 1, 0)
            End If
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' A non-pending request always leaves 1. A pending request leaves 1 when created on or before
    ''' EndOfLastYear, and 0 when created later, so a pending request from this year blocks another.
    ''' </summary>
    Public ReadOnly Property NumberRemainingThisYear() As Integer
        Get
            If CurrentRequest.Status = Request.ResponseStatus.Pending Then
                Return If(CurrentRequest.CreatedOn <= Common.EndOfLastYear, 1, 0)
            End If
            Return 1
        End Get
    End Property

#End Region

End Class
